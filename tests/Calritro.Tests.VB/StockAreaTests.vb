' Drives the callarel stock screens against a local CalritroServices.Server started per test,
' either from a DataSet the test builds or from the shipped data.xml. StartServer writes the
' tables to a temp file, starts the server on a free loopback port and sends Console output, where
' the server logs each call, into a StringWriter; SignedIn then fills the shared session and
' Common.oWS as sign-in would. Tests press buttons, collect message box texts through
' AnswerMessages, answer dialogs through WhenOpen, and assert on grids, on the call log and on
' data read back from the server. Each Finally disposes the timers, stops the server, reopens
' standard output, deletes the temp file and calls SignedOut, because cSession and the module
' fields are shared between tests.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's stock screens against the server stand-in, signed in as frmLogin leaves the session.
''' </summary>
Public Class StockAreaTests

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Friend Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The password is held encoded, as sign-in leaves it, so service calls send it in that
        ' form.
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' The employee is set in both cSession and callarel's own module, since the callarel forms
        ' read the module's copy; SignedOut puts the module value back to 0.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' The client is made after ServerPath is set because its Url is taken from it.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Undoes the parts of SignedIn that later tests could inherit: the module's employee, the
    ''' server path and the shared service client. The dealer code, user, password and currency are
    ''' left as set.
    ''' </summary>
    Friend Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Friend Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' ByRef so the caller can delete the data file in its Finally; the server loads its tables
        ' from this file.
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The server looks for its other files in the folder of its own assembly.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Console is redirected before Start so the log holds every call from the first one. It
        ' stays redirected after return, so each caller must reopen standard output when done.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    <Fact>
    Public Sub Manufacturer_SavesANewManufacturerAndRefusesABlankName()
        Dim dsServer As New DataSet("Server")
        Dim tbl As DataTable = Table(dsServer, "tblManufacturer", "ManufacturerID", , "Name,Description")
        ' With seed and step -1, any row this table gets without an ID is keyed -1, then -2 and so
        ' on, away from the held key 1.
        tbl.Columns("ManufacturerID").AutoIncrement = True
        tbl.Columns("ManufacturerID").AutoIncrementSeed = -1
        tbl.Columns("ManufacturerID").AutoIncrementStep = -1
        tbl.Rows.Add(1, "Nokia", "Handsets")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The timer collects and closes the message boxes the form shows, so Save returns and the
        ' texts can be checked in lstMessages.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's Manufacturer button opens it (frmMain.19).
            Using frm As New callarel.frmManufacturer()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                ' The grid is bound to a DataView; rows added to its table show up as rows typed
                ' into the grid.
                Dim dv As DataView = CType(dgv.DataSource, DataView)
                Assert.Equal("Nokia", CStr(dv(0)("Name")))

                ' A named new row is saved and the list reloads from the server.
                ' As a row typed into the grid: a new row of the list's table.
                dv.Table.Rows.Add(Nothing, "Samsung", "Galaxy range")
                Application.DoEvents()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Saved Successfully", lstMessages)
                ' The log shows the saved DataSet by table name, so this checks that a save of
                ' tblManufacturer was sent.
                Assert.Contains("ManufacturerSave mdsTemp=DataSet[tblManufacturer(", oLog.ToString())
                ' Read back straight from the server, the new name exists exactly once with its
                ' description, and the grid's reloaded view lists it too.
                Dim drServer() As DataRow = Common.oWS.ManufacturerList(0, "D1").Tables("tblManufacturer").Select("Name = 'Samsung'")
                Assert.Single(drServer)
                Assert.Equal("Galaxy range", CStr(drServer(0)("Description")))
                Assert.Contains("Samsung", CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("Name"))))

                ' A new row without a name is refused and nothing more is sent.
                lstMessages.Clear()
                ' The number of saves before the refused attempt; the same count afterwards shows
                ' the blank row stopped the save before any ManufacturerSave call.
                Dim iSaves As Integer = System.Text.RegularExpressions.Regex.Matches(oLog.ToString(), "ManufacturerSave").Count
                CType(dgv.DataSource, DataView).Table.Rows.Add(Nothing, Nothing, "no name")
                Application.DoEvents()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Name cannot be blank.", lstMessages)
                Assert.Equal(iSaves, System.Text.RegularExpressions.Regex.Matches(oLog.ToString(), "ManufacturerSave").Count)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            ' Standard output is reopened rather than restored to a saved writer, since
            ' StartServer redirected Console without keeping the old one.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>A save refused for a blank name keeps the user's other unsaved edits to correct.</summary>
    <Fact>
    Public Sub Manufacturer_ARefusedSaveKeepsTheUnsavedEdits()
        Dim dsServer As New DataSet("Server")
        Dim tbl As DataTable = Table(dsServer, "tblManufacturer", "ManufacturerID", , "Name,Description")
        tbl.Columns("ManufacturerID").AutoIncrement = True
        tbl.Columns("ManufacturerID").AutoIncrementSeed = -1
        tbl.Columns("ManufacturerID").AutoIncrementStep = -1
        tbl.Rows.Add(1, "Nokia", "Handsets")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmManufacturer()
                frm.Show()
                Application.DoEvents()
                Dim dv As DataView = CType(Member(Of DataGridView)(frm, "dgvResults").DataSource, DataView)
                ' One edit to the held row and one new row without a name. A reload from the
                ' server after the refusal would bring back the old name and leave one row, so the
                ' checks below expect the changed name and 2 rows.
                dv.Table.Rows(0)("Name") = "Nokia Mobile"
                dv.Table.Rows.Add(Nothing, Nothing, "no name")
                Application.DoEvents()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Name cannot be blank.", lstMessages)
                Assert.Equal("Nokia Mobile", CStr(dv.Table.Rows(0)("Name")))
                Assert.Equal(2, dv.Table.Rows.Count)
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

    <Fact>
    Public Sub ProductCategory_NewCategoryIsSavedAndListedWithItsDetailsAndABlankNameRefused()
        ' OnShippedData comes from StockJobsTests; it hands this body the call log and the
        ' collected messages.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' As frmProductCategorySearch's New button opens it.
                                         Using frm As New callarel.frmProductCategory()
                                             ' Marks the form as creating a new category, as the
                                             ' search's New button does.
                                             frm.NewProductCategory = True
                                             frm.Show()
                                             Application.DoEvents()
                                             Member(Of Button)(frm, "btnSave").PerformClick()
                                             Application.DoEvents()
                                             ' An empty name is refused before any call: the
                                             ' message is shown and the log holds no
                                             ' ProductCategorySave.
                                             Assert.Contains("Please enter the category name.", lstMessages)
                                             Assert.DoesNotContain("ProductCategorySave", oLog.ToString())

                                             Member(Of TextBox)(frm, "txtName").Text = "Cases and Covers"
                                             Member(Of TextBox)(frm, "txtDescription").Text = "Phone cases"
                                             Member(Of TextBox)(frm, "txtAccountCode").Text = "4010"
                                             ' Department and formula are chosen by ID; the search
                                             ' below shows the names those IDs have in the shipped
                                             ' data.
                                             Member(Of ComboBox)(frm, "cmbDepartment").SelectedValue = 1
                                             Member(Of ComboBox)(frm, "cmbReplenishingFormula").SelectedValue = 1
                                             Member(Of Button)(frm, "btnSave").PerformClick()
                                             Application.DoEvents()
                                             ' Exactly one changed row is sent, and the form
                                             ' closes with OK.
                                             Assert.Contains("ProductCategorySaveAndReturn dsChanges=DataSet[tblProductCategory(1)", oLog.ToString())
                                             Assert.Equal(DialogResult.OK, frm.DialogResult)
                                         End Using
                                         ' The search lists it again with its department, description, account code and formula.
                                         Using frm As New callarel.frmProductCategorySearch()
                                             frm.Show()
                                             Application.DoEvents()
                                             Dim dr As DataRowView = CType(Member(Of DataGridView)(frm, "dgvProductCategory").DataSource, DataView).Cast(Of DataRowView).Single(Function(r) CStr(r("Name")) = "Cases and Covers")
                                             ' The five values are joined with | so one assert
                                             ' checks all of them in order.
                                             Assert.Equal("Handsets|Phone cases|4010|Steady sellers|True", String.Join("|", {dr("Department"), dr("Description"), dr("AccountCode"), dr("ReplenishingFormula"), dr("Active")}))
                                         End Using
                                     End Sub)
    End Sub

    <Fact>
    Public Sub GRNNumberSeries_RefusesReceivingMoreThanTheOutstandingQuantity()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' As frmReceive's Number Series button opens it for a line with 3 outstanding.
            Using frm As New callarel.frmGRNNumberSeries()
                ' Outstanding also sets the default quantity, which is why txtQty starts as 3.
                frm.Outstanding = 3
                frm.ReceivingItem = "Nokia 3310"
                frm.Show()
                Application.DoEvents()
                Assert.Equal("3", Member(Of TextBox)(frm, "txtQty").Text)
                Member(Of TextBox)(frm, "txtStartNumber").Text = "AB0045"
                Member(Of TextBox)(frm, "txtQty").Text = "5"
                ' 5 is above the outstanding 3, so the receive is refused: the form stays visible
                ' and no DialogResult is set, leaving the quantity to be corrected.
                Member(Of Button)(frm, "btnReceive").PerformClick()
                Application.DoEvents()
                Assert.Contains("The quantity must be between 1 and the outstanding quantity (3).", lstMessages)
                Assert.True(frm.Visible)
                Assert.Equal(DialogResult.None, frm.DialogResult)
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ReplenishingFormula_SavesTheWeightsAppliedFromItsTest()
        Dim dsServer As New DataSet("Server")
        ' No formula is held yet: the first one saved brings its columns.
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Leeds")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The test dialog: the first period's weight tried as 4 and the maximum level used, then Apply.
        Dim oTest As Timer = WhenOpen("frmReplenishFormulaTest", Sub(f)
                                                                       Member(Of MaskedTextBox)(f, "txtUsedWeight1").Text = "4"
                                                                       Member(Of CheckBox)(f, "chklUseMaximumQty").Checked = True
                                                                       Member(Of Button)(f, "btnApply").PerformClick()
                                                                   End Sub)
        Try
            SignedIn(iPort)
            ' As frmReplenishingFormulaSearch's New button opens it.
            Using frm As New callarel.frmReplenishingFormula()
                ' ID 0 opens the form for a new formula.
                frm.ReplenishingFormulaID = 0
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtName").Text = "Fast movers"
                Member(Of TextBox)(frm, "txtReOrderReserve").Text = "14"
                Member(Of Button)(frm, "btnTest").PerformClick()
                ' Apply copied the tried weight and the maximum level choice back into the formula
                ' form, as these two asserts show.
                Assert.Equal("4", Member(Of TextBox)(frm, "txtHistoricSale1").Text)
                Assert.True(Member(Of CheckBox)(frm, "chkMaxStockLevel").Checked)
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' No message at all: the save asked for no confirmation and raised no error.
                Assert.Empty(lstMessages)
                ' The server held no formula table before, so this single-row save is what creates
                ' it there.
                Assert.Contains("ReplenishingFormulaSave dsChanges=DataSet[tblReplenishingFormula(1)]", oLog.ToString())
            End Using
            ' Read back after the form is disposed, the server holds one formula of that name with
            ' weight 4, reserve 14 and the maximum level flag.
            Dim drSaved() As DataRow = Common.oWS.ReplenishingFormulaList(0, "", "", "D1").Tables("tblReplenishingFormula").Select("Name = 'Fast movers'")
            Assert.Single(drSaved)
            Assert.Equal(4D, CDec(drSaved(0)("HistoricSale1")))
            Assert.Equal(14, CInt(drSaved(0)("ReOrderReserve")))
            Assert.True(CBool(drSaved(0)("bMaxStockLevel")))
        Finally
            oTest.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ReplenishFormulaTest_AveragesTheSalesOverFractionalWeights()
        ' Two weeks' sales, 10 and 20, each at weight 1.5: 45 over weight 3 is 15 a week, 3 a day.
        Using frm As New callarel.frmReplenishFormulaTest()
            frm.Show()
            Application.DoEvents()
            Member(Of MaskedTextBox)(frm, "txtSoldQty1").Text = "10"
            Member(Of MaskedTextBox)(frm, "txtUsedWeight1").Text = "1.5"
            Member(Of MaskedTextBox)(frm, "txtSoldQty2").Text = "20"
            Member(Of MaskedTextBox)(frm, "txtUsedWeight2").Text = "1.5"
            ' The averages are read straight after the texts are set, with no button pressed.
            Assert.Equal("15", Member(Of MaskedTextBox)(frm, "txtweeklyAvg").Text)
            Assert.Equal("3", Member(Of MaskedTextBox)(frm, "txtDailyAvg").Text)
        End Using
    End Sub

    <Fact>
    Public Sub StockInventory_SearchSendsTheSiteAndProductEntered()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Leeds")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Cleared before the form opens and again in Finally, so no utility client made by
            ' another test is carried into or out of this one.
            Common.oWsUtilityAPI = Nothing
            ' As the main window's Stock Inventory button opens it (frmMain.16).
            Using frm As New callarel.frmStockInventory()
                frm.Show()
                Application.DoEvents()
                ' The site combo starts on site 1, the signed-in site that SignedIn sets.
                Assert.Equal(1, CInt(Member(Of ComboBox)(frm, "cmbSite").SelectedValue))
                Member(Of TextBox)(frm, "txtProduct").Text = "N3310"
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' The log shows the entered site and product code were sent as the search
                ' arguments; with no stock tables on this server the search finds nothing and says
                ' so.
                Assert.Contains("StockInventorySearch SiteID=1 ProductCode=N3310", oLog.ToString())
                Assert.Contains("There are no matching items.", lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            Common.oWsUtilityAPI = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub StockInventory_AllSitesCountTheSitesOnOrderQuantityOnce()
        ' The shipped stock, with 3 on order at the first site row.
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        ' Only the first stock row is given 3 on order, so any total above 3 would mean it was
        ' counted more than once.
        dsServer.Tables("tblStockInventorySearch").Rows(0)("QtyOnOrder") = 3
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Common.oWsUtilityAPI = Nothing
            ' As the main window's Stock Inventory button opens it (frmMain.16): all sites searched.
            Using frm As New callarel.frmStockInventory()
                frm.Show()
                Application.DoEvents()
                ' SelectedValue 0 stands for all sites.
                Member(Of ComboBox)(frm, "cmbSite").SelectedValue = 0
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' A summary of exactly 3 shows the one row's on-order quantity counted once across
                ' all sites searched.
                Assert.Equal(3, CInt(Member(Of DataGridView)(frm, "dgvSummary").Rows(0).Cells("SumQtyOnOrder").Value))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            Common.oWsUtilityAPI = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub CustomerSearchAll_HandsTheChosenCustomerToThePaymentBatch()
        Dim dsServer As New DataSet("Server")
        ' One customer held: key 7 with reference C100 and an organisation name.
        Table(dsServer, "tblCustomerSearch", "CustomerID", , "CustomerReference,OrganisationName,FirstName,LastName").Rows.Add(7, "C100", "Smith Ltd", "John", "Smith")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frmBatch As New callarel.frmReceivedPaymentBatch()
                ' As the payment batch's customer cell opens it with the row's reference.
                Using frm As New callarel.frmCustomerSearchAll()
                    ' The batch row's reference becomes the search string, as the logged
                    ' CustomerSearchAll argument shows.
                    frm.strCustomerRef = "SMITH"
                    ' CalritroOwner is the form that receives the chosen customer.
                    frm.CalritroOwner = frmBatch
                    frm.Show()
                    Application.DoEvents()
                    Assert.Contains("CustomerSearchAll strSearchString=SMITH", oLog.ToString())
                    ' The single matching customer is the row Select takes.
                    Assert.Equal(1, Member(Of DataGridView)(frm, "dgvResults").Rows.Count)
                    Member(Of Button)(frm, "btnSelect").PerformClick()
                    Application.DoEvents()
                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                End Using
                ' After Select the batch holds the chosen customer's reference, key and
                ' organisation name from that row.
                Assert.Equal("C100", frmBatch.strCustomerRef)
                Assert.Equal(7, frmBatch.icustomerID)
                Assert.Equal("Smith Ltd", frmBatch.strCustomerName)
            End Using
            ' Checked after both forms close: choosing the customer raised no message.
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
    Public Sub ReceiveEditPrice_NewCostGoesToTheLineAndItsReceivedRows()
        ' A purchase order line received 3 at 10.00 (frmGRN's receivable products), one GRN row of it.
        Dim ds As New DataSet
        Dim dtProduct As DataTable = Table(ds, "tblProductList", "ProductID,PurchaseOrderDetailID,QTYReceived", , "ProductName")
        dtProduct.Columns.Add("ProductPrice", GetType(Decimal))
        dtProduct.Columns.Add("PriceReceived", GetType(Decimal))
        dtProduct.Columns.Add("Total", GetType(Decimal))
        ' Product 5 on order detail 40: 3 received at 10.00 for a total of 30.00, with no received
        ' price set yet.
        Dim drLine As DataRow = dtProduct.Rows.Add(5, 40, 3, "Nokia 3310", 10D, DBNull.Value, 30D)
        Dim dtDetail As DataTable = Table(ds, "tblGRNDetail", "GRNDetailID,PurchaseOrderDetailID,StoreLocationID")
        dtDetail.Columns.Add("ProductPrice", GetType(Decimal))
        dtDetail.Rows.Add(1, 40, 2, 10D)
        ' The second GRN row belongs to another order detail (41), so it must keep its price.
        dtDetail.Rows.Add(2, 41, 2, 10D)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' As frmGRN's Edit Price opens it (frmGRN.5).
            Using frm As New callarel.frmReceiveEditPrice(drLine, False, 2, 0, ds)
                frm.Show()
                Application.DoEvents()
                ' With PriceReceived empty, the box starts from the product price, shown to two
                ' decimals.
                Assert.Equal("10.00", Member(Of TextBox)(frm, "txtReceivedPrice").Text)
                Member(Of TextBox)(frm, "txtReceivedPrice").Text = "-1"
                Member(Of Button)(frm, "btnOK").PerformClick()
                ' A negative price is refused and the line is left untouched, still with no
                ' received price.
                Assert.Contains("Please enter a valid price.", lstMessages)
                Assert.True(IsDBNull(drLine("PriceReceived")))
                Member(Of TextBox)(frm, "txtReceivedPrice").Text = "8.50"
                Member(Of Button)(frm, "btnOK").PerformClick()
                ' The OK button closes with OK only after a valid price.
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using
            ' 8.50 for the 3 received gives the new total, 3 × 8.50 = 25.50; only the GRN row of
            ' the same order detail (40) takes the new cost.
            Assert.Equal(8.5D, CDec(drLine("PriceReceived")))
            Assert.Equal(25.5D, CDec(drLine("Total")))
            Assert.Equal(8.5D, CDec(dtDetail.Rows(0)("ProductPrice")))
            Assert.Equal(10D, CDec(dtDetail.Rows(1)("ProductPrice")))
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub StockDiscrepancyOverView_ListsTheBlindStockTakesDiscrepancies()
        Dim dsServer As New DataSet("Server")
        ' One discrepancy for stock take 7: 10 expected and 8 counted.
        Table(dsServer, "tblStockDiscrepancy", "StockDiscrepancyID,ProductID,StockTakeID,ExpectedQty,CountedQty", , "ProductName,ProductCode").Rows.Add(11, 5, 7, 10, 8, "Nokia 3310", "N3310")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Try
            SignedIn(iPort)
            Dim dsSites As New DataSet
            Table(dsSites, "tblSite", "SiteID", , "Name").Rows.Add(2, "Leeds")
            ' The site combo is filled from cSession.SiteList, so site 2 is given there for the
            ' form to select.
            cSession.SiteList = dsSites
            ' As frmBlindStockTake's Resolve Discrepancy button opens it for stock take 7 at site 2.
            Using frm As New callarel.frmStockDiscrepancyOverView()
                frm.SetBlindStockTake = True
                frm.SetBlindStockTakeID = 7
                frm.SetBlindStockTakeSiteID = 2
                frm.Show()
                Application.DoEvents()
                ' The log shows the list was asked for stock take 7 at site 2, unresolved only,
                ' with the other filters at 0.
                Assert.Contains("StockDiscrepancyListInfo StockDiscrepancyID=0 SiteID=2 LocationID=0 ProductID=0 StockTakeID=7 IsResolved=False", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDiscrepancy")
                Assert.Equal(1, dgv.Rows.Count)
                Assert.Equal("Nokia 3310", CStr(dgv.Rows(0).Cells("ProductName").Value))
                ' Opened for a blind stock take, the stock take column is hidden and the site
                ' cannot be changed.
                Assert.False(dgv.Columns("StockTakeID").Visible)
                Assert.False(Member(Of ComboBox)(frm, "cmbSite").Enabled)
            End Using
        Finally
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SiteList = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub GRN_TotalsFollowDeliveryChargeDeliveryVatAndTax()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSite", "SiteID", "bVirtualWareHouse", "Name").Rows.Add(1, False, "Leeds")
        Table(dsServer, "tblSupplier", "SupplierID", "bIsActive", "Name").Rows.Add(4, True, "Fone Distribution")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Kept so the shared settings can be put back in Finally.
        Dim dsOldSettings As DataSet = cSession.SystemSettings
        Try
            SignedIn(iPort)
            ' Delivery VAT at 20% (setting 1064), as the sign-in's system settings give it.
            Dim dsSettings As New DataSet
            Table(dsSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(1064, "20")
            cSession.SystemSettings = dsSettings
            ' As the main window's Receive button opens it (frmMain.18).
            Using frm As New callarel.frmGRN(False)
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtDeliveryCharge").Text = "10"
                ' Worked through: a 10.00 charge at 20% gives 2.00 VAT and 12.00 delivery; with no
                ' goods yet the whole total is 12.00.
                Assert.Equal("2.00", Member(Of TextBox)(frm, "TxtDeliveryVat").Text)
                Assert.Equal("12.00", Member(Of TextBox)(frm, "TxtTotalDelivery").Text)
                Assert.Equal("12.00", Member(Of TextBox)(frm, "txtTotalAmount").Text)
                ' The goods' tax as a user with the right to edit VAT types it.
                Member(Of TextBox)(frm, "TxtTotalTax").Text = "5"
                ' The tax is added on top: 12 + 5 = 17.00.
                Assert.Equal("17.00", Member(Of TextBox)(frm, "txtTotalAmount").Text)
                ' A delivery VAT typed over the default rate's.
                Member(Of TextBox)(frm, "TxtDeliveryVat").Text = "3"
                ' The typed VAT 3 replaces the computed 2.00, so delivery is 10 + 3 = 13.00 and
                ' the total 13 + 5 = 18.00.
                Assert.Equal("13.00", Member(Of TextBox)(frm, "TxtTotalDelivery").Text)
                Assert.Equal("18.00", Member(Of TextBox)(frm, "txtTotalAmount").Text)
                frm.Close()
            End Using
        Finally
            cSession.SystemSettings = dsOldSettings
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A GRN received with no courier (the stand-in's GRN91 with no courier name) opens whole:
    ''' its received count is shown and its line is listed.
    ''' </summary>
    <Fact>
    Public Sub GRN_AGRNWithNoCourierOpensWhole()
        ' ShippedData supplies the shipped tables; only GRN 91's courier name is cleared before
        ' the server starts.
        Dim dsServer As DataSet = ShippedData()
        dsServer.Tables("tblGRN").Select("GRNID = 91")(0)("CourierName") = DBNull.Value
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim dsOldSettings As DataSet = cSession.SystemSettings
        Try
            SignedIn(iPort)
            cSession.SystemSettings = New DataSet
            ' The form reads its settings from the shipped tblSystemSetting; a copy is added
            ' because a DataTable can belong to only one DataSet.
            cSession.SystemSettings.Tables.Add(dsServer.Tables("tblSystemSetting").Copy())
            cSession.dsCache = New DataSet
            cSession.EmployeeFunction = New DataSet
            ' An empty rights table: the user holds no function and no override.
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
            ' As the GRN search opens a listed GRN.
            Using frm As New callarel.frmGRN(False)
                frm.Show()
                Application.DoEvents()
                ' The search would set the private GRN ID and call LoadGRN; reflection does the
                ' same here without the search form.
                GetType(callarel.frmGRN).GetField("iGRNID", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, 91)
                GetType(callarel.frmGRN).GetMethod("LoadGRN", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
                Application.DoEvents()
                ' No message means loading did not fail on the null courier name, while 1/1 and
                ' one grid row show the whole GRN was shown.
                Assert.Empty(lstMessages)
                Assert.Equal("1/1", Member(Of Label)(frm, "lblReceivedProducts").Text)
                Assert.Equal(1, Member(Of DataGridView)(frm, "dgvDetails").Rows.Count)
            End Using
        Finally
            cSession.SystemSettings = dsOldSettings
            cSession.dsCache = Nothing
            cSession.EmployeeFunction = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub BlindStockTake_AFileImportedSendsItsCountsWithANewStockTakeOfTheSiteAndDepartment()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblEmployee", "EmployeeID", , "UserName").Rows.Add(1, "Administrator")
        Table(dsServer, "tblDepartment", "DepartmentID", , "Name").Rows.Add(2, "Handsets")
        Table(dsServer, "tblProductCategory", "ProductCategoryID", , "Name").Rows.Add(1, "Phones")
        Table(dsServer, "tblSiteLocation", "LocationID", , "Name").Rows.Add(1, "Shop floor")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Leeds")
        Dim tblStockTake As DataTable = Table(dsServer, "tblStockTake", "StockTakeID,EmployeeID,SiteID,LocationID,TaskID,ProductCategoryID,StockTakeStatusID", "bWithDiscrepancies,bStarted,bBlindStockTake", "Note,Decription")
        tblStockTake.Columns.Add("StockTakeDate", GetType(Date))
        ' The server sends a stock take's departments with it.
        Table(dsServer, "tblStockTakeDepartment", "DepartmentID,StockTakeID,UpdatedUserID").ExtendedProperties("Methods") = "StockTakeListForBindStockTake"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The CSV has a header and two count lines, one by quantity and one by serial number, so
        ' the import reports 2 records.
        Dim sCountFile As String = Path.Combine(Path.GetTempPath(), "BlindCount.csv")
        File.WriteAllLines(sCountFile, {"ProductCode,SerialNumber,BinBulk,Quantity", "N3310,,,4", "IP15,356000000000001,,1"})
        ' The import dialog: the file chosen, then Import; it closes itself once the new stock take's number comes back.
        Dim oImport As Timer = WhenOpen("frmBlindStockTakeFileImport", Sub(f)
                                                                            ' The file name goes straight into the label and the
                                                                            ' private bind method is called, in place of
                                                                            ' choosing the file in a dialog.
                                                                            Member(Of Label)(f, "lblFileName").Text = sCountFile
                                                                            f.GetType().GetMethod("BindImportedFileData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
                                                                            Assert.Equal("2", Member(Of Label)(f, "lblRecordCount").Text)
                                                                            ' Import sends the counts; the dialog then closes
                                                                            ' itself, which lets btnFileImport's PerformClick
                                                                            ' return.
                                                                            Member(Of Button)(f, "btnImport").PerformClick()
                                                                        End Sub)
        Try
            SignedIn(iPort)
            ' What sign-in leaves besides the user: the settings, the user's functions and the cache.
            cSession.SystemSettings = New DataSet
            ' Empty settings and function tables give the form the tables sign-in would leave,
            ' with no setting or right switched on.
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            cSession.dsCache = New DataSet
            ' As the main window's Blind Stock Take button opens it (frmMain.17).
            Using frm As New callarel.frmBlindStockTake()
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnNew").PerformClick()
                ' New selects the signed-in site.
                Assert.Equal(1, CInt(Member(Of ComboBox)(frm, "cmbSite").SelectedValue))
                ' Item 0 is the only department held, key 2, as the assert on the saved department
                ' shows.
                Member(Of CheckedListBox)(frm, "chkListProductDepartments").SetItemChecked(0, True)
                Member(Of Button)(frm, "btnFileImport").PerformClick()
                Application.DoEvents()
            End Using
            Assert.Empty(lstMessages)
            ' One call carries the 2 imported rows together with a new stock take and its one
            ' department, for employee 1.
            Assert.Contains("StockTakeFileImportDetailSave dsChanges=DataSet[tblStockTakeFileImportDetail(2),tblStockTake(1),tblStockTakeDepartment(1)] iEmployeeID=1", oLog.ToString())
            Dim dsHeld As DataSet = Common.oWS.StockTakeListForBindStockTake(-1, "D1")
            ' Read back from the server: the stock take held is at site 1 and marked blind, with
            ' department 2.
            Dim drStockTake As DataRow = dsHeld.Tables("tblStockTake").Rows(0)
            Assert.Equal(1, CInt(drStockTake("SiteID")))
            Assert.True(CBool(drStockTake("bBlindStockTake")))
            Assert.Equal(2, CInt(dsHeld.Tables("tblStockTakeDepartment").Rows(0)("DepartmentID")))
        Finally
            oImport.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' The count file has a fixed name in the temp folder, so it is removed every run.
            File.Delete(sCountFile)
            cSession.SystemSettings = Nothing
            cSession.EmployeeFunction = Nothing
            cSession.dsCache = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub StockTransfer_ANewTransferIsSentFromTheSignedInSiteToTheSiteChosen()
        Dim dsServer As New DataSet("Server")
        ' Two sites in the same country, neither a warehouse nor a head office, so either may send
        ' to the other.
        Dim tblSite As DataTable = Table(dsServer, "tblSite", "SiteID,CountryID", "bVirtualWareHouse,bIsHeadOffice,bHeadOfficeSiteTransferOnly", "Name")
        tblSite.Rows.Add(1, 1, False, False, False, "Leeds")
        tblSite.Rows.Add(2, 1, False, False, False, "York")
        ' The delivery methods the form lists with a blank first row: a table with no key.
        Dim tblDelivery As DataTable = Table(dsServer, "tblDeliveryMethod", "DeliveryMethodID", "bSaturdayDelivery", "Name")
        ' The key is dropped and the ID allowed to be null, so the form can add its blank first
        ' row.
        tblDelivery.PrimaryKey = {}
        tblDelivery.Columns(0).AllowDBNull = True
        tblDelivery.Rows.Add(1, False, "Courier")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FirstName,LastName,UserName").Rows.Add(1, "Ann", "Admin", "Administrator")
        Dim tblAddress As DataTable = Table(dsServer, "tblSiteAddress", "AddressID,SiteID", "bDefualtAddress", "LineAddress,DisplayAddress")
        ' Each site has one default address; site 2's is 12, which the saved transfer must carry
        ' as its receiving address.
        tblAddress.Rows.Add(11, 1, True, "1 High St", "1 High St, Leeds")
        tblAddress.Rows.Add(12, 2, True, "2 Low St", "2 Low St, York")
        ' The user may choose the sending site (function 83).
        Table(dsServer, "tblAccess", "FunctionID", "AccessPermited").Rows.Add(83, True)
        ' A transfer comes with its lines and history (StockTransferSelect).
        Dim tblTransfer As DataTable = Table(dsServer, "StockTransfer", "StockTransferID,TransferStatusID,ReceivingStatusID,CreatedEmployeeID,UpdatedEmployeeID,SendingSiteID,ReceivingSiteID,SendingAddressID,ReceivingAddressID,DeliveryMethodID,CountryID,FulfillmentSupplierID,SupplierRespondStatusID", "bCanClose,bIntegrated", "Reference,Note,FulfillmentSupplierSaleOrderNo,DeliveryProductCode")
        ' Rows added without a key get -1, then -2 and so on.
        tblTransfer.Columns("StockTransferID").AutoIncrement = True
        tblTransfer.Columns("StockTransferID").AutoIncrementSeed = -1
        tblTransfer.Columns("StockTransferID").AutoIncrementStep = -1
        tblTransfer.Columns.Add("OrderDate", GetType(Date))
        tblTransfer.Columns.Add("ExpiryDate", GetType(Date))
        tblTransfer.Columns.Add("TotalValue", GetType(Decimal))
        tblTransfer.Columns.Add("TotalTaxValue", GetType(Decimal))
        Dim tblDetail As DataTable = Table(dsServer, "StockTransferDetail", "ProductID,StockTransferID,QuantityOrdered,CreatedEmployeeID,UpdatedEmployeeID,FulfillmentSupplierBackOrderQty", , "SupplierProductCode")
        tblDetail.Columns.Add("ProductPrice", GetType(Decimal))
        tblDetail.Columns.Add("TaxRate", GetType(Decimal))
        Dim tblAudit As DataTable = Table(dsServer, "tblEventAudit", "EventAuditID")
        For Each tbl As DataTable In {tblTransfer, tblDetail, tblAudit}
            tbl.ExtendedProperties("Methods") = "StockTransferSelect"
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.SystemSettings = New DataSet
            ' An empty settings table: no setting is switched on.
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            ' As the main window's Stock Transfer button opens it (frmMain.16).
            Using frm As New callarel.frmStockTransfer()
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnNew").PerformClick()
                ' New fills the sending site with the signed-in site 1.
                Assert.Equal(1, CInt(Member(Of ComboBox)(frm, "cmbSendingSite").SelectedValue))
                ' The same site at both ends is refused.
                Member(Of ComboBox)(frm, "cmbReceivingSite").SelectedValue = 1
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Sending site & receiving site cannot be the same", lstMessages)
                ' The refusal comes before any StockTransferUpdate is sent.
                Assert.DoesNotContain("StockTransferUpdate", oLog.ToString())
                Member(Of ComboBox)(frm, "cmbReceivingSite").SelectedValue = 2
                Member(Of TextBox)(frm, "txtNote").Text = "Weekly top-up"
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
            End Using
            Assert.Contains("StockTransferUpdate dsChanges=DataSet[StockTransfer(1)", oLog.ToString())
            ' Exactly two boxes, in order: the refusal and then the success.
            Assert.Equal({"Sending site & receiving site cannot be the same", "Stock Transfer Order successfully updated"}, lstMessages)
            ' Read back: sent from site 1 to site 2's default address 12, with status 1 and the
            ' note typed.
            Dim drSent As DataRow = Common.oWS.StockTransferSelect(1, "D1").Tables("StockTransfer").Rows(0)
            Assert.Equal(1, CInt(drSent("SendingSiteID")))
            Assert.Equal(2, CInt(drSent("ReceivingSiteID")))
            Assert.Equal(12, CInt(drSent("ReceivingAddressID")))
            Assert.Equal(1, CInt(drSent("TransferStatusID")))
            Assert.Equal("Weekly top-up", CStr(drSent("Note")))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub GRN_AnOutstandingOrderReceivedIsSavedAndReceivingMoreThanOrderedRefused()
        Dim dsServer As New DataSet("Server")
        ' Location 3 at site 1 is the default receiving location, and site 1 names it as
        ' DefaultLocationID, so received goods are expected to land there.
        Table(dsServer, "tblLocation", "LocationID,SiteID", "isDefaultGRNReceive,isAvailableForSale", "Name").Rows.Add(3, 1, True, True, "Stock room")
        Table(dsServer, "tblSite", "SiteID,DefaultLocationID", "bVirtualWareHouse", "Name").Rows.Add(1, 3, False, "Leeds")
        Table(dsServer, "tblSupplier", "SupplierID", "bIsActive", "Name").Rows.Add(4, True, "Fone Distribution")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName,FirstName,LastName").Rows.Add(1, "Ann Admin", "Ann", "Admin")
        Dim tblGRN As DataTable = Table(dsServer, "tblGRN", "GRNID,PurchaseOrderID,SupplierID,SiteID,EmployeeID,StatusID,CountryID,CourierID,DespatchID,GRNTypeID,UpdatedEmployeeID,GRNCountForPO,OrderStatusID,StatusID1", "bComplete,bPaid,bReserved,bVATNotApplicable", "Reference,Note,CourierName,CourierTrackingNos,DeliveryRef,InvoiceNumber,SupplierInvoiceNote,SupplierInvoiceRef,SupplierInvoiceDate,Courier,EmployeeName,InternalNote,OrderStatus,OrderedProduct,PONote,POReference,ReceivedProduct,ReserveComments,ReservedEmployee,SiteName,SupplierName")
        For Each sColumn As String In {"DateDespatched", "DateExpected", "DateReceived", "POLastUpdatedDate"}
            tblGRN.Columns.Add(sColumn, GetType(Date))
        Next
        For Each sColumn As String In {"DeliveryCharge", "DeliveryVatAmount", "PaidAmount", "TotalDeliveryChargeWithVat", "TotalRecievedValueWithTax", "TotalRecievedValueWithoutTax", "TotalRejectedValueWithTax", "TotalRejectedValueWithoutTax", "TotalTaxAmount", "TotalValue", "VatOverrideAmount", "ReceivedValue"}
            tblGRN.Columns.Add(sColumn, GetType(Decimal))
        Next
        ' The names and notes the server's view of a GRN fills in.
        For Each oColumn As DataColumn In tblGRN.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType Is GetType(String) OrElse c.DataType Is GetType(Date))
            ' Strings default to empty and dates to today, so a GRN saved without them still reads
            ' back with values in those columns.
            oColumn.DefaultValue = If(oColumn.DataType Is GetType(Date), CObj(Date.Today), "")
        Next
        For Each sColumn As String In {"GRNCountForPO", "OrderStatusID", "StatusID1"}
            ' The count and status columns default to 0 for the same reason.
            tblGRN.Columns(sColumn).DefaultValue = 0
        Next
        tblGRN.Columns("GRNID").AutoIncrement = True
        tblGRN.Columns("GRNID").AutoIncrementSeed = -1
        tblGRN.Columns("GRNID").AutoIncrementStep = -1
        ' Order 41: 2 chargers at 2.50 outstanding.
        Dim tblOrder As DataTable = Table(dsServer, "PurchaseOrder", "PurchaseOrderID,SupplierID,SiteID,ReceivingSiteID,EmployeeID,OrderStatusTypeID", "bReservedForGRN,bVATNotApplicable,bComplete", "Reference,Note,InternalNote,OrderStatus,ReserveComments,ReservedEmployee")
        For Each sColumn As String In {"ExpectedDeliveryDate", "InsertedTime", "UpdatedTime"}
            tblOrder.Columns.Add(sColumn, GetType(Date))
        Next
        tblOrder.Rows.Add(41, 4, 1, 1, 1, 5, False, False, True, "PO-41", "", "", "Finalised", "", "", Date.Today, Date.Today, Date.Today)
        Dim tblOrderDetail As DataTable = Table(dsServer, "PurchaseOrderDetail", "PurchaseOrderDetailID,PurchaseOrderID,ProductID,QuantityOrdered")
        tblOrderDetail.Columns.Add("ProductPrice", GetType(Decimal))
        tblOrderDetail.Rows.Add(51, 41, 7, 2, 2.5D)
        For Each tbl As DataTable In {tblOrder, tblOrderDetail}
            ' Both order tables are returned by both order calls.
            tbl.ExtendedProperties("Methods") = "PurchaseOrderSelect,PurchaseOrderGRNList"
        Next
        Dim tblProducts As DataTable = Table(dsServer, "tblProductList", "ProductID,PurchaseOrderDetailID,SupplierID,ProductTypeID,TaxGroupID,QTYOrdered,OrderQuantity,OrderedQTY,QTYReceived,QTYOutstanding,QtyRejected,QtyDisregarded,InvoicedQty,ReceivedQTYFromThisGRN,RemovedQtyFromThisGRN", "bTrackable,bNotInPO", "ProductName,ProductCode,SupplierProductCode,ProductCategory,SupplierInvoiceReference")
        For Each sColumn As String In {"ProductPrice", "PriceReceived", "Total", "TotalReceived", "TotalRejected", "TotalDisregarded", "TaxRate"}
            tblProducts.Columns.Add(sColumn, GetType(Decimal))
        Next
        ' The receivable line: 2 ordered, none received, 2 outstanding, at 2.50 with a tax rate of
        ' 20.
        tblProducts.Rows.Add(7, 51, 4, 1, 1, 2, 2, 2, 0, 2, 0, 0, 0, 0, 0, False, False, "Charger", "CHG1", "SUP-C1", "Accessories", "", 2.5D, 2.5D, 0D, 0D, 0D, 0D, 20D)
        Dim tblDetail As DataTable = Table(dsServer, "tblGRNDetail", "GRNDetailID,GRNID,PurchaseOrderDetailID,ProductID,QTYReceived,StoreLocationID,StoreContainerID,UpdatedEmployeeID,SupplierID,ReceivedQtyFromThisGRN,RemovedQtyFromThisGRN,QTYRejected,QtyDisregarded,InvoicedQty,OrderedQTY,ProductTypeID,TaxGroupID", "bNotInPO,bTrackable", "Note,SupplierInvoiceReference")
        For Each sColumn As String In {"ProductPrice", "TaxRate", "Total"}
            tblDetail.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblDetail.Columns("GRNDetailID").AutoIncrement = True
        tblDetail.Columns("GRNDetailID").AutoIncrementSeed = -1
        tblDetail.Columns("GRNDetailID").AutoIncrementStep = -1
        ' The site's stock and its history come with the receivable products.
        Dim tblInventory As DataTable = Table(dsServer, "tblInventory", "InventoryID,SiteID,ProductID,LocationID,QtyInStock,QtyInTransit,QtyOnOrder,QtyReserved,QtyAtRepairCenter,QtyOnLoan,QtyReturnPool,CreatedEmployeeID,UpdatedEmployeeID", "isAvailableForSale")
        tblInventory.Columns.Add("Date", GetType(Date))
        For Each sColumn As String In {"AtRepairCenterValue", "InStockValue", "InTransitValue", "OnLoanValue", "OnOrderValue", "ReturnPoolValue"}
            tblInventory.Columns.Add(sColumn, GetType(Decimal))
        Next
        ' No key and a nullable ID, so inventory rows a save adds need no InventoryID.
        tblInventory.PrimaryKey = {}
        tblInventory.Columns(0).AllowDBNull = True
        Dim tblAudit As DataTable = Table(dsServer, "tblInventoryAudit", "InventoryAuditID,ProductID,SiteID,LocationID,DestinationLocationID,EmployeeID,CreatedEmployeeID,NewStatusID,OldStatusID,ObjectTypeID,ObjectID,OriginalLocationID,OriginalSiteID,Quantity,QtyInStock,QtyInTransit,QtyOnOrder,QtyReserved,QtyReturnPool")
        tblAudit.Columns.Add("Date", GetType(Date))
        tblAudit.Columns.Add("EventDate", GetType(Date))
        tblAudit.Columns.Add("Value", GetType(Decimal))
        tblAudit.Columns(0).AutoIncrement = True
        tblAudit.Columns(0).AutoIncrementSeed = -1
        tblAudit.Columns(0).AutoIncrementStep = -1
        Dim tblItems As DataTable = Table(dsServer, "tblTrackableItem", "TrackableItemID,ProductID,SupplierID")
        For Each sColumn As String In {"ReceivedDate", "DespatchedDate"}
            tblItems.Columns.Add(sColumn, GetType(Date))
        Next
        tblItems.Columns.Add("ActualCost", GetType(Decimal))
        ' Marked for GRNReceivableProductList so that call returns them with the receivable
        ' products.
        For Each tbl As DataTable In {tblDetail, tblInventory, tblAudit, tblItems}
            tbl.ExtendedProperties("Methods") = "GRNReceivableProductList"
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The supervisor's sign-in asked for an over-receipt: cancelled.
        Dim oRights As Timer = WhenOpen("frmUserRightsValidate", Sub(f) f.DialogResult = DialogResult.Cancel)
        Dim dsOldSettings As DataSet = cSession.SystemSettings
        Try
            SignedIn(iPort)
            ' The module's own site is set too, since frmGRN reads it there; it goes back to 0 in
            ' Finally.
            callarel.mCommon.LogedInSiteID = 1
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.dsCache = New DataSet
            cSession.EmployeeFunction = New DataSet
            ' An empty rights table, so the user holds no override and over-receiving asks for a
            ' supervisor.
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
            ' As the main window's Receive button opens it (frmMain.18), with the order picked among the outstanding deliveries.
            Using frm As New callarel.frmGRN(False)
                frm.Show()
                Application.DoEvents()
                ' Order 41 is passed as the picked delivery, and OpenOutstanding loads its line
                ' into the grid.
                frm.OutstandinExternal = 41
                frm.OpenOutstanding()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal(1, dgv.Rows.Count)
                dgv.CurrentCell = dgv.Rows(0).Cells("ProductCode")
                ' Two clicks receive the 2 outstanding; the second one shows the fully received
                ' message.
                Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                Assert.Equal(2, CInt(dgv.Rows(0).Cells("QTYReceived").Value))
                ' A third charger is more than the order holds.
                Member(Of Button)(frm, "btnIncreaseQty").PerformClick()
                Application.DoEvents()
                ' The third click needs an override; with the rights dialog cancelled the quantity
                ' stays 2 and the no-rights message is shown.
                Assert.Equal(2, CInt(dgv.Rows(0).Cells("QTYReceived").Value))
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
            End Using
            ' The three messages in order: fully received, no right to over-receive, then the
            ' save's success.
            Assert.Equal({"Charger fully received.", "User doesn’t have rights to over receive this item.", "GRN successfully updated."}, lstMessages)
            Assert.Contains("GRNSaveByte", oLog.ToString())
            ' What the saved GRN sent: the order's GRN and its line of 2 into the default location.
            Assert.Single(Common.oWS.GRNList(-1, "D1").Tables("tblGRN").Select("PurchaseOrderID = 41"))
            ' Read back: one GRN for order 41, and its line for product 7 holds 2 received into
            ' location 3, the site's default.
            Dim drLine() As DataRow = Common.oWS.GRNReceivableProductList(-1, True, 41, 4, "D1").Tables("tblGRNDetail").Select("ProductID = 7")
            Assert.Single(drLine)
            Assert.Equal(2, CInt(drLine(0)("QTYReceived")))
            Assert.Equal(3, CInt(drLine(0)("StoreLocationID")))
        Finally
            oRights.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = dsOldSettings
            cSession.dsCache = Nothing
            cSession.EmployeeFunction = Nothing
            callarel.mCommon.LogedInSiteID = 0
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub TransferAndReturns_OpenAsTheMainWindowOpensThemWithTheStandInsOwnData()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Unhandled UI exceptions are added to lstMessages, so Assert.Empty below also fails on
        ' any error raised while the forms load.
        Dim oFailed As Threading.ThreadExceptionEventHandler = Sub(sender, e) lstMessages.Add(e.Exception.Message)
        AddHandler Application.ThreadException, oFailed
        Try
            SignedIn(iPort)
            ' As frmLogin keeps the settings it signed in with.
            cSession.SystemSettings = New DataSet
            ' A copy, since the table already belongs to dsServer.
            cSession.SystemSettings.Tables.Add(dsServer.Tables("tblSystemSetting").Copy())
            ' As the main window's Stock Transfer, HO Return and HO Return Receive buttons open them (frmMain.16).
            Using frm As New callarel.frmStockTransfer()
                frm.Show()
                Application.DoEvents()
                Assert.Equal(1, CInt(Member(Of ComboBox)(frm, "cmbSendingSite").SelectedValue))
            End Using
            Using frm As New callarel.frmHeadOfficeReturn()
                frm.Show()
                Application.DoEvents()
                ' The stand-in's head office, active and of a type that receives returns.
                Assert.NotEqual(0, Member(Of ComboBox)(frm, "cmbReceivingSite").Items.Count)
            End Using
            Using frm As New callarel.frmStockReturnGRN()
                frm.Show()
                Application.DoEvents()
                ' Its default location for returns.
                Assert.NotEqual(0, Member(Of ComboBox)(frm, "cmbLocation").Items.Count)
            End Using
            Assert.Empty(lstMessages)
            ' The return receive form asked for a new return, with GRN ID -1.
            Assert.Contains("StockReturnGRNSelect GRNID=-1", oLog.ToString())
        Finally
            ' The handler is removed so failures in later tests do not land in this list.
            RemoveHandler Application.ThreadException, oFailed
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = Nothing
            SignedOut()
        End Try
    End Sub

End Class
