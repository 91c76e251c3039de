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

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        tbl.PrimaryKey = {tbl.Columns(0)}
        Return tbl
    End Function

    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>Answers each message box the screen shows with OK and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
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
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.CountryList = New DataSet
            Table(cSession.CountryList, "tblCountry", "CountryID", , "Name").Rows.Add(1, "United Kingdom")
            ' As frmStockReturnGRN / frmHeadOfficeReturn open it to pick a supplier.
            Using frm As New callarel.frmSupplierSearch()
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtName").Text = " Acme "
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("SupplierSearch sName=Acme sReference= sAccountCode= bActive=1 iSupplierTypeID=0 iSupplierCategoryID=0 iCountryID=0", oLog.ToString())
                Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSupplierDetails")
                Member(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' The first row found is the current one.
                Assert.Equal(2, CType(dg.DataSource, DataSet).Tables(CStr(dg.DataMember)).Rows.Count)
                Assert.Equal(11, frm.SupplierId)
                Assert.Empty(lstMessages)
            End Using
        Finally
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
                Member(Of TextBox)(frm, "txtReference").Text = "PO-4"
                Member(Of TextBox)(frm, "txtProductName").Text = "Nokia"
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("PurchaseOrderSearch PurchaseOrderID=0 Reference=PO-4 SiteID=0 SupplierID=0", oLog.ToString())
                Assert.Contains("ProductName=Nokia", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal(2, dgv.Rows.Count)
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
        Dim sASNFile As String = Path.Combine(Path.GetTempPath(), "ASN1234.csv")
        File.WriteAllLines(sASNFile, {"StoreCode,ProductCode,Quantity,Cost,OrderNumber,Date",
                                      "S1,P100,2,10.50,ORD7,01/12/2026",
                                      "S1,P100,3,10.50,ORD7,01/12/2026",
                                      "S2,P200,1,5,ORD7,01/12/2026",
                                      "S9,P100,4,10.50,ORD7,01/12/2026"})
        Try
            SignedIn(iPort)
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
                Assert.Contains("SiteList", oLog.ToString())
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                ' The unknown store's line is reported and left out; the two S1/P100 lines are one.
                Assert.Single(lstMessages)
                Assert.Contains("S9,P100,4", lstMessages(0))
                Assert.Equal(2, frm.dtMap.Rows.Count)
                Dim drMap As DataRow = frm.dtMap.Select("PID = 100 AND SiteID = 1")(0)
                Assert.Equal(5, CInt(drMap("TotQuantity")))
                Assert.Equal(10.5D, CDec(drMap("SupplierCost")))
                Assert.Equal("ASN1234", CStr(drMap("ASNFileKey")))
                Assert.Equal(2, CInt(frm.dtMap.Select("PID = 200")(0)("SiteID")))
                Assert.Equal(2, frm.dtLocation.Select("bActive = True").Length)
                Assert.Equal(2, frm.dtProducts.Rows.Count)
                Assert.Equal("ORD7", frm.sOrderNum)
                Assert.True(IsDate(frm.sDate))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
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
        dsMain.AcceptChanges()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frmReturn As New callarel.frmSupplierReturn()
                frmReturn.dsMain = dsMain
                ' As the supplier return's item button opens it.
                Using frm As New callarel.frmSupplierReturnDetail()
                    frm.CalritroOwner = frmReturn
                    frm.Show()
                    Application.DoEvents()
                    Dim dgvItems As DataGridView = Member(Of DataGridView)(frm, "dgvItems")
                    Assert.Equal(2, dgvItems.Rows.Count)
                    dgvItems.CurrentCell = dgvItems.Rows(1).Cells("bReturned")
                    dgvItems.CurrentCell.Value = True
                    Dim dgvProducts As DataGridView = Member(Of DataGridView)(frm, "dgvProducts")
                    dgvProducts.CurrentCell = dgvProducts.Rows(1).Cells("Quantity")
                    dgvProducts.CurrentCell.Value = 3
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                End Using
            End Using
            Assert.Empty(lstMessages)
            Assert.Equal(1, CInt(tblDetail.Rows.Find(5)("Quantity")))
            Assert.True(CBool(tblDetail.Rows.Find(5)("bReturned")))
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
        tblItem.Columns("ProductPrice").DataType = GetType(Decimal)
        tblItem.Columns("Total").DataType = GetType(Decimal)
        tblItem.Rows.Add(1, 5, 51, 1, True, 80D, 80D)
        tblItem.Rows.Add(2, 5, 52, 1, True, 80D, 80D)
        tblItem.Rows.Add(3, 6, DBNull.Value, 4, True, 2.5D, 10D)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frmNote As New callarel.frmSupplierReturnNote()
                frmNote.mdsMain = dsMain
                ' As the note's Edit Price button opens it: a trackable item, then a product that is not trackable.
                Using frm As New callarel.frmSupplierReturnEditPrice()
                    frm.SalestarOwner = frmNote
                    frm.iProductID = 5
                    frm.iTrackableItemID = 52
                    frm.Show()
                    Application.DoEvents()
                    Assert.Equal("80.00", Member(Of TextBox)(frm, "txtPrice").Text)
                    Member(Of TextBox)(frm, "txtPrice").Text = "75.50"
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                End Using
                Using frm As New callarel.frmSupplierReturnEditPrice()
                    frm.SalestarOwner = frmNote
                    frm.iProductID = 6
                    frm.iTrackableItemID = -1
                    frm.Show()
                    Application.DoEvents()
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
        tblInventory.Rows.Add(1, 1, 7, DBNull.Value, 5, 1, 1, True)
        Dim dsNewInventory As DataSet = dsInventory.Clone()
        dsNewInventory.Tables("tblInventory").PrimaryKey = Nothing
        dsNewInventory.Tables("tblInventory").Columns("InventoryID").AllowDBNull = True
        Dim dsSale As New DataSet
        Dim tblAudit As DataTable = dsSale.Tables.Add("tblInventoryAudit")
        For Each sColumn As String In "InventoryAuditID,OriginalSiteID,OriginalLocationID,ProductID,ObjectTypeID,ObjectID,OldStatusID,NewStatusID,EmployeeID,OriginalContainerID,CreatedEmployeeID,Quantity".Split(","c)
            tblAudit.Columns.Add(sColumn, GetType(Integer))
        Next
        tblAudit.Columns.Add("EventDate", GetType(Date))
        dsSale.Tables.Add("tblInventoryAuditDetail").Columns.Add("InventoryAuditID", GetType(Integer))
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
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
                    Assert.Equal(If(oStep.Mode = 1, 4D, 3D), nud.Maximum)
                    nud.Value = oStep.Qty
                    Member(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()
                End Using
            Next
            Assert.Empty(lstMessages)
            Assert.Equal(2, CInt(tblDetail.Rows.Find(9)("QtyDesregarded")))
            ' Three released from the sale's reservation, one reserved again.
            Assert.Equal(3, CInt(tblInventory.Rows.Find(1)("QtyReserved")))
            Assert.Equal(-2, CInt(dsNewInventory.Tables("tblInventory").Rows(0)("QtyReserved")))
            Assert.Equal(2, dsSale.Tables("tblInventoryAudit").Rows.Count)
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
            cSession.LogedInSiteID = 0
            cSession.LogedInEmployeeID = 0
        End Try
    End Sub

End Class
