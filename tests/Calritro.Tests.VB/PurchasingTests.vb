' Runs the purchasing, supplier-return and despatch screens end to end. Each test builds the rows
' a local services server should hold and starts it on a free port. It then signs the session in
' against that server, works the form's controls, and checks the server's call log, the messages
' shown and the data the form or server ends with. StartServer, then SignedIn (or Sale22Server and
' Sale22SignedIn), must come before the form is made, and the Finally blocks undo the session
' values, console redirection and temp files, because cSession and callarel.mCommon are shared
' across tests. Option Compare Text makes every String = comparison in this file ignore case,
' including the Save button and form-name matches.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's purchasing screens against the server stand-in, signed in as frmLogin leaves the session.
''' </summary>
Public Class PurchasingTests

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' These session values are read by the forms later in the same test. A test that needs
        ' more sign-in data, such as country lists or system settings, adds it after this call and
        ' clears it in its own Finally.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The password is held in the form Common.EncodePassword produces, not as typed.
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' Both cSession and callarel.mCommon keep a signed-in employee ID, so both are set here,
        ' and SignedOut puts mCommon's back to zero.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        ' The URL uses the port StartServer picked on the loopback address, so SignedIn must run
        ' after StartServer in each test.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' Common.oWS is the client the forms call through. Pointing its Url at ServerPath sends
        ' their calls to this test's server, and the tests also call it directly afterwards to
        ' read back what was saved.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Only these three values are reset here. The rest of cSession stays as SignedIn left it until
    ''' a test's Finally clears it or the next SignedIn overwrites it.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' The server reads its data from a file. Writing with WriteSchema keeps column types,
        ' keys, auto-increment settings and each table's extended properties (such as "Methods")
        ' through the round trip. The caller's Finally deletes the file through sDataFile.
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The folder holding the server assembly is found from its CodeBase URI, converted to a
        ' local path, and handed to the server.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' A listener bound to port 0 gets a free port from the system. The port is read, then the
        ' listener is stopped so the server can bind that port itself.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' The server logs each call to the console, from threads other than the test's, so console
        ' output is redirected into a synchronized wrapper around oLog. This happens before Start
        ' so no call is logged elsewhere, and the tests search oLog.ToString() for lines such as a
        ' method name followed by its arguments.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    <Fact>
    Public Sub SupplierSearch_SendsTheEnteredCriteriaAndHandsBackThePickedSupplier()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplierCategory", "SupplierCategoryID", , "Name").Rows.Add(3, "Handsets")
        Table(dsServer, "tblSupplierType", "SupplierTypeID", , "Name").Rows.Add(1, "Supplier")
        dsServer.Tables("tblSupplierType").Rows.Add(2, "Courier")
        Dim tbl As DataTable = Table(dsServer, "tblSupplierSearch", "SupplierID", "bIsActive", "Name,SupplierRef,AccountCode,SupplierType,SupplierCategory")
        tbl.Rows.Add(11, True, "Acme Mobile", "ACM", "AC01", "Supplier", "Handsets")
        tbl.Rows.Add(12, True, "Acme Parts", "ACP", "AC02", "Supplier", "Handsets")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The timer is disposed in Finally. The tests read lstMessages as the texts shown in
        ' message boxes, so Assert.Empty means the form raised none.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The search form reads the session's country list, so a one-row list is set before
            ' the form is made and set back to Nothing in Finally.
            cSession.CountryList = New DataSet
            Table(cSession.CountryList, "tblCountry", "CountryID", , "Name").Rows.Add(1, "United Kingdom")
            ' As frmStockReturnGRN / frmHeadOfficeReturn open it to pick a supplier.
            Using frm As New callarel.frmSupplierSearch()
                frm.Show()
                Application.DoEvents()
                ' Spaces are typed around the name on purpose. The logged call expects sName=Acme,
                ' so the form must trim the text before sending it.
                Member(Of TextBox)(frm, "txtName").Text = " Acme "
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' Criteria left untouched are expected to go as empty text or 0: reference and
                ' account code empty, and type, category and country 0. The active flag goes as 1.
                Assert.Contains("SupplierSearch sName=Acme sReference= sAccountCode= bActive=1 iSupplierTypeID=0 iSupplierCategoryID=0 iCountryID=0", oLog.ToString())
                Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSupplierDetails")
                ' btnSelect is clicked with no row picked, so the supplier handed back through
                ' SupplierId is the grid's current row, the first found (ID 11).
                Member(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' The first row found is the current one.
                Assert.Equal(2, CType(dg.DataSource, DataSet).Tables(CStr(dg.DataMember)).Rows.Count)
                Assert.Equal(11, frm.SupplierId)
                Assert.Empty(lstMessages)
            End Using
        Finally
            ' Cleanup runs whether or not an assertion failed. The timer, server, console, data
            ' file and session are put back in that order, so the next test starts signed out with
            ' nothing listening.
            oTimer.Dispose()
            oServer.Stop()
            ' Console output goes back to the process's standard output, auto-flushed; otherwise
            ' the redirect into oLog would outlive this test.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.CountryList = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>A supplier type its caller presets (frmStockReturnGRN's courier search) is picked by its ID and searched for.</summary>
    <Fact>
    Public Sub SupplierSearch_APresetTypeIsPickedByItsID()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplierCategory", "SupplierCategoryID", , "Name").Rows.Add(3, "Handsets")
        Table(dsServer, "tblSupplierType", "SupplierTypeID", , "Name").Rows.Add(1, "Supplier")
        ' The courier type here has ID 5, not 2 as in the test above. The combo can show "Courier"
        ' only if the form picks the preset by its ID rather than by its position in the list.
        dsServer.Tables("tblSupplierType").Rows.Add(5, "Courier")
        Table(dsServer, "tblSupplierSearch", "SupplierID", "bIsActive", "Name,SupplierRef,AccountCode,SupplierType,SupplierCategory").Rows.Add(21, True, "Fast Couriers", "FC", "FC01", "Courier", "Handsets")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Exceptions thrown on the UI thread while events run are routed here instead of to a
        ' dialog. They land in lstMessages and fail Assert.Empty, and the handler is removed in
        ' Finally so it does not reach later tests.
        Dim oFailed As Threading.ThreadExceptionEventHandler = Sub(sender, e) lstMessages.Add(e.Exception.Message)
        AddHandler Application.ThreadException, oFailed
        Try
            SignedIn(iPort)
            cSession.CountryList = New DataSet
            Table(cSession.CountryList, "tblCountry", "CountryID", , "Name").Rows.Add(1, "United Kingdom")
            Using frm As New callarel.frmSupplierSearch()
                ' SupplierType is set before Show so the form's load already sees it.
                frm.SupplierType = 5
                frm.Show()
                Application.DoEvents()
                ' No Application.DoEvents follows this click; the asserts rely on the search
                ' having run and been logged within PerformClick.
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Assert.Equal("Courier", Member(Of ComboBox)(frm, "cboSupplierType").Text)
                Assert.Contains(" iSupplierTypeID=5 ", oLog.ToString())
            End Using
            ' This is checked after the form is disposed, so errors raised while it closes count
            ' too.
            Assert.Empty(lstMessages)
        Finally
            RemoveHandler Application.ThreadException, oFailed
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.CountryList = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub POSearch_SendsTheReferenceAndHandsBackThePickedOrder()
        Dim dsServer As New DataSet("Server")
        Dim tbl As DataTable = Table(dsServer, "tblPurchaseOrder", "PurchaseOrderID", , "Reference,SupplierName")
        tbl.Rows.Add(41, "PO-41", "Acme Mobile")
        tbl.Rows.Add(42, "PO-42", "Acme Mobile")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the purchase order's Open button opens it.
            Using frm As New callarel.frmPOSearch()
                frm.Show()
                Application.DoEvents()
                ' The reference PO-4 is the start of both PO-41 and PO-42. The grid is expected to
                ' show both rows the server holds, which the two-row assert checks.
                Member(Of TextBox)(frm, "txtReference").Text = "PO-4"
                Member(Of TextBox)(frm, "txtProductName").Text = "Nokia"
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' Criteria left blank go as 0. The product name is logged apart from these, so it
                ' is checked with a second Contains.
                Assert.Contains("PurchaseOrderSearch PurchaseOrderID=0 Reference=PO-4 SiteID=0 SupplierID=0", oLog.ToString())
                Assert.Contains("ProductName=Nokia", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal(2, dgv.Rows.Count)
                ' Moving the current cell to the second row is what makes btnSelect hand back 42
                ' rather than 41.
                dgv.CurrentCell = dgv.Rows(1).Cells("Reference")
                Member(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Equal(42, frm.PONumber)
                Assert.Empty(lstMessages)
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
    Public Sub PurchaseOrderImport_ReadsTheASNFileIntoSitesProductsAndSummedLines()
        Dim dsServer As New DataSet("Server")
        Dim tblSite As DataTable = Table(dsServer, "tblSite", "SiteID", "bIsActive", "SiteCode,Name")
        tblSite.Rows.Add(1, True, "S1", "High Street")
        tblSite.Rows.Add(2, True, "S2", "Station Road")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The file name matters: the import keeps it, without its extension, as ASNFileKey, which
        ' the test expects to be ASN1234.
        Dim sASNFile As String = Path.Combine(Path.GetTempPath(), "ASN1234.csv")
        ' A header, then four lines: two S1/P100 lines of 2 and 3 that the import should sum to 5,
        ' one S2/P200 line of 1, and one for store S9, which no row of tblSite carries.
        File.WriteAllLines(sASNFile, {"StoreCode,ProductCode,Quantity,Cost,OrderNumber,Date",
                                      "S1,P100,2,10.50,ORD7,01/12/2026",
                                      "S1,P100,3,10.50,ORD7,01/12/2026",
                                      "S2,P200,1,5,ORD7,01/12/2026",
                                      "S9,P100,4,10.50,ORD7,01/12/2026"})
        Try
            SignedIn(iPort)
            ' Product codes are matched from the session cache, not the server. P100 and P200 map
            ' to ProductIDs 100 and 200, which dtMap's PID column is expected to hold.
            cSession.dsCache = New DataSet
            Dim tblProduct As DataTable = Table(cSession.dsCache, "tblProduct", "ProductID", , "ProductCode")
            tblProduct.Rows.Add(100, "P100")
            tblProduct.Rows.Add(200, "P200")
            ' As the global purchase order's Import from file opens it.
            Using frm As New Calritro.View.Stock.frmPurchaseOrderImport()
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtFile").Text = sASNFile
                Member(Of Button)(frm, "btnImport").PerformClick()
                Application.DoEvents()
                ' The sites come from the server through a SiteList call, while the products come
                ' from the cache set above.
                Assert.Contains("SiteList", oLog.ToString())
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                ' The unknown store's line is reported and left out; the two S1/P100 lines are one.
                Assert.Single(lstMessages)
                ' The message is expected to quote the rejected line, so its S9,P100,4 text is
                ' looked for.
                Assert.Contains("S9,P100,4", lstMessages(0))
                Assert.Equal(2, frm.dtMap.Rows.Count)
                Dim drMap As DataRow = frm.dtMap.Select("PID = 100 AND SiteID = 1")(0)
                ' 2 + 3 = 5 for the two S1/P100 lines. The cost 10.50 is the same on both lines
                ' and is kept as 10.5.
                Assert.Equal(5, CInt(drMap("TotQuantity")))
                Assert.Equal(10.5D, CDec(drMap("SupplierCost")))
                Assert.Equal("ASN1234", CStr(drMap("ASNFileKey")))
                ' P200's line was for store S2, so its row maps to SiteID 2.
                Assert.Equal(2, CInt(frm.dtMap.Select("PID = 200")(0)("SiteID")))
                ' Both server sites, S1 and S2, are active and are expected to come back active in
                ' dtLocation.
                Assert.Equal(2, frm.dtLocation.Select("bActive = True").Length)
                Assert.Equal(2, frm.dtProducts.Rows.Count)
                ' sOrderNum and sDate come from the file's OrderNumber and Date columns; for the
                ' date, the test checks only that it parses.
                Assert.Equal("ORD7", frm.sOrderNum)
                Assert.True(IsDate(frm.sDate))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' The ASN file has a fixed name, so it is removed too; otherwise the next run would
            ' overwrite it.
            File.Delete(sASNFile)
            cSession.dsCache = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub SupplierReturnDetail_TickedItemsAndEnteredQuantitiesAreWhatTheReturnSends()
        Dim dsMain As New DataSet
        Dim tblDetail As DataTable = Table(dsMain, "tblSupplierReturnDetail", "ProductID,Quantity", "bReturned", "ProductCode,Description")
        tblDetail.Rows.Add(5, 0, False, "H1", "Handset")
        tblDetail.Rows.Add(6, 0, False, "C1", "Charger")
        Dim tblItem As DataTable = Table(dsMain, "tblSupplierReturnItem", "SupplierReturnItemID,ProductID,Quantity", "bReturned", "TrackableDetails")
        tblItem.Rows.Add(1, 5, 0, False, "IMEI 111")
        tblItem.Rows.Add(2, 5, 0, False, "IMEI 222")
        ' AcceptChanges marks the rows as unchanged before the form edits them, in the state rows
        ' loaded from a server would be in.
        dsMain.AcceptChanges()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frmReturn As New callarel.frmSupplierReturn()
                ' The detail form works on its owner's dsMain, so its edits land in tblDetail and
                ' tblItem here. No server is started for this test.
                frmReturn.dsMain = dsMain
                ' As the supplier return's item button opens it.
                Using frm As New callarel.frmSupplierReturnDetail()
                    ' CalritroOwner is set before Show, because the form reaches the return's
                    ' tables through it.
                    frm.CalritroOwner = frmReturn
                    frm.Show()
                    Application.DoEvents()
                    Dim dgvItems As DataGridView = Member(Of DataGridView)(frm, "dgvItems")
                    Assert.Equal(2, dgvItems.Rows.Count)
                    ' Item 2 (the second row) is ticked and item 1 is left, which the last assert
                    ' checks by expecting item 1 to stay at quantity 0.
                    dgvItems.CurrentCell = dgvItems.Rows(1).Cells("bReturned")
                    dgvItems.CurrentCell.Value = True
                    Dim dgvProducts As DataGridView = Member(Of DataGridView)(frm, "dgvProducts")
                    ' Product 6 has no items in tblSupplierReturnItem, so its quantity is typed
                    ' straight into the products grid: 3.
                    dgvProducts.CurrentCell = dgvProducts.Rows(1).Cells("Quantity")
                    dgvProducts.CurrentCell.Value = 3
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                End Using
            End Using
            Assert.Empty(lstMessages)
            ' Product 5's quantity is expected to follow its ticked items: one of its two items
            ' ticked gives 1, and the product is marked returned.
            Assert.Equal(1, CInt(tblDetail.Rows.Find(5)("Quantity")))
            Assert.True(CBool(tblDetail.Rows.Find(5)("bReturned")))
            ' Product 6 keeps the typed 3 and is marked returned as well.
            Assert.Equal(3, CInt(tblDetail.Rows.Find(6)("Quantity")))
            Assert.True(CBool(tblDetail.Rows.Find(6)("bReturned")))
            Assert.Equal(1, CInt(tblItem.Rows.Find(2)("Quantity")))
            Assert.Equal(0, CInt(tblItem.Rows.Find(1)("Quantity")))
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SupplierReturnEditPrice_NewPriceSetsTheItemsPriceAndTotal()
        Dim dsMain As New DataSet
        Dim tblItem As DataTable = Table(dsMain, "tblSupplierReturnItem", "SupplierReturnItemID,ProductID,TrackableItemID,Quantity", "bReturned", "ProductPrice,Total")
        ' The column types are changed while the table has no rows, so the prices and totals below
        ' are stored as Decimal.
        tblItem.Columns("ProductPrice").DataType = GetType(Decimal)
        tblItem.Columns("Total").DataType = GetType(Decimal)
        tblItem.Rows.Add(1, 5, 51, 1, True, 80D, 80D)
        tblItem.Rows.Add(2, 5, 52, 1, True, 80D, 80D)
        ' Product 6 has no trackable item (DBNull): 4 at 2.50, total 10.00.
        tblItem.Rows.Add(3, 6, DBNull.Value, 4, True, 2.5D, 10D)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frmNote As New callarel.frmSupplierReturnNote()
                ' The edit-price form writes through its owner's mdsMain, which is set before the
                ' form is made.
                frmNote.mdsMain = dsMain
                ' As the note's Edit Price button opens it: a trackable item, then a product that is not trackable.
                Using frm As New callarel.frmSupplierReturnEditPrice()
                    frm.SalestarOwner = frmNote
                    frm.iProductID = 5
                    ' Product 5 has two items at 80.00. iTrackableItemID 52 narrows the change to
                    ' item 2 alone.
                    frm.iTrackableItemID = 52
                    frm.Show()
                    Application.DoEvents()
                    ' The price box opens with the item's current price, shown to two decimal
                    ' places.
                    Assert.Equal("80.00", Member(Of TextBox)(frm, "txtPrice").Text)
                    Member(Of TextBox)(frm, "txtPrice").Text = "75.50"
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                End Using
                Using frm As New callarel.frmSupplierReturnEditPrice()
                    frm.SalestarOwner = frmNote
                    frm.iProductID = 6
                    ' -1 means no trackable item, so the product's own row (item 3) is the one
                    ' edited.
                    frm.iTrackableItemID = -1
                    frm.Show()
                    Application.DoEvents()
                    ' A negative price is tried first. The one message counted at the end is its
                    ' refusal, and the second OK, with 3, goes through.
                    Member(Of TextBox)(frm, "txtPrice").Text = "-1"
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                    Member(Of TextBox)(frm, "txtPrice").Text = "3"
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                End Using
            End Using
            ' Only item 52's price changes; a negative price is refused.
            Assert.Equal(80D, CDec(tblItem.Rows.Find(1)("ProductPrice")))
            Assert.Equal(75.5D, CDec(tblItem.Rows.Find(2)("ProductPrice")))
            Assert.Equal(75.5D, CDec(tblItem.Rows.Find(2)("Total")))
            ' 4 x 3.00 = 12.00: the total is expected to be recomputed from the quantity at the
            ' new price, just as item 2's 1 x 75.50 gives 75.50.
            Assert.Equal(12D, CDec(tblItem.Rows.Find(3)("Total")))
            Assert.Equal(1, lstMessages.Count)
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DespatchDisregard_DisregardsAQuantityReleasesItsStockAndUndoesIt()
        Dim dsDespatch As New DataSet
        Dim tblDetail As DataTable = Table(dsDespatch, "tblDespatchDetail", "DespatchDetailID,ProductID,QtyOutstanding,QtyDespatched,QtyDesregarded,QtyPicked", "bIntangible")
        tblDetail.Rows.Add(9, 7, 5, 1, 0, 5, False)
        Dim dsInventory As New DataSet
        Dim tblInventory As DataTable = Table(dsInventory, "tblInventory", "InventoryID,SiteID,ProductID,LocationID,QtyReserved,CreatedEmployeeID,UpdatedEmployeeID", "IsDefault")
        ' The sale's inventory row for product 7 at site 1, with 5 reserved.
        tblInventory.Rows.Add(1, 1, 7, DBNull.Value, 5, 1, 1, True)
        ' Clone copies the schema without the rows. A primary key makes its columns non-null and
        ' unique, so the key is dropped and InventoryID made nullable; this lets rows with no ID
        ' be added here.
        Dim dsNewInventory As DataSet = dsInventory.Clone()
        dsNewInventory.Tables("tblInventory").PrimaryKey = Nothing
        dsNewInventory.Tables("tblInventory").Columns("InventoryID").AllowDBNull = True
        Dim dsSale As New DataSet
        ' Only the columns of the two audit tables are set up; the form adds rows to them.
        Dim tblAudit As DataTable = dsSale.Tables.Add("tblInventoryAudit")
        For Each sColumn As String In "InventoryAuditID,OriginalSiteID,OriginalLocationID,ProductID,ObjectTypeID,ObjectID,OldStatusID,NewStatusID,EmployeeID,OriginalContainerID,CreatedEmployeeID,Quantity".Split(","c)
            tblAudit.Columns.Add(sColumn, GetType(Integer))
        Next
        tblAudit.Columns.Add("EventDate", GetType(Date))
        dsSale.Tables.Add("tblInventoryAuditDetail").Columns.Add("InventoryAuditID", GetType(Integer))
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' Session values are set directly, with no server and no SignedIn, because the dialog
            ' works on the data sets passed to it. Finally puts them back.
            cSession.LogedInSiteID = 1
            cSession.LogedInEmployeeID = 1
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblProduct", "ProductID", , "Name").Rows.Add(7, "Charger")
            ' As the advanced despatch's Disregard button opens it (mode 1), then Undo Disregard (mode 2).
            For Each oStep In {New With {.Mode = 1, .Qty = 3D}, New With {.Mode = 2, .Qty = 1D}}
                Using frm As New callarel.frmDespatchNAdvanceDisregard(dsDespatch, dsSale, dsInventory, dsNewInventory, New DataSet, 4, 22, 1, 7, oStep.Mode, 9, New DataTable, New DataTable)
                    frm.Show()
                    Application.DoEvents()
                    Dim nud As NumericUpDown = Member(Of NumericUpDown)(frm, "nudQuantity")
                    ' The expected maximum is 4 the first time, and 3 for the undo, the amount the
                    ' first step disregarded.
                    Assert.Equal(If(oStep.Mode = 1, 4D, 3D), nud.Maximum)
                    nud.Value = oStep.Qty
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                End Using
            Next
            Assert.Empty(lstMessages)
            ' 3 disregarded, less 1 undone, leaves 2.
            Assert.Equal(2, CInt(tblDetail.Rows.Find(9)("QtyDesregarded")))
            ' Three released from the sale's reservation, one reserved again.
            Assert.Equal(3, CInt(tblInventory.Rows.Find(1)("QtyReserved")))
            ' The new inventory row carries the net change, -3 + 1 = -2, while the sale's row goes
            ' 5 - 3 + 1 = 3.
            Assert.Equal(-2, CInt(dsNewInventory.Tables("tblInventory").Rows(0)("QtyReserved")))
            ' One audit row per step.
            Assert.Equal(2, dsSale.Tables("tblInventoryAudit").Rows.Count)
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
            cSession.LogedInSiteID = 0
            cSession.LogedInEmployeeID = 0
        End Try
    End Sub

    <Fact>
    Public Sub DespatchAdvance_NextOnADespatchOfIntangibleLinesOnlyStepsToTheNextLine()
        ' A despatch of airtime only: both lines intangible.
        Dim dsDespatch As New DataSet
        Dim tblDetail As DataTable = Table(dsDespatch, "tblDespatchDetail", "DespatchDetailID,ProductID", "bIntangible")
        tblDetail.Rows.Add(9, 7, True)
        tblDetail.Rows.Add(10, 8, True)
        ' SystemSettings is saved first and put back in Finally, because the form reads it and
        ' later tests expect it as it was.
        Dim dsOldSettings As DataSet = cSession.SystemSettings
        Try
            cSession.dsCache = New DataSet
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            Using frm As New callarel.frmDespatchNAdvance(dsDespatch, New DataSet, New DataSet, New DataSet, New DataSet, 4, 22, 1, 9, New DataTable, New DataTable)
                ' The grid is given a DataView of the two lines directly, and the form is never
                ' shown.
                Member(Of DataGridView)(frm, "dgvDetails").DataSource = New DataView(tblDetail)
                ' Next, as frmDespatchNSimple's Next asks its owner: the last line is reached and kept.
                Assert.Equal(10, CInt(frm.SelectSubsequentRowOfGrid(9, True)("DespatchDetailID")))
            End Using
        Finally
            cSession.SystemSettings = dsOldSettings
            cSession.dsCache = Nothing
        End Try
    End Sub

    ''' <summary>Answers the next file dialog (Mono's own form: a file name box and a Save button) with sFile.</summary>
    Private Shared Function SaveAs(ByVal sFile As String) As Timer
        ' The timer polls every 150 ms, so it finds the dialog after it opens, while the call that
        ' showed it is still waiting on the test thread.
        Dim oTimer As New Timer With {.Interval = 150}
        AddHandler oTimer.Tick, Sub()
                                    ' OpenForms is copied to a list, because forms may close while
                                    ' the loop runs.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        Dim oControls As New List(Of Control)
                                        Dim oAll As Action(Of Control) = Nothing
                                        ' oAll is declared first and assigned after, so the lambda
                                        ' can call itself on each child and gather every control
                                        ' of the form, nested ones included.
                                        oAll = Sub(c)
                                                   oControls.Add(c)
                                                   For Each cChild As Control In c.Controls : oAll(cChild) : Next
                                               End Sub
                                        oAll(oForm)
                                        ' The control must be exactly a ComboBox, not a subclass,
                                        ' and have DropDown style, so a typed name can be put in
                                        ' it.
                                        Dim oName As ComboBox = oControls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                        ' Access-key ampersands are removed before the match, and
                                        ' under Option Compare Text the = ignores case.
                                        Dim oSave As Button = oControls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
                                        If oName Is Nothing OrElse oSave Is Nothing Then Continue For
                                        ' The timer stops before the click, so each SaveAs timer
                                        ' answers one dialog only.
                                        oTimer.Stop()
                                        oName.Text = sFile
                                        oSave.PerformClick()
                                        Exit For
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub BatchPOExport_TheBatchsFileHoldsEachProductsQuantityPerSite()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "BatchSearch", "SupplierID", , "Name,BatchReference,FirstName").Rows.Add(4, "Fone Distribution", "B-77", "Ann")
        ' The extended property is saved with the schema into the data file that StartServer
        ' writes.
        dsServer.Tables("BatchSearch").ExtendedProperties("Methods") = "PurchaseOrderBatchSearch"
        ' A batch's details: the quantities per product and site, its sites, its products.
        Dim tblQuantity As DataTable = Table(dsServer, "BatchQuantity", "PurchaseOrderDetailID,ProductID,SiteID,quantity")
        ' Quantities per product and site: product 100 has 5 at site 1 and 3 at site 2, and
        ' product 200 has 1 at site 2 only.
        tblQuantity.Rows.Add(1, 100, 1, 5)
        tblQuantity.Rows.Add(2, 100, 2, 3)
        tblQuantity.Rows.Add(3, 200, 2, 1)
        Dim tblSites As DataTable = Table(dsServer, "BatchSite", "SiteID", , "Name,SupplierSiteCode")
        tblSites.Rows.Add(1, "Leeds", "L01")
        tblSites.Rows.Add(2, "York", "Y02")
        Dim tblProducts As DataTable = Table(dsServer, "BatchProduct", "ProductID", , "ProductCode,ProductName")
        tblProducts.Rows.Add(100, "N3310", "Nokia 3310")
        tblProducts.Rows.Add(200, "CHG1", "Charger")
        For Each tbl As DataTable In {tblQuantity, tblSites, tblProducts}
            tbl.ExtendedProperties("Methods") = "PurchaseOrderBatchDetailsSearch"
        Next
        ' No export columns are set up for purchase orders.
        Table(dsServer, "tblExportFileColumn", "ExportFileColumnID")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sExport As String = Path.Combine(Path.GetTempPath(), "BatchB77.csv")
        ' Any export left by an earlier run is removed, so the file read at the end is this run's.
        File.Delete(sExport)
        ' This timer starts before the form opens and waits for the save dialog that the Export
        ' link brings up.
        Dim oSaveAs As Timer = SaveAs(sExport)
        Try
            SignedIn(iPort)
            ' As the main window's Batch PO Export button opens it (frmMain.17).
            Using frm As New callarel.frmBatchPOExport()
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvPOBatchDetails")
                Assert.Equal(1, dgv.Rows.Count)
                ' The row's Export link.
                dgv.CurrentCell = dgv.Rows(0).Cells(6)
                ' A cell has no PerformClick, so DataGridView's protected OnCellClick is invoked
                ' through reflection for column 6, row 0. This raises CellClick as a mouse click
                ' would.
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(6, 0)})
                Application.DoEvents()
            End Using
            ' The details call carries the batch row's supplier 4 and reference B-77.
            Assert.Contains("PurchaseOrderBatchDetailsSearch SupplierID=4 PurchaseOrderBatchRef=B-77", oLog.ToString())
            Assert.Equal({"Batch Details Exported Successfully"}, lstMessages)
            ' The expected file holds a header naming the sites, a row of their supplier site
            ' codes, then one row per product. A field is left blank where a product has no
            ' quantity.
            Assert.Equal({"Supplier Product Code,Description,,Leeds,York", ",,,L01,Y02", "N3310,Nokia 3310,5,3,", "CHG1,Charger,,1,"}, File.ReadAllLines(sExport))
        Finally
            oSaveAs.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            File.Delete(sExport)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub SupplierReturnNote_AReceivedItemPickedIsSentToTheSupplierWithTheReturn()
        Dim dsServer As New DataSet("Server")
        Dim sLookups As String = "SupplierReturnLookupList"
        Table(dsServer, "tblSupplier", "SupplierID", "bIsActive", "Name").Rows.Add(4, True, "Fone Distribution")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FirstName,LastName").Rows.Add(1, "Ann", "Admin")
        Table(dsServer, "tblSupplierReturnReason", "SupplierReturnReasonID", , "Name").Rows.Add(1, "Faulty")
        Table(dsServer, "tblLocation", "LocationID,SiteID", "isDefaultReturn", "Name").Rows.Add(1, 1, True, "Shop floor")
        Table(dsServer, "tblDespatchMethod", "DespatchMethodID", , "Name").Rows.Add(1, "Courier")
        For Each sName As String In {"tblEmployee", "tblSupplierReturnReason", "tblLocation", "tblDespatchMethod"}
            dsServer.Tables(sName).ExtendedProperties("Methods") = sLookups
        Next
        Dim tblReturn As DataTable = Table(dsServer, "tblSupplierReturn", "SupplierReturnID,SupplierReturnStatusID,EmployeeID,CreatedEmployeeID,UpdatedEmployeeID,ReturnSiteID,SupplierID,SendMethod", "bComplete", "CourierName,CourierTrackingNumber,Reference,Note,AuthorizedBy,SupplierAuthorisationReference")
        ' A negative seed and step give rows added on the server the IDs -1, -2 and so on. The
        ' test later reads the saved return back by ID 1.
        tblReturn.Columns("SupplierReturnID").AutoIncrement = True
        tblReturn.Columns("SupplierReturnID").AutoIncrementSeed = -1
        tblReturn.Columns("SupplierReturnID").AutoIncrementStep = -1
        For Each sColumn As String In {"Date", "AuthorizedDate"}
            tblReturn.Columns.Add(sColumn, GetType(Date))
        Next
        For Each sColumn As String In {"TotalValue", "DeliveryCost"}
            tblReturn.Columns.Add(sColumn, GetType(Decimal))
        Next
        Dim tblDetail As DataTable = Table(dsServer, "tblSupplierReturnDetail", "ProductID,SupplierReturnDetailID,SupplierReturnID,Quantity,QtyInReturnPool,CreatedEmployeeID,UpdatedEmployeeID,SupplierReturnReasonID,OriginalQuantity", "bReturned,bTrackable", "ProductCode,ProductName,SupplierProductCode,SupplierReturnPolicy,SupplierAuthorisationReference,ISupplierAuthorisationReference")
        Dim tblItem As DataTable = Table(dsServer, "tblSupplierReturnItem", "SupplierReturnItemID,SupplierReturnDetailID,SupplierReturnID,ProductID,TrackableItemID,Quantity,OriginalQuantity,CreatedEmployeeID,SupplierReturnReasonID,StockAge,QtyInReturnPool", "bReturned,bTrackable", "TrackableDetails,GRNReference,PurchaseOrderReference,SaleOrderReference,SupplierInvoiceNumber,SupplierAuthorisationReference,ISupplierAuthorisationReference")
        tblItem.Columns.Add("DateReceived", GetType(Date))
        For Each tbl As DataTable In {tblDetail, tblItem}
            For Each sColumn As String In {"ProductPrice", "TaxRate", "TotalValue", "Value", "Total"}
                tbl.Columns.Add(sColumn, GetType(Decimal))
            Next
        Next
        ' The handset received on GRN-9 and now in the return pool: what the item search finds.
        tblDetail.Rows.Add(5, -1, -1, 0, 1, 1, 1, 1, 1, False, True, "H1", "Handset", "SUP-H1", "30 days", "", "", 80D, 20D, 0D, 0D, 0D)
        tblItem.Rows.Add(-1, -1, -1, 5, 51, 0, 1, 1, 1, 12, 1, False, True, "IMEI 356000000000001", "GRN-9", "PO-4", "", "INV-1", "", "", Date.Today, 80D, 20D, 0D, 0D, 0D)
        Table(dsServer, "tblEventAudit", "EventAuditID,OrderStatusTypeID")
        For Each tbl As DataTable In {tblDetail, tblItem, dsServer.Tables("tblEventAudit")}
            ' The same method list is given to all three tables, and the schema saves it to the
            ' data file.
            tbl.ExtendedProperties("Methods") = "SupplierReturnSelect,SupplierReturnDetailProductSearchWithStartingIDWithItems,SupplierReturnUpdateWithTransactionByte"
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        ' Each question is answered Yes, but the offer to view the printed note.
        Dim lstMessages As New List(Of String)
        ' This test uses a timer of its own because the offer to view the note has to be answered
        ' No.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Message boxes are found by the name of their type. The list
                                    ' is copied before any box is closed.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The text is read from the box's private msgbox_text
                                        ' field when its type has one, and from its caption
                                        ' otherwise.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' StartsWith is a String method, so Option Compare Text
                                        ' does not apply to it and this match keeps case.
                                        oBox.DialogResult = If(lstMessages.Last().StartsWith("Do you want to view"), DialogResult.No, DialogResult.Yes)
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        ' The items dialog: the handset ticked for return, then OK.
        Dim oItems As New Timer With {.Interval = 150}
        AddHandler oItems.Tick, Sub()
                                    ' The name match picks the items dialog only once it is
                                    ' visible.
                                    Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType().Name = "frmSupplierReturnNoteDetail" AndAlso o.Visible)
                                    If f Is Nothing Then Exit Sub
                                    ' The timer stops first, because the OK below closes this
                                    ' dialog and the timer must not act on a later one.
                                    oItems.Stop()
                                    Member(Of Button)(f, "btnSearch").PerformClick()
                                    Dim dgvItems As DataGridView = Member(Of DataGridView)(f, "dgvItems")
                                    ' The search is expected to find the one handset in the return
                                    ' pool.
                                    Assert.Equal(1, dgvItems.Rows.Count)
                                    dgvItems.CurrentCell = dgvItems.Rows(0).Cells("bReturned")
                                    dgvItems.CurrentCell.Value = True
                                    ' As leaving the ticked row does: the edit is committed.
                                    CType(f.BindingContext(dgvItems.DataSource), CurrencyManager).EndCurrentEdit()
                                    Member(Of Button)(f, "btnOK").PerformClick()
                                End Sub
        oItems.Start()
        Try
            SignedIn(iPort)
            ' The note form reads these session lists, so they are set before it is made and
            ' cleared in Finally.
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.SiteList = New DataSet
            Table(cSession.SiteList, "tblSite", "SiteID", , "Name").Rows.Add(1, "Leeds")
            callarel.mCommon.LogedInSiteID = 1
            cSession.TrackableFormatList = New DataSet
            Table(cSession.TrackableFormatList, "tblTrackableFormat", "TrackableFormatID", , "Name").Rows.Add(1, "IMEI")
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblProduct", "ProductID", , "Name,ProductCode").Rows.Add(5, "Handset", "H1")
            Table(cSession.dsCache, "tblProductBarcode", "ProductBarcodeID,ProductID", , "Barcode")
            Table(cSession.dsCache, "tblProductClassTracking", "ProductClassTrackingID")
            Table(cSession.dsCache, "tblTrackableFormat", "TrackableFormatID", , "Name").Rows.Add(1, "IMEI")
            ' As the main window's Supplier Return button opens it (frmMain.18).
            Using frm As New callarel.frmSupplierReturnNote(False)
                frm.Show()
                Application.DoEvents()
                ' New starts a return, and the supplier is then chosen by its value, 4. After
                ' that, btnSelectItems opens the dialog that oItems answers.
                Member(Of Button)(frm, "btnNew").PerformClick()
                Member(Of ComboBox)(frm, "cmbSupplier").SelectedValue = 4
                Member(Of Button)(frm, "btnSelectItems").PerformClick()
                Application.DoEvents()
                ' The item picked shows in the note with its quantity.
                Assert.Equal(1, CInt(Member(Of DataGridView)(frm, "dgvDetails").Rows(0).Cells("Quantity").Value))
                ' Sending asks for confirmation, saves, then offers to view the note; these are
                ' the three texts checked below, in order.
                Member(Of Button)(frm, "btnSendForAuthorised").PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal({"Send supplier return note to supplier?", "Supplier return note successfully updated.", "Do you want to view the supplier return order ?"}, lstMessages)
            Assert.Contains("SupplierReturnUpdateWithTransactionByte", oLog.ToString())
            ' The return is read back from the server by ID 1, through the same client the form
            ' used.
            Dim dsHeld As DataSet = Common.oWS.SupplierReturnSelect(1, "D1")
            Dim drReturn As DataRow = dsHeld.Tables("tblSupplierReturn").Rows(0)
            Assert.Equal(4, CInt(drReturn("SupplierID")))
            Assert.Equal(1, CInt(drReturn("SupplierReturnStatusID")))
            Assert.Equal(1, CInt(drReturn("ReturnSiteID")))
            Dim drItem() As DataRow = dsHeld.Tables("tblSupplierReturnItem").Select("TrackableItemID = 51 AND bReturned = True")
            Assert.NotEmpty(drItem)
        Finally
            oItems.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = Nothing
            cSession.SiteList = Nothing
            cSession.TrackableFormatList = Nothing
            cSession.dsCache = Nothing
            ' The lookups and structure held in the session are cleared along with the lists this
            ' test set.
            cSession.SupplierReturnLookups = Nothing
            cSession.SuppierReturnStructure = Nothing
            callarel.mCommon.LogedInSiteID = 0
            SignedOut()
        End Try
    End Sub

    ''' <summary>Sale order 22's despatch as the server holds it: three chargers picked at site 1, none despatched yet.</summary>
    Private Shared Function Sale22Server() As DataSet
        Dim dsServer As New DataSet("Server")
        Dim sLoad As String = "DespatchLoadDataNew"
        Dim sLookups As String = "SaleDespatchLookupList"
        ' Sale order 22: three chargers picked at site 1, none despatched yet.
        Dim tblDespatch As DataTable = Table(dsServer, "tblDespatch", "DespatchID,SaleOrderID,DespatchStatusID,DeliveryMethodID,SiteID,EmployeeID,CreatedEmployeeID,UpdatedEmployeeID,CustomerID,ChannelID,Courier,CustomerDeliveryStatusID,SendingSiteID", "bComplete,bDelivered,bPendingBatchInvoice,bPendingDocumentPrinting", "Reference,Note,Weight,CourierName,CourierTrackingNumber")
        tblDespatch.Columns("DespatchID").AutoIncrement = True
        tblDespatch.Columns("DespatchID").AutoIncrementSeed = -1
        tblDespatch.Columns("DespatchID").AutoIncrementStep = -1
        For Each sColumn As String In {"DespatchDate", "CollectionDateTime", "CustomerReceivedDate"}
            tblDespatch.Columns.Add(sColumn, GetType(Date))
        Next
        For Each sColumn As String In {"TotalValue", "TotalTax"}
            tblDespatch.Columns.Add(sColumn, GetType(Decimal))
        Next
        Dim tblDetail As DataTable = Table(dsServer, "tblDespatchDetail", "DespatchDetailID,DespatchID,ProductID,SaleOrderDetailID,QtyOutstanding,QtyDespatched,QtyDesregarded,QtyPicked,CreatedEmployeeID,UpdatedEmployeeID,QtyOrdered,QtyOnBackOrder,TempDespatchDetailID,ProductTypeID,AvailableQtyForDisregard,PreDespatchedQty", "bIntangible,IsError,bIsConnectable", "ProductCode,ProductName,ManufacturerName,ProductCategoryName")
        tblDetail.Rows.Add(9, -1, 7, 31, 3, 0, 0, 3, 1, 1, 3, 0, 0, 1, 0, 0, False, False, False, "CHG1", "Charger", "Acme", "Accessories")
        Table(dsServer, "tblEventAudit", "EventAuditID,OrderStatusID,OrderStatusTypeID")
        Dim tblSale As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,ChannelID,SaleOrderTypeID,CustomerID,SiteID,SaleOrderStatusID,DeliveryMethodID,FulfillmentSiteID,CurrencyID,DeliveryAddressID,InvoiceAddressID,EmployeeID,FulfilmentOrderID,DispatchCompletedID,FulfillmentSupplierOrderStatusID", "bSingleInvoice,bWithoutVAT", "Reference,SaleOrderRef,OrderStatus,POReferences,Channel,CustomerDisplayName,InternalNote,LastAccountStatementPrintDate,Note,DeliveryAddress,InvoiceAddress,CustomerName,CustomerPhoneNumber,Country,County,PostCode,Town,DeliveryAddressLine1,DeliveryAddressLine2,DeliveryAddressLine3,DeliveryAddressLine4,DeliveryAddressLine5,DeliveryHouseName,DeliveryInstruction")
        tblSale.Rows.Add(22, 1, 1, 5, 1, 1, 1, 0, 1, 0, 0, 1, 0, 0, 0, False, False, "SO-22", "SO-22", "Picked", "")
        Dim tblSaleDetail As DataTable = Table(dsServer, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity,AllocatedQty,PickListQty,DispatchedQty,BackOrderQty,CanceledQty,ManuallyUnallocatedQty,ProductTypeID", "bManuallyAllocated,bIsConnectable,bNotPartofStock", "ProductCode,ProductName,ManufacturerName,ProductCategoryName")
        For Each sColumn As String In {"SellingPrice", "DiscountAmount", "RestockingFee", "TotalTax"}
            tblSaleDetail.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblSaleDetail.Rows.Add(31, 22, 7, 3, 3, 3, 0, 0, 0, 0, 1, False, False, False, "CHG1", "Charger", "Acme", "Accessories", 10D, 0D, 0D, 2D)
        Table(dsServer, "tblSaleOrderItem", "SaleOrderItemID,SaleOrderDetailID,DespatchDetailID,TrackableItemID")
        ' The invoice the finalised despatch raises.
        Dim tblInvoice As DataTable = Table(dsServer, "tblInvoice", "InvoiceID,SaleOrderID,CustomerID,InvoiceAddressID,DeliveryAddressID,CurrencyID,CreatedEmployeeID,InvoiceStatusID,DespatchID,ChannelID,InvoiceTypeID,SiteID", , "InvoiceAddress,DeliveryAddress,ContactPerson,Note,InvoiceReference")
        tblInvoice.Columns.Add("InvoiceDate", GetType(Date))
        Dim tblInvoiceDetail As DataTable = Table(dsServer, "tblInvoiceDetail", "InvoiceDetailID,InvoiceID,DespatchDetailID,ProductID,Quantity,SaleOrderDetailID,TaxGroupID", "bAppliedReverseVATRule", "ProductCode,ProductDescription")
        For Each oMoney In {New With {.Table = tblInvoice, .Names = "InvoiceDiscount,InvoiceTax,InvoiceAmount,InvoiceTotal,TotalinForiegnCurrency,InvoiceTaxinForiegnCurrency,InvoiceAmountinForiegnCurrency,InvoiceDiscountinForiegnCurrency,InvoiceRestockingFeeinForiegnCurrency,PaidAmount"},
                            New With {.Table = tblInvoiceDetail, .Names = "AverageCost,Discount,ExchangeRate,Price,ProductTAXRate,RestockingFee,Tax,TaxRate,Total,TotalTax,TotalinForiegnCurrency"},
                            New With {.Table = tblSaleDetail, .Names = "CostPrice,ExchangeRate,TaxRate"}}
            For Each sColumn As String In oMoney.Names.Split(","c)
                oMoney.Table.Columns.Add(sColumn, GetType(Decimal))
            Next
        Next
        Dim tblAudit As DataTable = Table(dsServer, "tblInventoryAudit", "InventoryAuditID,OriginalSiteID,OriginalLocationID,ProductID,ObjectTypeID,ObjectID,OldStatusID,NewStatusID,EmployeeID,OriginalContainerID,CreatedEmployeeID,Quantity")
        tblAudit.Columns.Add("EventDate", GetType(Date))
        Dim tblAuditDetail As DataTable = Table(dsServer, "tblInventoryAuditDetail", "InventoryAuditDetailID,InventoryAuditID,TrackableItemID")
        For Each tbl As DataTable In {tblAudit, tblAuditDetail, tblInvoice, tblInvoiceDetail}
            ' Column 0 is the key of each of these tables. Negative auto-increment gives the rows
            ' the despatch adds the IDs -1, -2 and so on.
            tbl.Columns(0).AutoIncrement = True
            tbl.Columns(0).AutoIncrementSeed = -1
            tbl.Columns(0).AutoIncrementStep = -1
        Next
        Table(dsServer, "tblConnection", "ConnectionID,ConnectionStatusID")
        Table(dsServer, "tblConnectionComponent", "ConnectionComponentID,ConnectionID")
        For Each sName As String In {"tblDespatch", "tblDespatchDetail", "tblEventAudit", "tblSaleOrder", "tblSaleOrderDetail", "tblSaleOrderItem", "tblInvoice", "tblInvoiceDetail", "tblInventoryAudit", "tblInventoryAuditDetail", "tblConnection", "tblConnectionComponent"}
            ' Each of these tables carries the load method's name in its "Methods" property, which
            ' is written out with the schema.
            dsServer.Tables(sName).ExtendedProperties("Methods") = sLoad
        Next
        Table(dsServer, "tblSiteChannel", "SiteChannelID,SiteID,ChannelID,StockSiteID", "bActive").Rows.Add(1, 1, 1, 1, True)
        Dim tblStatus As DataTable = Table(dsServer, "tblDespatchStatus", "DespatchStatusID", , "Name")
        For Each oStatus In {New With {.ID = 1, .Name = "Created"}, New With {.ID = 2, .Name = "Modified"}, New With {.ID = 3, .Name = "Completed"}, New With {.ID = 4, .Name = "Collected"}, New With {.ID = 5, .Name = "Delivered"}, New With {.ID = 6, .Name = "Cancelled"}, New With {.ID = 7, .Name = "Error"}}
            tblStatus.Rows.Add(oStatus.ID, oStatus.Name)
        Next
        Table(dsServer, "tblDeliverymethod", "DeliverymethodID,EBusinessProcessID,ProductID,TimeOut", "bReturns,bSaturdayDelivery,bCreateAtDespatch", "Name,AddressToSend,ClassCode,RMFromatCode,ServiceEnhancementCode,SupplierProductCode,SystemIdentifier,WeightSize,DefaultMeasuringUnit").Rows.Add(1, 0, 0, 0, False, False, False, "Courier")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FirstName,LastName").Rows.Add(1, "Ann", "Admin")
        Dim tblInventory As DataTable = Table(dsServer, "tblInventory", "InventoryID,SiteID,ProductID,LocationID,QtyInStock,QtyReserved,CreatedEmployeeID,UpdatedEmployeeID", "IsDefault,isAvailableForSale")
        ' As the server sends it: no key (the despatch adds new inventory rows of its own).
        tblInventory.PrimaryKey = {}
        tblInventory.Columns(0).AllowDBNull = True
        ' The stock row at site 1 for product 7: 10 in stock and 3 reserved.
        tblInventory.Rows.Add(1, 1, 7, 1, 10, 3, 1, 1, True, True)
        Table(dsServer, "tblInventoryContainer", "InventoryContainerID,InventoryID")
        Table(dsServer, "tblCustomerDeliveryStatus", "CustomerDeliveryStatusID", , "Name,Description").Rows.Add(1, "Delivered", "Delivered")
        For Each sName As String In {"tblDespatchStatus", "tblDeliverymethod", "tblEmployee", "tblInventory", "tblInventoryContainer", "tblCustomerDeliveryStatus"}
            dsServer.Tables(sName).ExtendedProperties("Methods") = sLookups
        Next
        Table(dsServer, "tblProductCountryAverageCost", "ProductID,CountryID").Columns.Add("AverageCost", GetType(Decimal))
        ' An average cost of 6.00 for product 7 at country 0.
        dsServer.Tables("tblProductCountryAverageCost").Rows.Add(7, 0, 6D)
        ' What the despatch's documents print with.
        Table(dsServer, "tblCompany", "CompanyID", , "Name").Rows.Add(1, "Calritro Ltd")
        dsServer.Tables("tblCompany").ExtendedProperties("Methods") = "DespatchPrintLoadData"
        dsServer.Tables("tblDeliverymethod").ExtendedProperties("Methods") = sLookups & ",DespatchPrintLoadData"
        ' The server's answer to a despatch saved: done.
        Table(dsServer, "DespatchSaved", "DespatchID", "Save").Rows.Add(0, True)
        dsServer.Tables("DespatchSaved").ExtendedProperties("Methods") = "SaleDespatchSaveByte"
        ' The sale's stock comes with its containers.
        dsServer.Tables("tblInventoryContainer").ExtendedProperties("Methods") = sLookups & ",InventoryListBySaleOrderID"
        ' The caller passes this to StartServer, and a test may change rows first, since the file
        ' is written only there.
        Return dsServer
    End Function

    ''' <summary>What sign-in leaves for the despatch of sale order 22.</summary>
    Private Shared Sub Sale22SignedIn(ByVal iPort As Integer)
        ' The despatch tests need everything SignedIn sets plus the lists below. mCommon's site is
        ' set here, and Sale22SignedOut puts it back to 0.
        SignedIn(iPort)
        callarel.mCommon.LogedInSiteID = 1
        ' What sign-in leaves: the settings (copies of each document: 1), sites, channels, company and cache.
        cSession.SystemSettings = New DataSet
        Dim tblSetting As DataTable = Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        For Each iSetting As Integer In {49, 6, 7, 50, 51, 9}
            tblSetting.Rows.Add(iSetting, "1")
        Next
        cSession.SiteList = New DataSet
        Table(cSession.SiteList, "tblSite", "SiteID", "bVirtualWareHouse", "Name").Rows.Add(1, False, "Leeds")
        cSession.ChannelList = New DataSet
        Table(cSession.ChannelList, "tblChannel", "ChannelID,TaxRuleID,InvoiceStageID,DespatchNoteStageID,CashbackVoucherStageID,ConnectionListStageID,ContractAgreementStageid,LabelStageID,TermsAndConditionsStageID", "bConnectAfterDispatching,bRaiseInvoiceOnConnectedDate", "Name").Rows.Add(1, 1, 1, 1, 1, 1, 1, 1, 1, True, False, "Retail")
        cSession.dsSiteChannels = New DataSet
        Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteChannelID,SiteID,ChannelID", "bInvoiceAfterDespatch")
        cSession.CompanyData = New DataSet
        Table(cSession.CompanyData, "tblCompany", "CompanyID", "bWithLargeStock", "Name").Rows.Add(1, False, "Calritro Ltd")
        cSession.EBusinessProcessList = New DataSet
        Table(cSession.EBusinessProcessList, "tblEBusinessProcess", "EbusinessProcessID,DefaultWeight", , "Name").Rows.Add(0, 1, "None")
        cSession.dsCache = New DataSet
        ' Product 7 is in class 2, whose bTrackable is False.
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductClassID", , "Name,ProductCode").Rows.Add(7, 2, "Charger", "CHG1")
        Table(cSession.dsCache, "tblProductClass", "ProductClassID", "bTrackable", "Name").Rows.Add(2, False, "Accessory")
        Table(cSession.dsCache, "tblProductBarcode", "ProductBarcodeID,ProductID", , "Barcode")
        Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID")
        Table(cSession.dsCache, "tblProductClassTracking", "ProductClassTrackingID,ProductClassID")
    End Sub

    ''' <summary>
    ''' This undoes Sale22SignedIn. SystemSettings goes back to what the test saved before signing
    ''' in, and frmDespatchN's shared blCurrentCompletionStatus is reset, because a shared field
    ''' outlives the form.
    ''' </summary>
    Private Shared Sub Sale22SignedOut(ByVal dsOldSettings As DataSet)
        cSession.SystemSettings = dsOldSettings
        cSession.SiteList = Nothing
        cSession.ChannelList = Nothing
        cSession.dsSiteChannels = Nothing
        cSession.CompanyData = Nothing
        cSession.dsCache = Nothing
        cSession.SaleDespatchLookups = Nothing
        cSession.EBusinessProcessList = Nothing
        callarel.mCommon.LogedInSiteID = 0
        callarel.frmDespatchN.blCurrentCompletionStatus = False
        SignedOut()
    End Sub

    <Fact>
    Public Sub DespatchN_AQuantityIncreasedAndDecreasedIsWhatTheFinalisedDespatchSends()
        Dim dsServer As DataSet = Sale22Server()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Saved before Sale22SignedIn replaces it, so Finally can hand it back.
        Dim dsOldSettings As DataSet = cSession.SystemSettings
        Try
            Sale22SignedIn(iPort)
            ' As the manager's despatch button opens it for a picked sale order (frmManager.17).
            Using frm As New callarel.frmDespatchN(0, 22)
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal(1, dgv.Rows.Count)
                ' Two more chargers despatched, one taken back off, then Save.
                Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                Member(Of Button)(frm, "btnDecreaseQty").PerformClick()
                ' 0 + 1 + 1 - 1 = 1 charger despatched.
                Assert.Equal(1, CInt(dgv.Rows(0).Cells("QtyDespatched").Value))
                ' Save finalises: two of the three picked are left, which it warns of, and the finalised despatch can't be changed.
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' After a finalising save, both buttons are expected to be disabled.
                Assert.False(Member(Of Button)(frm, "btnSave").Enabled)
                Assert.False(Member(Of Button)(frm, "btnIncreaseQty").Enabled)
            End Using
            ' Exactly two messages are expected: the warning, then the success, in that order.
            Assert.Equal(2, lstMessages.Count)
            Assert.StartsWith("Warning: All picked items are not despatched.", lstMessages(0))
            Assert.Equal("Successfully Updated", lstMessages(1))
            Assert.Contains("SaleDespatchSaveByte", oLog.ToString())
            ' What the finalised despatch sent: one charger despatched on the sale's line, the new despatch for sale 22
            ' completed, the sale part despatched (6), and its invoice of the one charger (10 and its VAT 2); the new despatch is the server's first.
            Dim dsHeld As DataSet = Common.oWS.DespatchLoadDataNew(1, 22, "D1")
            Assert.Equal(1, CInt(dsHeld.Tables("tblDespatchDetail").Rows.Find(9)("QtyDespatched")))
            Assert.Equal(1, CInt(dsHeld.Tables("tblSaleOrderDetail").Rows.Find(31)("DispatchedQty")))
            Dim drDespatch() As DataRow = dsHeld.Tables("tblDespatch").Select("SaleOrderID = 22")
            Assert.Single(drDespatch)
            Assert.Equal(3, CInt(drDespatch(0)("DespatchStatusID")))
            Assert.True(CBool(drDespatch(0)("bComplete")))
            Assert.Equal(6, CInt(dsHeld.Tables("tblSaleOrder").Rows.Find(22)("SaleOrderStatusID")))
            Dim drInvoice() As DataRow = dsHeld.Tables("tblInvoice").Select("SaleOrderID = 22")
            Assert.Single(drInvoice)
            ' 10.00 for the charger plus its 2.00 tax gives 12.00.
            Assert.Equal(12D, CDec(drInvoice(0)("InvoiceTotal")))
            Dim drLine() As DataRow = dsHeld.Tables("tblInvoiceDetail").Select("DespatchDetailID = 9")
            Assert.Single(drLine)
            Assert.Equal(1, CInt(drLine(0)("Quantity")))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            Sale22SignedOut(dsOldSettings)
        End Try
    End Sub

    <Fact>
    Public Sub DespatchN_ADiscardBelowTheUnallocatedBackOrderTakesOnlyItselfOffTheBackOrder()
        ' Six chargers ordered: three picked, three on back order, one of them unallocated by hand.
        Dim dsServer As DataSet = Sale22Server()
        ' The sale line is changed before the server starts, because StartServer writes dsServer
        ' to its file.
        Dim drLine As DataRow = dsServer.Tables("tblSaleOrderDetail").Rows.Find(31)
        drLine("Quantity") = 6
        drLine("BackOrderQty") = 3
        drLine("ManuallyUnallocatedQty") = 1
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' This test checks only the saved data, so the log and messages go to objects it never
        ' reads.
        Dim oServer As CalritroServices.Server = StartServer(dsServer, New StringWriter, sDataFile, iPort)
        Dim oTimer As Timer = AnswerMessages(New List(Of String))
        Dim dsOldSettings As DataSet = cSession.SystemSettings
        Try
            Sale22SignedIn(iPort)
            Using frm As New callarel.frmDespatchN(0, 22)
                frm.Show()
                Application.DoEvents()
                ' One charger despatched, one discarded (as the Disregard dialog records it on the line), then Save.
                Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                ' The form's private dtDespatchDetail is reached through reflection, so
                ' QtyDesregarded can be set on the line directly.
                Dim dtDetail As DataTable = CType(GetType(callarel.frmDespatchN).GetField("dtDespatchDetail", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), DataTable)
                dtDetail.Rows(0)("QtyDesregarded") = 1
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
            End Using
            ' The discard comes off the back order not allocated: two stay on back order (the one unallocated by hand among them).
            Dim dsHeld As DataSet = Common.oWS.DespatchLoadDataNew(1, 22, "D1")
            ' 3 on back order, less the 1 discarded, leaves 2.
            Assert.Equal(2, CInt(dsHeld.Tables("tblSaleOrderDetail").Rows.Find(31)("BackOrderQty")))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            Sale22SignedOut(dsOldSettings)
        End Try
    End Sub

    <Fact>
    Public Sub PurchaseOrder_TotalsAddTheLinesTheirVatAndTheDeliveryWithItsVat()
        Dim dsServer As New DataSet("Server")
        Dim tblSite As DataTable = Table(dsServer, "tblSite", "SiteID,AddressID,CountryID", "bVirtualWareHouse,bUseSiteDetailsonPO,bIsActive", "Name,GenericSiteCode")
        tblSite.Rows.Add(1, 11, 1, False, True, True, "Leeds", "LDS")
        Table(dsServer, "tblAddress", "AddressID,CountryID", , "FullAddress,PostCode").Rows.Add(11, 1, "1 High St, Leeds", "LS1 1AA")
        Table(dsServer, "tblEBusinessProcess", "EBusinessProcessID,SupplierID", , "Name").Rows.Add(1, 9, "Fulfilment")
        Table(dsServer, "tblSupplier", "SupplierID", "bIsActive,IsPOIntegratedSupplier", "Name,GenericsupplierCode").Rows.Add(4, True, False, "Fone Distribution", "FD")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FirstName,LastName").Rows.Add(1, "Ann", "Admin")
        ' The supplier's e-business setting (31) the server holds.
        Table(dsServer, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(31, "0")
        Dim tblStatusType As DataTable = Table(dsServer, "PurchaseOrderStatusType", "OrderStatusTypeID", , "Description")
        For Each oStatus In {New With {.ID = 1, .Name = "Created"}, New With {.ID = 2, .Name = "Modified"}, New With {.ID = 3, .Name = "Pending Authorisation"}, New With {.ID = 4, .Name = "Authorised"}, New With {.ID = 5, .Name = "Finalised"}, New With {.ID = 6, .Name = "Partially Received"}, New With {.ID = 7, .Name = "Fully Received"}, New With {.ID = 8, .Name = "Closed"}, New With {.ID = 9, .Name = "Cancelled"}, New With {.ID = 10, .Name = "Error"}}
            tblStatusType.Rows.Add(oStatus.ID, oStatus.Name)
        Next
        tblStatusType.ExtendedProperties("Methods") = "PurchaseOrderStatusTypeList"
        Table(dsServer, "PurchaseOrderStatus", "PurchaseOrderStatusID,OrderStatusTypeID", "MandatoryBeforeFinalised", "Description").ExtendedProperties("Methods") = "PurchaseOrderStatusByCountryForTypeSelect"
        ' Order 41 for Fone Distribution: 3 handsets at 100.00 (VAT 20%) and 4 chargers at 2.50 (no VAT).
        Dim tblOrder As DataTable = Table(dsServer, "PurchaseOrder", "PurchaseOrderID,CountryID,OrderStatusTypeID,SupplierID,IssuingSiteID,InvoiceSiteID,ReceivingSiteID,SiteID,SupplierRespondStatusID,EmployeeID,DeliveryTermsID,PurchaseOrderStatusID,DeliveryMethodID", "bRejected,bVATNotApplicable,bComplete,bCreatedForSaleOrder,bReserved,bDeliveryCostAgreed", "Reference,Note,DeliveryAddress,InvoiceAddress,ReserveComments,ReversedEmployee,SaleOrderReferences,ContactPerson,InternalNote,SupRespondComments,SupplierAddress,SupplierOrderNo,SupplierRespondComments,fulfillmentSupplierPurchaseOrderNo")
        For Each sColumn As String In {"OrderDate", "ExpectedDeliveryDate", "ExpiryDate"}
            tblOrder.Columns.Add(sColumn, GetType(Date))
        Next
        For Each sColumn As String In {"DeliveryCost", "TotalAmount", "TotalTaxAmount"}
            tblOrder.Columns.Add(sColumn, GetType(Decimal))
        Next
        ' The header totals come in as 310.00 and 60.00, with no delivery cost.
        tblOrder.Rows.Add(41, 1, 1, 4, 1, 1, 1, 1, 0, 1, 0, 1, 0, False, False, False, False, False, False, "PO-41", "", "1 High St, Leeds", "1 High St, Leeds", "", "", "", "Ann", "", "", "", "", "", "", Date.Today, Date.Today, Date.Today.AddMonths(1), 0D, 310D, 60D)
        Dim tblLines As DataTable = Table(dsServer, "PurchaseOrderDetail", "ProductID,PurchaseOrderDetailID,PurchaseOrderID,ChosenOrderQty,ProductTypeID,QtyAllocated,QtyAvailable,QtyInStock,QtyInTransit,QtyOnBackorder,QtyOnOrder,SuggestedOrderQty,SupplierAvailableQty,SupplierBackOrderQty", "bActionSelect,bAppliedReverseVATRule,bActionPricePermanent", "ProductName,ProductCode,SupplierProductCode,Description,Note,ProductCategoryName,IntegratedSupplierProductCode")
        For Each sColumn As String In {"ProductPrice", "TaxRate", "decTotal"}
            tblLines.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblLines.Rows.Add(5, 1, 41, 3, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, True, False, False, "Handset", "H1", "SUP-H1", "Handset", "", "Phones", "", 100D, 20D, 300D)
        tblLines.Rows.Add(7, 2, 41, 4, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0, True, False, False, "Charger", "CHG1", "SUP-C1", "Charger", "", "Accessories", "", 2.5D, 0D, 10D)
        Table(dsServer, "PurchaseOrderChannel", "PurchaseOrderChannelID,PurchaseOrderID,ChannelID")
        Table(dsServer, "tblEventAudit", "EventAuditID,OrderStatusID,OrderStatusTypeID")
        For Each sName As String In {"PurchaseOrder", "PurchaseOrderDetail", "PurchaseOrderChannel", "tblEventAudit"}
            dsServer.Tables(sName).ExtendedProperties("Methods") = "PurchaseOrderSelect"
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The order's country is 1, matching the order, site and address rows above.
            cSession.CountryID = 1
            ' Delivery VAT at 20% (setting 16), as the sign-in's system settings give it.
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(16, "20")
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID", "bActive", "Name").Rows.Add(1, True, "Retail")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "Name,TradingName").Rows.Add(1, "Calritro Ltd", "Calritro")
            ' The signed-in site, as frmLogin keeps it.
            cSession.LoggedInSite = New DataSet
            Table(cSession.LoggedInSite, "tblSite", "SiteID", "bVirtualWareHouse,bUseSiteDetailsonPO", "Name").Rows.Add(1, False, True, "Leeds")
            ' As the manager's purchase order list opens the order picked (frmManager.18).
            Using frm As New callarel.frmPurchaseOrder(41)
                frm.Show()
                Application.DoEvents()
                Dim lblTotals() As Label = {Member(Of Label)(frm, "lblTotalAmount"), Member(Of Label)(frm, "lblTotalTax"), Member(Of Label)(frm, "lblTotalGrand")}
                ' 3 x 100.00 + 4 x 2.50; VAT 20% of 300.00.
                Assert.Equal({"£310.00", "£60.00", "£370.00"}, lblTotals.Select(Function(l) l.Text))
                ' A delivery of 10.00 typed, and the box left: delivery VAT at 20% (setting 16) joins the tax.
                Member(Of TextBox)(frm, "txtDeliveryCost").Text = "10"
                ' OnLostFocus is protected, so it is invoked through reflection to run what
                ' leaving the box does, without moving focus to another control.
                GetType(Control).GetMethod("OnLostFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Member(Of TextBox)(frm, "txtDeliveryCost"), {EventArgs.Empty})
                ' The 10.00 joins the amount (320.00), its 20% VAT of 2.00 joins the tax (62.00),
                ' and 320.00 + 62.00 = 382.00.
                Assert.Equal({"£320.00", "£62.00", "£382.00"}, lblTotals.Select(Function(l) l.Text))
            End Using
            Assert.Contains("PurchaseOrderSelect PurchaseOrderID=41", oLog.ToString())
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = Nothing
            cSession.ChannelList = Nothing
            cSession.CompanyData = Nothing
            cSession.CountryID = 0
            cSession.EmployeeFunction = Nothing
            cSession.LoggedInSite = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub PurchaseOrder_ANewOrderWithNoInvoiceAddressChosenIsSaved()
        ' StockJobsTests.OnShippedData runs this lambda and hands it the log and message list that
        ' the asserts at its end check.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The products dialog: 3 of the search's first product ticked.
                                         Dim oProducts As Timer = WhenOpen("frmPurchaseOrderDetails", Sub(f)
                                                                                                          Member(Of Button)(f, "btnSearch").PerformClick()
                                                                                                          Dim dr As DataRow = CType(Member(Of DataGridView)(f, "dgvDetails").Rows(0).DataBoundItem, DataRowView).Row
                                                                                                          dr("bActionSelect") = True
                                                                                                          dr("ChosenOrderQty") = 3
                                                                                                          Member(Of Button)(f, "btnOK").PerformClick()
                                                                                                      End Sub)
                                         ' As the main window's Purchase button opens it (frmMain.18).
                                         Using frm As New callarel.frmPurchaseOrder()
                                             frm.Show()
                                             Application.DoEvents()
                                             Member(Of Button)(frm, "btnNew").PerformClick()
                                             ' The supplier and delivery method are chosen by
                                             ' value, before products are added.
                                             Member(Of ComboBox)(frm, "cmbSupplier").SelectedValue = 1
                                             Member(Of ComboBox)(frm, "cmbDeliveryMethod").SelectedValue = 1
                                             Member(Of Button)(frm, "btnProducts").PerformClick()
                                             Application.DoEvents()
                                             ' The first channel in the list is ticked before the
                                             ' save.
                                             Member(Of CheckedListBox)(frm, "chklbChannels").SetItemChecked(0, True)
                                             ' No invoice address in the list chosen, as for a site without one.
                                             Member(Of ComboBox)(frm, "cmbAddressInvoice").SelectedIndex = -1
                                             Member(Of Button)(frm, "btnSaveIncomplete").PerformClick()
                                             Application.DoEvents()
                                         End Using
                                         ' The products-dialog watcher is disposed once the form
                                         ' has closed.
                                         oProducts.Dispose()
                                         ' The update is expected to carry one PurchaseOrder row.
                                         Assert.Contains("PurchaseOrderUpdate dsChanges=DataSet[PurchaseOrder(1)", oLog.ToString())
                                         Assert.Equal({"Do you wish to save ?", "Successfully Updated."}, lstMessages.ToArray())
                                     End Sub)
    End Sub

    <Fact>
    Public Sub SupplierCreditNotePendingExport_ListsActiveSuppliersAndSearchSendsTheCriteriaAndOffersTheExport()
        Dim dsServer As New DataSet("Server")
        ' The supplier lookup the server answers (LoadLookupList of tblSupplier): one active, one not.
        Dim tblSupplier As DataTable = Table(dsServer, "tblSupplier", "SupplierID", "bIsActive", "Name")
        tblSupplier.Rows.Add(11, True, "Acme Mobile")
        ' Supplier 12 is inactive and is expected to be left out of the combo, so the combo holds
        ' 11 alone, already selected.
        tblSupplier.Rows.Add(12, False, "Old Parts")
        Dim tblItem As DataTable = Table(dsServer, "tblSupplierReturnItem", "SupplierReturnItemID,ExpectedQuantity", , "SRNRef,DespatchRef,ProductCode,SupplierProductCode,IMEI,SIMSerial,PhoneNumber")
        tblItem.Rows.Add(1, 2, "SRN-1", "DS-1", "CHG1", "AC-CHG", "", "", "")
        tblItem.ExtendedProperties("Methods") = "SupplierCreditNoteSearchExport"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the manager's supplier credit notes pending export button opens it (frmManager.36).
            Using frm As New callarel.frmSupplierCreditNotePendingExport
                frm.Show()
                Application.DoEvents()
                Dim cmb As ComboBox = Member(Of ComboBox)(frm, "cmbSupplier")
                Assert.Equal(1, cmb.Items.Count)
                Assert.Equal(11, CInt(cmb.SelectedValue))
                ' Export stays disabled until a search has run.
                Assert.False(Member(Of Button)(frm, "btnExport").Enabled)
                ' The spaces around the reference are expected to be trimmed: the log shows
                ' Reference=SRN-1, and SiteID=1 comes from the signed-in site.
                Member(Of TextBox)(frm, "txtSupplierRef").Text = " SRN-1 "
                Member(Of TextBox)(frm, "txtDespatchRef").Text = "DS-1"
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("SupplierCreditNoteSearchExport Reference=SRN-1 SupplierID=11 DespatchRef=DS-1 SiteID=1", oLog.ToString())
                Assert.True(Member(Of Button)(frm, "btnExport").Enabled)
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub DespatchDetailsExport_TheFileHoldsTheHeaderAndEachDespatchFound()
        ' The file name is unique to each run, so no earlier export can be read by mistake.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "despatch-details-" & Guid.NewGuid().ToString("N") & ".csv")
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' The save dialog watcher starts before the form and is
                                         ' disposed in the inner Finally, even if an assert fails.
                                         Dim oSave As Timer = SaveAs(sFile)
                                         Try
                                             ' As the main window's Export Despatch Details button opens it (frmMain.17).
                                             Using frm As New callarel.frmDespatchDetailsExport()
                                                 frm.Show()
                                                 Member(Of Button)(frm, "btnSearch").PerformClick()
                                                 Assert.Equal("[1] despatches were found.", Member(Of Label)(frm, "lblRecordDisplay").Text)
                                                 Member(Of Button)(frm, "btnExport").PerformClick()
                                             End Using
                                         Finally
                                             oSave.Dispose()
                                         End Try
                                         Assert.Contains("CouriorTrackingNumbrsExportSearch", oLog.ToString())
                                         Assert.Equal({"Successfully Exported"}, lstMessages.ToArray())
                                     End Sub)
        ' The file is read after OnShippedData returns and is deleted whatever the outcome.
        Try
            Assert.Equal({"Despatch Reference,Sale Order Reference,Courier,Tracking Number,Despatch Date", "DN51,SO41,Courier,TRK1,14/12/2026"}, File.ReadAllLines(sFile))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class
