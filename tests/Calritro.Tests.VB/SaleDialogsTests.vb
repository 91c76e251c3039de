' Drives two sale dialogs through their real forms, with the static cSession filled by hand. The
' despatch range test writes a server dataset to a temp XML file and starts a
' CalritroServices.Server on a free loopback port. It points the web service proxies at that
' server and hands frmDespatchRangeSelect the despatch, sale and inventory datasets. It then
' searches a serial range, unticks one serial and checks what reached the sale, the despatch line
' and the stock. The quantity adjustment test gives frmSaleQtyAdjustment an order over the
' spending limit and checks the cut it makes. Shared helpers build typed tables, find controls by
' name and set or clear the session; each test must end by calling SignedOut.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' Calritro.View.Sale (012): the sale dialogs through their own forms and presenters.
''' </summary>
Public Class SaleDialogsTests

    ''' <summary>
    ''' An empty tblEmployeeFunction (no rows) means any rights lookup finds nothing. The currency
    ''' symbol is set because the forms format amounts with it.
    ''' </summary>
    Private Shared Sub SignedInWithNoRights()
        cSession.CurrencySymbol = "£"
        Dim dsFunctions As New DataSet
        dsFunctions.Tables.Add("tblEmployeeFunction").Columns.Add("FunctionID", GetType(Integer))
        dsFunctions.Tables(0).Columns.Add("bIsOverride", GetType(Boolean))
        cSession.EmployeeFunction = dsFunctions
    End Sub

    ''' <summary>The session as the other tests expect it.</summary>
    Private Shared Sub SignedOut()
        ' Only these four datasets are reset. CurrencySymbol, LogedInSiteID and LogedInEmployeeID
        ' keep whatever the test set.
        cSession.EmployeeFunction = Nothing
        cSession.SystemSettings = Nothing
        cSession.CompanyData = Nothing
        cSession.dsCache = Nothing
    End Sub

    ''' <summary>
    ''' Searches child controls at every depth and takes the first match. A missing name makes the
    ''' empty result's (0) throw IndexOutOfRangeException, and a wrong T makes CType throw.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' Each kind's names are comma-separated and blank entries are skipped, so an omitted argument
    ''' adds no columns. Columns are added as integers, then decimals, then booleans, then texts,
    ''' and Rows.Add values must follow that order. For example, Table(ds, "tblCompany",
    ''' "CompanyID", , "bWithLargeStock").Rows.Add(1, False) gives an Integer column and a Boolean
    ''' column.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    <Fact>
    Public Sub DespatchRangeSelect_AddsTheTickedSerialsOfTheSearchedRangeToTheDespatch()
        SignedInWithNoRights()
        cSession.LogedInSiteID = 1
        cSession.LogedInEmployeeID = 7
        cSession.SystemSettings = New DataSet
        ' The settings table has no rows, so every setting lookup finds none.
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , , "Value")
        cSession.CompanyData = New DataSet
        ' One company row, 1 and False.
        Table(cSession.CompanyData, "tblCompany", "CompanyID", , "bWithLargeStock").Rows.Add(1, False)
        cSession.dsCache = New DataSet
        ' Product 11 is in class 3, and class 3 is marked trackable, so the product's stock is
        ' handled serial by serial.
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductClassID").Rows.Add(11, 3)
        Table(cSession.dsCache, "tblProductClass", "ProductClassID,ProductTypeID", , "bTrackable").Rows.Add(3, 1, True)

        ' The server holds three serials of the handset at location 5; only the third has a
        ' second number (format 2).
        Dim dsServer As New DataSet("Server")
        ' Column order is the six integers, Actualcost, isAvailableForSale, then Format1 and
        ' Format2. Each row below follows it: item 101, product 11, site 1, location 5, status 1,
        ' supplier 0, cost 90, available, serial, second number.
        Dim tblServerItems As DataTable = Table(dsServer, "tblTrackableItem", "TrackableItemID,ProductID,SiteID,LocationID,ItemStatusID,SupplierID", "Actualcost", "isAvailableForSale", "Format1,Format2")
        tblServerItems.Rows.Add(101, 11, 1, 5, 1, 0, 90D, True, "3560001", DBNull.Value)
        tblServerItems.Rows.Add(102, 11, 1, 5, 1, 0, 92D, True, "3560002", DBNull.Value)
        tblServerItems.Rows.Add(103, 11, 1, 5, 1, 0, 94D, True, "3560003", "IMSI-3")
        ' WriteSchema puts the schema in the file, so the server reads the columns back with their
        ' types.
        Dim sDataFile As String = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        ' The folder of the server's own assembly is passed as its second argument.
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Port 0 makes the operating system choose a free port. The listener only reads the port
        ' back and is stopped before the server binds to it.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)

        ' The despatch of sale order 500: five handsets picked, none despatched yet.
        Dim dsDespatch As New DataSet
        Dim tblDespatchDetail As DataTable = Table(dsDespatch, "tblDespatchDetail", "DespatchDetailID,ProductID,SaleOrderDetailID,QtyPicked,QtyDespatched,QtyDesregarded,AvailableQtyForDisregard,PreDespatchedQty,QtyOutstandingLine,QtyOutstanding", , "bIsConnectable,bIntangible", "ProductName")
        tblDespatchDetail.PrimaryKey = {tblDespatchDetail.Columns("DespatchDetailID")}
        tblDespatchDetail.Rows.Add(900, 11, 800, 5, 0, 0, 5, 0, 5, 5, False, False, "Handset")
        Dim dsSale As New DataSet
        Table(dsSale, "tblSaleOrder", "SaleOrderID,SaleOrderTypeID").Rows.Add(500, 2)
        Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,ProductID,Quantity,AllocatedQty,PickListQty,DispatchedQty", "SellingPrice,DiscountAmount,TotalTax,RestockingFee,CostPrice,Actualcost").Rows.Add(800, 11, 5, 5, 5, 0, 100D, 0D, 20D, 0D, 80D, DBNull.Value)
        ' Empty; the despatch writes one item row here per serial it takes.
        Table(dsSale, "tblSaleOrderItem", "SaleOrderDetailID,DespatchDetailID,TrackableItemID,ItemStatusID,CreatedEmployeeID,ReturnTrackableItemID", "CostPrice,SellingPrice,Tax,Discount,Actualcost")
        Table(dsSale, "tblConnection", "ConnectionID")
        Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID")
        Dim tblAudit As DataTable = Table(dsSale, "tblInventoryAudit", "InventoryAuditID,OriginalSiteID,OriginalLocationID,ProductID,ObjectTypeID,ObjectID,OldStatusID,NewStatusID,EmployeeID,OriginalContainerID,CreatedEmployeeID,Quantity")
        ' Audit rows added without an ID get one from the auto-increment.
        tblAudit.Columns("InventoryAuditID").AutoIncrement = True
        ' Added after the helper because Table has no Date kind.
        tblAudit.Columns.Add("EventDate", GetType(Date))
        Table(dsSale, "tblInventoryAuditDetail", "InventoryAuditID,TrackableItemID")
        Dim dsTrackableItemDespatch As New DataSet
        Table(dsTrackableItemDespatch, "tblTrackableItem", "TrackableItemID,ProductID,SiteID,LocationID,ItemStatusID,SupplierID", "Actualcost", "isAvailableForSale", "Format1")
        Dim dsInventory As New DataSet
        ' 10 in stock at site 1, location 5, the location the server's serials are at.
        Table(dsInventory, "tblInventory", "SiteID,ProductID,LocationID,QtyInStock,QtyReserved,CreatedEmployeeID,UpdatedEmployeeID", , "IsDefault").Rows.Add(1, 11, 5, 10, 0, 1, 1, True)
        ' Clone copies the tables and columns but no rows.
        Dim dsInventoryNew As DataSet = dsInventory.Clone()

        Try
            ' The form's calls go to the local server on the chosen port.
            cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
            Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
            Common.SetAPIServiceURL(APIServices.Utility)

            ' The properties are set below in the order the test relies on: all data before
            ' LoadForm, which reads them.
            Using oForm As New Calritro.View.Sale.frmDespatchRangeSelect()
                ' As frmDespatchN hands the range over.
                oForm.SiteID = 1
                oForm.ProductID = 11
                oForm.dsDespatch = dsDespatch
                oForm.dsSale = dsSale
                oForm.dsTrackableItemDespatch = dsTrackableItemDespatch
                oForm.SaleOrderID = 500
                oForm.DespatchID = 60
                oForm.SaleOrderTypeID = 2
                oForm.dsInventory = dsInventory
                oForm.dsInventoryNew = dsInventoryNew
                oForm.LoadForm()
                Application.DoEvents()
                Assert.Equal("Handset", Control(Of Label)(oForm, "lblProduct").Text)

                ' Three serials from 3560001 on.
                Control(Of TextBox)(oForm, "txtStartingSerial").Text = "3560001"
                Control(Of RadioButton)(oForm, "rdoQty").Checked = True
                Control(Of TextBox)(oForm, "txtQuantity").Text = "3"
                Control(Of Button)(oForm, "btnSearch").PerformClick()
                Application.DoEvents()
                Dim oGrid As DataGridView = Control(Of DataGridView)(oForm, "dgvDetails")
                Assert.Equal(3, oGrid.Rows.Count)
                Assert.Equal("3", Control(Of Label)(oForm, "lblSearchedQty").Text)
                ' Every row the search finds starts ticked.
                Assert.True(oGrid.Rows.Cast(Of DataGridViewRow).All(Function(r) CBool(r.Cells("bActionSelect").Value)))

                ' The third serial is found within the result by its second number.
                GetType(Calritro.View.Sale.frmDespatchRangeSelect).GetMethod("SearchTrackableNumber", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, {"IMSI-3"})
                ' The search by second number selects the matching grid row rather than filtering
                ' the grid.
                Assert.True(oGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("TrackableItemID").Value) = 103).Selected)

                ' The user leaves the second serial out and adds the rest to the despatch.
                oGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("TrackableItemID").Value) = 102).Cells("bActionSelect").Value = False
                ' Commits the unticked cell to the grid's data before the button reads it.
                oGrid.EndEdit()
                Control(Of Button)(oForm, "btnAddToDespatch").PerformClick()
                Application.DoEvents()

                ' Only the ticked serials 101 and 103 become sale order items; 102 does not.
                Assert.Equal({101, 103}, dsSale.Tables("tblSaleOrderItem").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("TrackableItemID"))).OrderBy(Function(i) i).ToArray())
                ' Despatched 2 of the 5 picked, so 5 - 2 = 3 remain outstanding on the line.
                Assert.Equal(2, CInt(tblDespatchDetail.Rows(0)("QtyDespatched")))
                Assert.Equal(3, CInt(tblDespatchDetail.Rows(0)("QtyOutstandingLine")))
                Dim drSaleDetail As DataRow = dsSale.Tables("tblSaleOrderDetail").Rows(0)
                Assert.Equal(2, CInt(drSaleDetail("DispatchedQty")))
                ' 92 is the mean cost of the two serials taken: (90 + 94) / 2.
                Assert.Equal(92D, CDec(drSaleDetail("Actualcost")))
                ' Stock at location 5 falls by the two serials taken: 10 - 2 = 8.
                Assert.Equal(8, CInt(dsInventory.Tables("tblInventory").Rows(0)("QtyInStock")))
                ' 240 is 2 × (100 selling + 20 tax).
                Assert.Equal(240D, oForm.DespatchTotal)
                oForm.Close()
            End Using
        Finally
            ' Runs even on failure: stops the server, removes its data file, clears both proxies
            ' and the path, and resets the session.
            oServer.Stop()
            File.Delete(sDataFile)
            cSession.ServerPath = Nothing
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub SaleQtyAdjustment_CutsTheTickedLineUntilTheOrderFitsWhatTheCustomerMaySpend()
        SignedInWithNoRights()
        Dim dsSale As New DataSet
        ' Built by hand rather than with Table, so bIsConnectable is an Integer column here.
        Dim tbl As DataTable = dsSale.Tables.Add("tblSaleOrderDetail")
        For Each sColumn As String In {"SaleOrderDetailID", "ProductID", "ProductTypeID", "Quantity", "AvailableQty", "bIsConnectable", "DispatchedQty", "CanceledQty"}
            tbl.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In {"SellingPrice", "DiscountAmount", "TotalTax", "Total", "RestockingFee", "CostPrice", "AchievedGP", "MinimumGP"}
            tbl.Columns.Add(sColumn, GetType(Decimal))
        Next
        tbl.Columns.Add("ProductCode")
        tbl.Columns.Add("ProductName")
        tbl.Columns.Add("bManuallyAllocated", GetType(Boolean))
        tbl.Columns.Add("bAppliedReverseVATRule", GetType(Boolean))
        ' Ten handsets at 100 + 20 VAT and two cases at 10 + 2: an order of 1224 where 700 may be spent.
        tbl.Rows.Add(1, 11, 1, 10, 10, 0, 0, 0, 100D, 0D, 20D, 1200D, 0D, 60D, 0D, 0D, "H1", "Handset", False)
        ' Values follow the column order: eight integers, eight decimals, code, name and
        ' bManuallyAllocated. bAppliedReverseVATRule is left null.
        tbl.Rows.Add(2, 12, 3, 2, 2, 0, 0, 0, 10D, 0D, 2D, 24D, 0D, 4D, 0D, 0D, "C1", "Case", False)
        Dim tblOrder As DataTable = dsSale.Tables.Add("tblSaleOrder")
        tblOrder.Columns.Add("DealerTaxGroupID", GetType(Integer))
        tblOrder.Columns.Add("DealerTaxRate", GetType(Decimal))
        ' One order row with no dealer tax group or rate.
        tblOrder.Rows.Add(DBNull.Value, DBNull.Value)

        ' callarel's screen, the program's fuller class of the dialog (it adds the exchange rate edit).
        Using oForm As New callarel.frmSaleQtyAdjustment()
            oForm.SaleData = dsSale
            oForm.IsExcludeVAT = True
            ' The spending limit the dialog cuts the order down to.
            oForm.AvailableToSpend = 700D
            oForm.LoadForm()
            Application.DoEvents()
            Assert.Equal(1224D, oForm.Total)
            Dim oTotal As Label = Control(Of Label)(oForm, "lblTotal")
            ' Red while the total is above what may be spent.
            Assert.Equal(Drawing.Color.Red, oTotal.ForeColor)

            ' The user ticks the handset line.
            Dim oGrid As DataGridView = Control(Of DataGridView)(oForm, "dgvSaleOrderDetail")
            ' The row is found by product code rather than by position in the grid.
            Dim iRow As Integer = oGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ProductCode").Value) = "H1").Index
            ' Makes the tick cell current and starts its edit, so the formatted value can be set
            ' as a click would set it.
            oGrid.CurrentCell = oGrid.Rows(iRow).Cells("bSelect")
            oGrid.BeginEdit(False)
            CType(oGrid.CurrentCell, DataGridViewCheckBoxCell).EditingCellFormattedValue = True
            ' Setting the value raises no click, so the grid's protected OnCellContentClick is
            ' invoked by reflection to raise CellContentClick, as a real click does.
            GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oGrid, New Object() {New DataGridViewCellEventArgs(oGrid.Columns("bSelect").Index, iRow)})
            Application.DoEvents()

            ' Five handsets go: 600 + 24 is the first total within 700; the cases stay untouched.
            Assert.Equal(5, CInt(oForm.SaleOrderDetailCopy.Select("ProductID=11")(0)("Quantity")))
            Assert.Equal(2, CInt(oForm.SaleOrderDetailCopy.Select("ProductID=12")(0)("Quantity")))
            Assert.Equal(624D, oForm.Total)
            ' Green once the total is within the limit.
            Assert.Equal(Drawing.Color.Green, oTotal.ForeColor)

            ' Submitting writes the cut back to the sale order.
            Control(Of Button)(oForm, "btnSubmit").PerformClick()
            Application.DoEvents()
            Assert.True(oForm.IsQtyAdjusted)
            ' Submitting writes back to the SaleData table itself, not just the copy: 5 handsets
            ' at 120 (100 + 20 tax) gives 600.
            Assert.Equal(5, CInt(dsSale.Tables("tblSaleOrderDetail").Select("ProductID=11")(0)("Quantity")))
            Assert.Equal(600D, CDec(dsSale.Tables("tblSaleOrderDetail").Select("ProductID=11")(0)("Total")))
        End Using
        SignedOut()
    End Sub

End Class
