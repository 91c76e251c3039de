' Drives the channel sale screens end to end against a CalritroServices.Server started in the test
' process on a free loopback port, with the session filled as sign-in fills it. Each test builds
' the server's tables as a DataSet, starts the server with StartServer, sets the session with
' SignedIn, then shows a screen with an owner Form and pumps messages with Application.DoEvents.
' It checks the server's call log, captured from Console, and reads saved data back through
' Common.oWS. Timers from AnswerMessages and WhenOpen, created before the click that raises them,
' record message texts and drive child screens. SignedOut, run in every Finally, stops the servers
' and clears the session statics, so the order StartServer, SignedIn, test, SignedOut is required.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The channel sale screens (frmSaleB2B, frmSaleCallCentre, frmSaleDistribution, frmSaleInternet,
''' frmSaleExternalCallCentre) against the server stand-in, signed in as frmLogin leaves the session:
''' they open as the main window opens them, and their Complete button (frmSaleBase) saves the order
''' with the status its checks call for.
''' </summary>
<Collection("Sign-in settings")>
Public Class ChannelSaleTests

    ''' <summary>
    ''' The server's folder is taken from the CalritroServices assembly's CodeBase URI, turned into
    ''' a local path; data.xml and the folder handed to the server both come from there.
    ''' </summary>
    Private Shared ReadOnly ServerFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)

    ''' <summary>The stand-in on a free port with the tables of dsServer (data.xml when Nothing); its call log goes to oLog.</summary>
    Friend Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String) As Integer
        ' With no DataSet, the server loads its own data.xml. A given DataSet is written with its
        ' schema to a fresh temp file instead, so column types survive the XML round trip and
        ' data.xml itself is not written.
        sDataFile = Path.Combine(ServerFolder, "data.xml")
        If dsServer IsNot Nothing Then
            sDataFile = Path.GetTempFileName()
            dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        End If
        Dim oServer As New CalritroServices.Server(sDataFile, {ServerFolder})
        ' A TcpListener bound to port 0 is given a free port by the operating system; the port
        ' number is read and the listener stopped before the server binds that port.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' The server writes its call log to Console. Redirecting Console to a synchronized wrapper
        ' of oLog serialises writes from any thread, so tests can match whole lines such as
        ' SaleOrderSave dsChanges=DataSet[tblSaleOrder(1)] SiteID=1.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        ' Every started server is kept so that SignedOut can stop all of them, including those of
        ' a test that failed.
        oServers.Add(oServer)
        Return iPort
    End Function

    ''' <summary>
    ''' The list is shared by the whole class; because tests run one at a time, it only holds the
    ''' current test's servers between StartServer and SignedOut.
    ''' </summary>
    Private Shared ReadOnly oServers As New List(Of CalritroServices.Server)

    ''' <summary>The session as frmLogin leaves it (user 1 at site 1), with the site's channel given and a default location.</summary>
    Friend Shared Sub SignedIn(ByVal iPort As Integer, ByVal iChannelID As Integer, ByVal dMinimumMargin As Decimal)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' The employee ID is held both in the shared session and in callarel's own mCommon;
        ' SignedOut sets the latter back to 0.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.LogedInSiteName = "Head Office"
        cSession.CurrencySymbol = "£"
        ' The service URL uses the port StartServer returned. Common.oWS, the client the screens
        ' call, is created on that URL, and the tests also call it directly to read back what was
        ' saved.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        cSession.SystemSettings = New DataSet
        ' Table receives column names as comma lists, and each Rows.Add in this class supplies
        ' values in the order those lists name the columns, followed by any columns added
        ' afterwards. Here the setting with ID 56 is given the value "False".
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(56, "False")
        ' The user holds no right: not the channel's approval of sale orders either.
        cSession.EmployeeFunction = New DataSet
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
        cSession.dsSiteChannels = New DataSet
        ' The site's one channel row carries the channel under test, bActive 1 and, in the
        ' MinimumMargin column added afterwards, the margin that Complete's checks compare the
        ' order's gross profit against.
        Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteChannelID,ChannelID,bActive").Columns.Add("MinimumMargin", GetType(Decimal))
        cSession.dsSiteChannels.Tables(0).Rows.Add(1, iChannelID, 1, dMinimumMargin)
        cSession.LocationList = New DataSet
        ' One location, ID 1, at site 1, active and marked as the default.
        Table(cSession.LocationList, "tblLocation", "LocationID,SiteID,IsActive,isDefault").Rows.Add(1, 1, 1, 1)
        cSession.LoggedInSite = New DataSet
        ' Site 1 is given bVirtualWareHouse False.
        Table(cSession.LoggedInSite, "tblSite", "SiteID", "bVirtualWareHouse").Rows.Add(1, False)
    End Sub

    ''' <summary>
    ''' Undoes StartServer and SignedIn. Because it runs from each test's Finally, it must also work
    ''' when the test failed early and sDataFile is still Nothing.
    ''' </summary>
    Friend Shared Sub SignedOut(ByVal sDataFile As String)
        For Each oServer As CalritroServices.Server In oServers
            oServer.Stop()
        Next
        oServers.Clear()
        ' The Console writer set by StartServer wraps this test's StringWriter, so Console goes
        ' back to a new auto-flushing writer on standard output.
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        ' Only temp data files are deleted; when no DataSet was given, sDataFile is the server's
        ' own data.xml and is left in place.
        If sDataFile IsNot Nothing AndAlso Not sDataFile.EndsWith("data.xml") Then File.Delete(sDataFile)
        callarel.mCommon.LogedInEmployeeID = 0
        Common.oWS = Nothing
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.dsSiteChannels = Nothing
        cSession.LocationList = Nothing
        cSession.LoggedInSite = Nothing
        ' Several tests fill dsCache with stock, products or barcodes, so it is cleared here as
        ' well.
        cSession.dsCache = Nothing
    End Sub

    ''' <summary>The server's order (status 1, incomplete) of the channel, with one line of two of product 5 at the price and cost given.</summary>
    Private Shared Function OrderOnServer(ByVal iChannelID As Integer, ByVal dPrice As Decimal, ByVal dCost As Decimal) As DataSet
        Dim dsServer As New DataSet("Server")
        Dim tblOrder As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,CustomerID,ChannelID,SiteID,SaleOrderStatusID,UpdatedEmployeeID", , "SaleOrderRef,OrderRef")
        ' Order 42 for customer 4 at site 1, status 1, updated by employee 0, with references SO42
        ' and PO-9; the channel is the one the test passes in.
        tblOrder.Rows.Add(42, 4, iChannelID, 1, 1, 0, "SO42", "PO-9")
        Dim tblLine As DataTable = Table(dsServer, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity")
        ' The Methods property ties this table to SaleOrderDataList, the call through which the
        ' order's lines are read back.
        tblLine.ExtendedProperties("Methods") = "SaleOrderDataList"
        tblLine.Columns.Add("SellingPrice", GetType(Decimal))
        tblLine.Columns.Add("CostPrice", GetType(Decimal))
        tblLine.Columns.Add("Total", GetType(Decimal))
        tblLine.Rows.Add(7, 42, 5, 2, dPrice, dCost, dPrice * 2)
        Return dsServer
    End Function

    ''' <summary>Opens the screen on order 42 as the manager's and the dealer's order lists open it, and presses Complete.</summary>
    Private Shared Function CompleteOrder42(ByVal frm As callarel.frmSaleBase, ByVal lstMessages As List(Of String)) As Button
        ' A bare Form serves as CalritroOwner for the screen; the Using disposes it once Complete
        ' has been pressed and the button handed back.
        Using oOwner As New Form
            ' SaleOrderID is set before Show, so the screen opens on order 42, and lblSaleNo then
            ' shows SO42.
            frm.SaleOrderID = 42
            frm.CalritroOwner = oOwner
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
            ' DoEvents lets the screen's load and queued messages run before the asserts. If the
            ' screen did not open, the recorded messages are joined into the failure text to show
            ' why.
            Application.DoEvents()
            Assert.True(frm.Visible, String.Join(" | ", lstMessages))
            Assert.Equal("SO42", frm.Controls.Find("lblSaleNo", True)(0).Text)
            Dim btnComplete As Button = CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button)
            Assert.True(btnComplete.Enabled)
            ' PerformClick runs the Complete handler. The following DoEvents lets queued work
            ' after the save finish before the caller inspects the server and the form.
            btnComplete.PerformClick()
            Application.DoEvents()
            ' The button is returned so callers can check whether the screen still allows
            ' completion after the save.
            Return btnComplete
        End Using
    End Function

    <Fact>
    Public Sub B2BSale_CompleteSavesTheOrderAsCompletedWithItsCustomerAndShowsIt()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' 20% GP on a 10% minimum margin.
            SignedIn(StartServer(OrderOnServer(3, 100D, 80D), oLog, sDataFile), 3, 10D)
            Using frm As New callarel.frmSaleB2B
                Dim btnComplete As Button = CompleteOrder42(frm, lstMessages)

                ' Assert.Matches takes a regular expression, which is why the brackets and
                ' parentheses are escaped; the save sent one order row for site 1 and no detail
                ' rows.
                Assert.Matches("SaleOrderSave dsChanges=DataSet\[tblSaleOrder\(1\)\] SiteID=1 ", oLog.ToString())
                ' Order 42 is read back through the same client to see what the server stored:
                ' status CompletedOrder, customer 4 unchanged, and the signed-in employee 1 as
                ' updater in place of 0.
                Dim drSaved As DataRow = Common.oWS.SaleOrderDataList(42, "D1").Tables("tblSaleOrder").Rows(0)
                Assert.Equal({CInt(callarel.mCommon.SaleOrderStatus.CompletedOrder), 4, 1}, {CInt(drSaved("SaleOrderStatusID")), CInt(drSaved("CustomerID")), CInt(drSaved("UpdatedEmployeeID"))})
                Assert.Equal("PO-9", CStr(drSaved("OrderRef")))
                ' The order is shown again as the server holds it: completed, it can be completed no more.
                Assert.Contains("Sale order SO42 is completed.", lstMessages)
                Assert.False(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub CallCentreSale_BelowTheMinimumMarginIsSavedForAuthorisation()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' 5% GP on a 10% minimum margin, by a user without the call centre's approval right (1031).
            SignedIn(StartServer(OrderOnServer(2, 100D, 95D), oLog, sDataFile), 2, 10D)
            Using frm As New callarel.frmSaleCallCentre
                Dim btnComplete As Button = CompleteOrder42(frm, lstMessages)

                ' Only checks that a save reached the server; the status it stored is checked
                ' against the server's copy next.
                Assert.Contains("SaleOrderSave ", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.SaleOrderDataList(42, "D1").Tables("tblSaleOrder").Rows(0)
                ' At 5% gross profit against a 10% minimum, and without the approval right, the
                ' order is expected to be stored as UnapprovedOrder rather than completed, with
                ' Complete then disabled.
                Assert.Equal(CInt(callarel.mCommon.SaleOrderStatus.UnapprovedOrder), CInt(drSaved("SaleOrderStatusID")))
                Assert.Contains("Sale order SO42 is saved and waits for authorisation.", lstMessages)
                Assert.False(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub DistributionSale_ALineBeyondTheStockIsRefusedAndNotSaved()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' A minimum margin of 0 leaves the stock check as the only thing that can stop
            ' Complete.
            SignedIn(StartServer(OrderOnServer(4, 100D, 80D), oLog, sDataFile), 4, 0D)
            ' The stock site holds one of product 5; the line asks for two.
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblInventory", "InventoryID,ProductID,QtyInStock").Rows.Add(1, 5, 1)
            Using frm As New callarel.frmSaleDistribution
                Dim btnComplete As Button = CompleteOrder42(frm, lstMessages)

                ' The refusal message is expected to end with a line break and the product ID 5;
                ' matching only the end keeps the test independent of the rest of the wording.
                Assert.Contains(lstMessages, Function(s) s.EndsWith(vbCrLf & "5"))
                ' No SaleOrderSave in the log, the server's order still at status 1, and Complete
                ' still enabled together show that nothing was saved.
                Assert.DoesNotContain("SaleOrderSave", oLog.ToString())
                Assert.Equal(1, CInt(Common.oWS.SaleOrderDataList(42, "D1").Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")))
                Assert.True(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the consumer return hands a B2B customer's return to the channel's return screen: the
    ''' screen shows the return it was given (not an order read from the server) and Complete saves
    ''' that return with its line.
    ''' </summary>
    <Fact>
    Public Sub SaleReturnForChannel_ShowsTheReturnHandedInAndCompleteSavesIt()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim dsServer As New DataSet("Server")
        ' The server holds only channel 3, with zeros and False in its check, sale-limit and
        ' margin columns, and customer 4; the return itself is not on the server.
        Dim tblChannel As DataTable = Table(dsServer, "tblChannel", "ChannelID,bCheckCreditTerms", "bCv2AvsMandatory")
        tblChannel.Columns.Add("SaleLimit", GetType(Decimal))
        tblChannel.Columns.Add("MinimumMargin", GetType(Decimal))
        tblChannel.Rows.Add(3, 0, False, 0D, 0D)
        Table(dsServer, "tblCustomer", "CustomerID", , "FirstName,LastName").Rows.Add(4, "Ann", "Smith")
        ' The return the consumer return built: a new order of the B2B channel with one line.
        Dim dsReturn As New DataSet
        ' The unsaved order and its line have negative IDs, and the line points to its order
        ' through SaleOrderID -1. After Complete, the screen's iSaleOrderID is expected to be a
        ' positive ID assigned by the server.
        Table(dsReturn, "tblSaleOrder", "SaleOrderID,CustomerID,ChannelID,SiteID,SaleOrderStatusID,SaleOrderTypeID,OrderValidateID", , "SaleOrderRef").Rows.Add(-1, 4, 3, 1, 1, 2, 0, "RT1")
        Dim tblLine As DataTable = Table(dsReturn, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity")
        tblLine.Columns.Add("SellingPrice", GetType(Decimal))
        tblLine.Columns.Add("CostPrice", GetType(Decimal))
        tblLine.Rows.Add(-1, -1, 5, 1, 50D, 30D)
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 3, 0D)
            cSession.dsCache = New DataSet
            ' Ten of product 5 in stock, so the stock check passes for the one item returned.
            Table(cSession.dsCache, "tblInventory", "InventoryID,ProductID,QtyInStock").Rows.Add(1, 5, 10)
            ' The return DataSet is passed to the constructor rather than a SaleOrderID being set,
            ' so the screen shows these rows instead of reading an order from the server.
            Using oReturn As New Form, frm As New callarel.frmSaleReturnForChannel(dsReturn, False)
                frm.CalritroOwner = oReturn
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Opening a handed-in return is expected to show no message at all.
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Assert.Equal(1, CType(frm.Controls.Find("dgvSaleOrderDetail", True)(0), DataGridView).Rows.Count)

                CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button).PerformClick()
                Application.DoEvents()

                ' The order row and its line are both sent in a single SaleOrderSave.
                Assert.Contains("SaleOrderSave dsChanges=DataSet[tblSaleOrder(1),tblSaleOrderDetail(1)] ", oLog.ToString())
                Assert.Contains("Sale order RT1 is completed.", lstMessages)
                Assert.True(frm.iSaleOrderID > 0)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' With the stand-in's own data (data.xml) and the site's channels as the main window reads them
    ''' at its start (mCommon.AllSiteChannels): each channel sale screen opens as the main window's
    ''' button opens it, with no message, for Head Office.
    ''' </summary>
    <Fact>
    Public Sub EveryChannelSaleScreenOpensForTheSignedInSiteWithTheStandInsData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' Passing Nothing makes the server use its data.xml, and ReadData on the same file
            ' gives the test the tables sign-in would have fetched.
            Dim iPort As Integer = StartServer(Nothing, oLog, sDataFile)
            Dim dsInitData As DataSet = CalritroServices.Server.ReadData(sDataFile)
            SignedIn(iPort, 1, 0D)
            ' The settings, site and locations that SignedIn created are replaced by the data
            ' file's own tables, so the screens open on the server's real configuration.
            cSession.SystemSettings = New DataSet
            cSession.SystemSettings.Tables.Add(dsInitData.Tables("tblSystemSetting").Copy())
            cSession.LoggedInSite = New DataSet
            ' Merging the Select result copies only the Head Office row, SiteID 1, into a tblSite
            ' table in the new set.
            cSession.LoggedInSite.Merge(dsInitData.Tables("tblSite").Select("SiteID = 1"))
            cSession.LocationList = New DataSet
            cSession.LocationList.Tables.Add(dsInitData.Tables("tblLocation").Copy())
            cSession.ChannelList = New DataSet
            cSession.ChannelList.Tables.Add(dsInitData.Tables("tblChannel").Copy())
            cSession.AllChannelList = New DataSet
            cSession.AllChannelList.Merge(dsInitData.Tables("tblAllChannelList"))
            ' Called only after ChannelList and AllChannelList are filled, since the summary has
            ' it read the site's channels as the main window does at its start.
            callarel.mCommon.AllSiteChannels(cSession.LogedInSiteID, False, 1, True)

            ' Each of the five screens is shown with its own owner form and must be visible with
            ' no message recorded. It is closed and disposed inside the loop, so no earlier screen
            ' is still open while the next one loads.
            For Each frm As callarel.frmSaleBase In New callarel.frmSaleBase() {New callarel.frmSaleB2B, New callarel.frmSaleCallCentre, New callarel.frmSaleDistribution, New callarel.frmSaleInternet, New callarel.frmSaleExternalCallCentre}
                Using oMain As New Form
                    frm.CalritroOwner = oMain
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()
                    Application.DoEvents()
                    Assert.True(frm.Visible AndAlso lstMessages.Count = 0, frm.Name & ": " & String.Join(" | ", lstMessages))
                    frm.Close()
                    frm.Dispose()
                End Using
            Next
        Finally
            oTimer.Dispose()
            ' SignedOut does not clear the two channel lists, so they are reset here.
            cSession.ChannelList = Nothing
            cSession.AllChannelList = Nothing
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A new order on the B2B screen opened empty from the main window: the dealer picked in the
    ''' customer search (btnCustomerSearch) and a product scanned by its barcode (txtScanItem) whose
    ''' quantity is raised (btnIncreaseQty); Complete saves the order with that dealer and line.
    ''' </summary>
    <Fact>
    Public Sub B2BSale_ADealerFromTheSearchAndAScannedProductAreSavedByComplete()
        Dim dsServer As New DataSet("Server")
        Dim tblFound As DataTable = Table(dsServer, "tblCustomerSearch", "CustomerID", "IsApproved,bActive,bDeleted,bOnStop", "OrganisationName,CustomerReference")
        tblFound.ExtendedProperties("Methods") = "DealerSearchWithVatNumberForDisplay,DealerListForSale"
        ' Dealer 4 is approved, active, not deleted and not on stop; the Methods list hands this
        ' row to both the dealer search and the sale's dealer list.
        tblFound.Rows.Add(4, True, True, False, False, "Phones Direct", "DL-4")
        Dim tblCount As DataTable = Table(dsServer, "tblCustomerSearch1", "RecordsCount")
        tblCount.ExtendedProperties("Methods") = "DealerSearchWithVatNumberForDisplay"
        ' A separate one-row table gives the search a record count of 1.
        tblCount.Rows.Add(1)
        ' No order yet: the blank order and its lines.
        Dim dsOrders As DataSet = OrderOnServer(3, 100D, 80D)
        ' The order tables from OrderOnServer are emptied and given a DealID column on the lines,
        ' so the server knows the tables but holds no order.
        dsOrders.Tables("tblSaleOrder").Rows.Clear()
        dsOrders.Tables("tblSaleOrderDetail").Rows.Clear()
        dsOrders.Tables("tblSaleOrderDetail").Columns.Add("DealID", GetType(Integer))
        For Each tbl As DataTable In dsOrders.Tables
            ' Each table is copied because a DataTable can belong to only one DataSet.
            dsServer.Tables.Add(tbl.Copy())
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' When frmDealerSearch opens, the callback types Phones, searches and selects the first
        ' result. The timer is created before the click that opens the search, so it is already
        ' running by then.
        Dim oSearch As Timer = WhenOpen("frmDealerSearch", Sub(frmSearch)
                                                                frmSearch.Controls.Find("txtName", True)(0).Text = "Phones"
                                                                CType(frmSearch.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                                                                CType(frmSearch.Controls.Find("btnSelect", True)(0), Button).PerformClick()
                                                            End Sub)
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 3, 0D)
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblProduct", "ProductID", , "ProductCode,Name").Columns.Add("SellingPrice", GetType(Decimal))
            ' Product 5 at 100 and its barcode 5012345 are put in the local cache for the scan to
            ' find.
            cSession.dsCache.Tables("tblProduct").Rows.Add(5, "NOK100", "Nokia 100", 100D)
            Table(cSession.dsCache, "tblProductBarcode", "ProductBarcodeID,ProductID", , "Barcode").Rows.Add(1, 5, "5012345")
            Using oMain As New Form, frm As New callarel.frmSaleB2B
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()

                CType(frm.Controls.Find("btnCustomerSearch", True)(0), Button).PerformClick()
                Application.DoEvents()
                Assert.Equal("Phones Direct", frm.Controls.Find("lnkCustomer", True)(0).Text)
                Dim txtScan As TextBox = CType(frm.Controls.Find("txtScanItem", True)(0), TextBox)
                txtScan.Text = "5012345"
                ' txtScanItem_KeyUp is private on frmSaleBase, so it is invoked through reflection
                ' with an Enter key instead of a real key event.
                GetType(callarel.frmSaleBase).GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtScan, New KeyEventArgs(Keys.Enter)})
                ' One press of Increase is expected to raise the scanned line's quantity to 2, so
                ' its Total becomes 2 × 100 = 200.
                CType(frm.Controls.Find("btnIncreaseQty", True)(0), Button).PerformClick()
                Application.DoEvents()
                ' An emptied scan box shows the barcode was taken; if not, the messages explain
                ' why.
                Assert.True(txtScan.Text = "", String.Join(" | ", lstMessages))
                CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button).PerformClick()
                Application.DoEvents()

                ' Exactly one message is expected, the completion notice, and nothing else such as
                ' a warning.
                Assert.True(lstMessages.Count = 1 AndAlso lstMessages(0).EndsWith(" is completed."), String.Join(" | ", lstMessages))
                Assert.Contains("SaleOrderSave dsChanges=DataSet[tblSaleOrder(1),tblSaleOrderDetail(1)] ", oLog.ToString())
                ' The new order's ID is not known to the test, so the list is read with 0, and the
                ' first row returned is expected to be the saved order.
                Dim dsSaved As DataSet = Common.oWS.SaleOrderDataList(0, "D1")
                Dim drOrder As DataRow = dsSaved.Tables("tblSaleOrder").Rows(0)
                Assert.Equal({4, 3, CInt(callarel.mCommon.SaleOrderStatus.CompletedOrder)}, {CInt(drOrder("CustomerID")), CInt(drOrder("ChannelID")), CInt(drOrder("SaleOrderStatusID"))})
                Dim drLine As DataRow = dsSaved.Tables("tblSaleOrderDetail").Rows(0)
                Assert.Equal({5, 2}, {CInt(drLine("ProductID")), CInt(drLine("Quantity"))})
                Assert.Equal(200D, CDec(drLine("Total")))
                frm.Close()
            End Using
        Finally
            oSearch.Dispose()
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' An order of the channel opened on the screen (btnOpen): the sale search finds it by its
    ''' reference and hands it back, and the screen shows it with its dealer and line.
    ''' </summary>
    <Fact>
    Public Sub B2BSale_OpenShowsTheOrderPickedInTheSaleSearch()
        Dim dsServer As DataSet = OrderOnServer(3, 100D, 80D)
        ' Customer, status, site and employee rows give the opened order names to display.
        Table(dsServer, "tblCustomer", "CustomerID", , "OrganisationName").Rows.Add(4, "Phones Direct")
        Table(dsServer, "tblSalesOrderStatus", "SaleOrderStatusID", , "Name").Rows.Add(1, "Incomplete")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName").Rows.Add(1, "Admin User")
        Dim tblSearch As DataTable = Table(dsServer, "tblSaleOrderSearch", "SaleOrderID,SaleOrderStatusID,SaleOrderTypeID,ChannelID", , "SaleOrderRef,CustomerName,OrderStatus,Channel,UserName,InvoiceReference")
        tblSearch.ExtendedProperties("Methods") = "SaleOrderSearchChannelByteWithNoteforAllType"
        ' The search's one result is SO42 on channel 3, with status 1 and an empty invoice
        ' reference.
        tblSearch.Rows.Add(42, 1, 1, 3, "SO42", "Phones Direct", "Incomplete", "B2B", "Admin User", "")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oSearch As Timer = WhenOpen("frmSaleSearchForChannels", Sub(frmSearch)
                                                                         frmSearch.Controls.Find("txtSaleRef", True)(0).Text = "SO42"
                                                                         CType(frmSearch.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                                                                         ' The order ticked in the list.
                                                                         CType(CType(frmSearch.Controls.Find("dgvDetails", True)(0), DataGridView).Rows(0).DataBoundItem, DataRowView).Row("bSelect") = True
                                                                         CType(frmSearch.Controls.Find("btnSelect", True)(0), Button).PerformClick()
                                                                         ' A search that did not hand the order back is closed, so the test fails rather than waits.
                                                                         If frmSearch.Visible Then frmSearch.Close()
                                                                     End Sub)
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 3, 0D)
            cSession.ChannelList = New DataSet
            ' Channel 3, B2B, without quick-mode sales; the search sent to the server is expected
            ' to carry ChannelID=3.
            Table(cSession.ChannelList, "tblChannel", "ChannelID", "AllowQuickModeSales", "Name").Rows.Add(3, False, "B2B")
            Using oMain As New Form, frm As New callarel.frmSaleB2B
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                CType(frm.Controls.Find("btnOpen", True)(0), Button).PerformClick()
                Application.DoEvents()

                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                ' The regular expression checks that the typed reference and the screen's channel
                ' both reached the server's search.
                Assert.Matches("SaleOrderSearchChannelByteWithNoteforAllType sSaleOrderRef=SO42 .* ChannelID=3 ", oLog.ToString())
                Assert.Equal("SO42", frm.Controls.Find("lblSaleNo", True)(0).Text)
                Assert.Equal("Phones Direct", frm.Controls.Find("lnkCustomer", True)(0).Text)
                Assert.Equal(1, CType(frm.Controls.Find("dgvSaleOrderDetail", True)(0), DataGridView).Rows.Count)
                ' After opening, the order is still incomplete, so Complete stays enabled.
                Assert.True(frm.Controls.Find("btnCompleteOrder", True)(0).Enabled)
                frm.Close()
            End Using
        Finally
            oSearch.Dispose()
            oTimer.Dispose()
            cSession.ChannelList = Nothing
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The order opened on the call centre screen cancelled (btnCancel, confirmed, by a user with the
    ''' cancel right, for an order the server may cancel) through the service; it can then be
    ''' completed no more, and Close (btnClose) closes the screen.
    ''' </summary>
    <Fact>
    Public Sub CallCentreSale_CancelCancelsTheOpenOrderOnTheServerAndCloseClosesTheScreen()
        Dim dsServer As DataSet = OrderOnServer(2, 100D, 80D)
        ' The server's answers: the user may cancel, and the order may be cancelled.
        Table(dsServer, "tblAnswer", "AnswerID", "AccessPermited,SaleOrderCancelValidate,SaleOrderCancel").Rows.Add(1, True, True, True)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        ' Each box answered Yes (the cancel's confirmation) and its text kept.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Message boxes are found among the open forms by a type name
                                    ' containing MessageBox. Their text is read from a private
                                    ' msgbox_text field when the box type has one, otherwise from
                                    ' the form's Text.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' Answering every box with Yes both confirms the cancel
                                        ' and dismisses the later result message.
                                        oBox.DialogResult = DialogResult.Yes
                                        oBox.Close()
                                    Next
                                End Sub
        ' Started before the screen opens, so any box raised while it loads is answered too.
        oTimer.Start()
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 2, 0D)
            Using oMain As New Form, frm As New callarel.frmSaleCallCentre
                frm.SaleOrderID = 42
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Dim btnComplete As Button = CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button)
                ' Complete must be enabled before the cancel, so that it being disabled afterwards
                ' can only come from the cancel.
                Assert.True(btnComplete.Enabled, String.Join(" | ", lstMessages))

                CType(frm.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                Application.DoEvents()
                Assert.Contains("SaleOrderCancel iSaleOrderID=42 ", oLog.ToString())
                Assert.Contains("Sale order cancelled.", lstMessages)
                ' A cancelled order can no longer be completed, so the button is disabled.
                Assert.False(btnComplete.Enabled)

                CType(frm.Controls.Find("btnClose", True)(0), Button).PerformClick()
                Application.DoEvents()
                ' Close is expected to hide the screen, not just leave it open behind another
                ' form.
                Assert.False(frm.Visible)
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The order opened on the call centre screen, cancelled (btnCancel, confirmed) while the
    ''' server's cancel fails: the user is told it could not be cancelled, and it can still be
    ''' completed.
    ''' </summary>
    <Fact>
    Public Sub CallCentreSale_ACancelTheServerFailsLeavesTheOrderOpen()
        Dim dsServer As DataSet = OrderOnServer(2, 100D, 80D)
        ' The server's answers: the user may cancel and the order may be cancelled, but the cancel fails.
        Table(dsServer, "tblAnswer", "AnswerID", "AccessPermited,SaleOrderCancelValidate,SaleOrderCancel").Rows.Add(1, True, True, False)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        ' The same Yes-answering, text-recording timer as in the previous test.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.Yes
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 2, 0D)
            Using oMain As New Form, frm As New callarel.frmSaleCallCentre
                frm.SaleOrderID = 42
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Dim btnComplete As Button = CType(frm.Controls.Find("btnCompleteOrder", True)(0), Button)

                CType(frm.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                Application.DoEvents()
                Assert.Contains("SaleOrderCancel iSaleOrderID=42 ", oLog.ToString())
                Assert.DoesNotContain("Sale order cancelled.", lstMessages)
                Assert.Contains("Sale order could not be cancelled.", lstMessages)
                ' The failed cancel must leave Complete enabled, as the order on the server is
                ' still open.
                Assert.True(btnComplete.Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A product added to a new B2B order through Browse (btnBrowse): the product search finds it
    ''' on the server, and the product ticked there comes back to the screen as a line.
    ''' </summary>
    <Fact>
    Public Sub B2BSale_AProductTickedInTheBrowseSearchIsAddedAsALine()
        Dim dsServer As DataSet = OrderOnServer(3, 100D, 80D)
        dsServer.Tables("tblSaleOrder").Rows.Clear()
        dsServer.Tables("tblSaleOrderDetail").Rows.Clear()
        dsServer.Tables("tblSaleOrderDetail").Columns.Add("DealID", GetType(Integer))
        ' The search's lookups: suppliers, networks and departments led by their "All" rows, and a category (the search adds its "All").
        For Each sLookUp As String In {"tblSupplier,SupplierID,0,<< All >>", "tblNetwork,NetworkID,0,<< All >>", "tblDepartment,DepartmentID,0,<< All >>", "tblProductCategory,ProductCategoryID,1,Handsets"}
            ' Each entry is table, key column, key and name; for example, tblProductCategory gets
            ' the row (1, Handsets).
            Dim sParts() As String = sLookUp.Split(","c)
            Dim tblLookUp As DataTable = Table(dsServer, sParts(0), sParts(1), , "Name")
            tblLookUp.ExtendedProperties("Methods") = "ProductSearchForChannelsLookUp"
            tblLookUp.Rows.Add(CInt(sParts(2)), sParts(3))
        Next
        Dim tblFound As DataTable = Table(dsServer, "tblProductSearch", "ProductID,ProductTypeID,QtyInStock", "bIntangible", "ProductCode,Name")
        tblFound.ExtendedProperties("Methods") = "ProductSearchChannelByte"
        tblFound.Columns.Add("SellingPrice", GetType(Decimal))
        tblFound.Columns.Add("CostPrice", GetType(Decimal))
        ' Product 5 with 3 in stock, not intangible, selling at 100 and costing 80, returned by
        ' ProductSearchChannelByte.
        tblFound.Rows.Add(5, 0, 3, False, "NOK100", "Nokia 100", 100D, 80D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oSearch As Timer = WhenOpen("frmProductSearchForChannels", Sub(frmSearch)
                                                                            frmSearch.Controls.Find("txtProductCode", True)(0).Text = "NOK100"
                                                                            CType(frmSearch.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                                                                            ' The product is ticked by setting the Selected
                                                                            ' column on the DataRowView behind grid row 0,
                                                                            ' rather than through the grid cell.
                                                                            CType(CType(frmSearch.Controls.Find("dgvDetails", True)(0), DataGridView).Rows(0).DataBoundItem, DataRowView).Row("Selected") = True
                                                                            CType(frmSearch.Controls.Find("btnSelect", True)(0), Button).PerformClick()
                                                                            ' A search that did not hand the product back is
                                                                            ' closed, so the test fails instead of waiting.
                                                                            If frmSearch.Visible Then frmSearch.Close()
                                                                        End Sub)
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 3, 0D)
            cSession.dsCache = New DataSet
            Dim tblProduct As DataTable = Table(cSession.dsCache, "tblProduct", "ProductID", , "ProductCode,Name")
            tblProduct.Columns.Add("SellingPrice", GetType(Decimal))
            tblProduct.Columns.Add("RetailPrice", GetType(Decimal))
            tblProduct.Rows.Add(5, "NOK100", "Nokia 100", 100D, 100D)
            Table(cSession.dsCache, "tblProductPrice", "ProductID").Columns.Add("RetailPrice", GetType(Decimal))
            Using oMain As New Form, frm As New callarel.frmSaleB2B
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                CType(frm.Controls.Find("btnBrowse", True)(0), Button).PerformClick()
                Application.DoEvents()

                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                ' Checks that the typed product code reached the server's product search.
                Assert.Matches("ProductSearchChannelByte .*sProductCode=NOK100 ", oLog.ToString())
                Dim dgvLines As DataGridView = CType(frm.Controls.Find("dgvSaleOrderDetail", True)(0), DataGridView)
                Assert.Equal(1, dgvLines.Rows.Count)
                ' The grid's only line is bound to product 5, the product ticked in the search.
                Assert.Equal(5, CInt(CType(dgvLines.Rows(0).DataBoundItem, DataRowView)("ProductID")))
                frm.Close()
            End Using
        Finally
            oSearch.Dispose()
            oTimer.Dispose()
            SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A cash payment taken for the order opened on the B2B screen (btnPayment): the payment screen
    ''' adds it (Cash, amount, OK) and saves it (Save) on the server for the order's dealer, and the
    ''' sale screen, still open, holds the payment taken.
    ''' </summary>
    <Fact>
    Public Sub B2BSale_APaymentTakenThroughPaymentIsSavedAndComesBackToTheSaleScreen()
        Dim dsServer As DataSet = OrderOnServer(3, 100D, 80D)
        ' The payment table has the ID, amount, rate and date columns the payment save and list
        ' pass; amounts and exchange rate are decimals and PaymentDate is a date.
        Dim tblPayment As DataTable = Table(dsServer, "tblPayment", "PaymentID,PaymentMethodID,SaleOrderID,SiteID,WorkstationID,ShiftID,EmployeeID,CustomerID,PaymentTypeID,PaymentLedgerTypeID,CurrencyID,CreatedEmployeeID,IsRefund", , "PaymentMethod,Reference,Comment,CurrencySymbol,ExternalReference")
        For Each sColumn As String In {"Amount", "TotalAmountAllocated", "ExchangeRate"}
            tblPayment.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        ' A new payment has no ID until the server saves it.
        tblPayment.PrimaryKey = Nothing
        tblPayment.Columns("PaymentID").AllowDBNull = True
        ' The order comes with its payments (none yet), as the till's order does.
        tblPayment.ExtendedProperties("Methods") = "SaleOrderDataList"
        Table(dsServer, "tblPaymentCard", "PaymentCardID,PaymentID,CardTypeID", , "CardNumber").ExtendedProperties("Methods") = "SaleOrderDataList"
        ' Customer 4 also gets an empty LastAccountStatementPrintDate column.
        Table(dsServer, "tblCustomer", "CustomerID", , "OrganisationName").Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        dsServer.Tables("tblCustomer").Rows.Add(4, "Phones Direct")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' When frmCustomerPayment opens, the callback picks Cash, enters 150, adds it with OK and
        ' stores it with Save, then closes the screen if it is still open so the test cannot hang.
        Dim oPayment As Timer = WhenOpen("frmCustomerPayment", Sub(frmPay)
                                                                   CType(frmPay.Controls.Find("btnCash", True)(0), RadioButton).PerformClick()
                                                                   frmPay.Controls.Find("txtCashAmount", True)(0).Text = "150"
                                                                   CType(frmPay.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                                                   CType(frmPay.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                   If frmPay.Visible Then frmPay.Close()
                                                               End Sub)
        Try
            SignedIn(StartServer(dsServer, oLog, sDataFile), 3, 0D)
            ' The site gets a bIsPaymentIntegration column, set to False both as its default and
            ' on site 1's row.
            cSession.LoggedInSite.Tables("tblSite").Columns.Add("bIsPaymentIntegration", GetType(Boolean)).DefaultValue = False
            cSession.LoggedInSite.Tables("tblSite").Rows(0)("bIsPaymentIntegration") = False
            cSession.PaymentMethod = New DataSet
            ' Cash is payment method 1, the PaymentMethodID the saved payment is expected to
            ' carry.
            Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(1, "Cash")
            Using oMain As New Form, frm As New callarel.frmSaleB2B
                frm.SaleOrderID = 42
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                CType(frm.Controls.Find("btnPayment", True)(0), Button).PerformClick()
                Application.DoEvents()

                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                ' One payment row and no card rows were sent, for customer 4, the order's dealer.
                Assert.Matches("ReceiveMakePayments dsPayments=DataSet\[tblPayment\(1\),tblPaymentCard\(0\)\] .*CustomerID=4 ", oLog.ToString())
                ' The payment list is read with 0, and its first row is expected to be the payment
                ' just saved.
                Dim drSaved As DataRow = Common.oWS.PaymentList(0, "D1").Tables("tblPayment").Rows(0)
                Assert.Equal({42, 1, 4}, {CInt(drSaved("SaleOrderID")), CInt(drSaved("PaymentMethodID")), CInt(drSaved("CustomerID"))})
                Assert.Equal(150D, CDec(drSaved("Amount")))
                Assert.True(frm.Visible)
                ' drPayments on the still-open sale screen must hold exactly one payment, since
                ' Single throws otherwise, and its amount is the 150 entered.
                Assert.Equal(150D, CDec(frm.drPayments.Single()("Amount")))
                frm.Close()
            End Using
        Finally
            oPayment.Dispose()
            oTimer.Dispose()
            cSession.PaymentMethod = Nothing
            SignedOut(sDataFile)
        End Try
    End Sub

End Class
