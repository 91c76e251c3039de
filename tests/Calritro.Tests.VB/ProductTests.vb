' Drives the product, price, department, price protection, stock level, download schedule, product
' map and import screens end to end. Each test writes a DataSet to a temporary XML file and serves
' it through an in-process CalritroServices.Server on a loopback port. It then points the shared
' web service client at that server and works the screens by setting controls and clicking
' buttons. The server's console log is captured into a StringWriter, so tests can assert which web
' methods were called and with what, and a Windows Forms timer answers and records message boxes.
' cSession, Common.oWS and Console.Out are shared process state, so a test must start the server
' before SignedIn and undo all of it in its Finally block. Option Compare Text makes this file's =
' string comparisons, such as the table-name test in ProductServer, ignore case.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Drawing
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's product and price setup screens against the server stand-in, signed in as frmLogin leaves the session.
''' </summary>
Public Class ProductTests

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' The dealer code set here is the same "D1" that the read-back web calls in the tests
        ' pass, so changing it means changing those calls too.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' The signed-in employee ID is kept in two places, cSession and callarel.mCommon, and both
        ' are set to 1. The stock level test later expects UpdatedEmployeeID 1 on the row it
        ' saves.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        ' The port is the one StartServer chose, so SignedIn must run after StartServer. The
        ' failure tests rebuild this same URL with an unused port to cut the screen off from the
        ' server.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' A new client is made per sign-in, rather than only changing Url, so one test's client
        ' settings cannot carry into the next. The tests' read-back assertions call through this
        ' same client.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        ' Only the employee ID, server path and client are reset. The other fields SignedIn sets
        ' stay until the next SignedIn overwrites them, and the tests clear the caches they built
        ' themselves.
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        ' With oWS cleared, a later test that skips SignedIn fails at its first web call instead
        ' of reaching a server that has already been stopped.
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' GetTempFileName creates an empty file and returns its path. WriteXml then writes over
        ' it, and the caller deletes it in its Finally block through the ByRef sDataFile.
        sDataFile = Path.GetTempFileName()
        ' WriteSchema puts the column types, keys, expressions and extended properties into the
        ' file along with the rows. That includes the Methods tags and the computed
        ' SellingPriceIncludingVat column built by the tests.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' CodeBase is a file URI, so it goes through Uri.LocalPath before the folder is taken. The
        ' server is given the folder that holds its own assembly.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' A port chosen beforehand (FreePort) is kept, so the data can name the server's own address.
        If iPort = 0 Then iPort = FreePort()
        ' From here on, console output, the server's call log included, goes to oLog. Synchronized
        ' wraps the writer so writes from other threads do not interleave with the test's reads,
        ' and it stays redirected until a Finally block puts Console.Out back.
        Console.SetOut(TextWriter.Synchronized(oLog))
        ' The server is started only after the redirect, so anything it writes from the start
        ' lands in oLog.
        oServer.Start(iPort)
        Return oServer
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 asks the operating system for any free loopback port. The listener is stopped
        ' straight after reading the port, so nothing listens there when it is returned; the
        ' failure tests rely on exactly that when they aim oWS at a fresh FreePort().
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        ' Assigning to the function name sets the return value. The listener is still stopped on
        ' the next line before the function returns.
        FreePort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
    End Function

    ''' <summary>Answers each message box the screen shows with OK and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while a modal message
        ' box runs its own message loop inside a button's click handler. It polls for open boxes
        ' every 100 ms.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Boxes are found by their form type's name. The matches are
                                    ' copied with ToList first, because answering a box closes it
                                    ' and changes Application.OpenForms while the loop is walking
                                    ' it.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The message text is read from the box's private
                                        ' msgbox_text field by reflection. Where that field does
                                        ' not exist, the form's Text is recorded instead.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' The button whose DialogResult matches the wanted answer
                                        ' is clicked, as a user would click it. A box with no such
                                        ' button is given the result directly and closed; an OK
                                        ' answer to a Yes/No box is one such case.
                                        Dim btnAnswer As Button = oBox.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = eAnswer)
                                        If btnAnswer IsNot Nothing Then
                                            btnAnswer.PerformClick()
                                        Else
                                            oBox.DialogResult = eAnswer
                                            oBox.Close()
                                        End If
                                    Next
                                End Sub
        ' The caller owns the returned timer and must Dispose it, which the Finally blocks do. A
        ' timer left running would go on answering boxes raised in later tests.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>A table of rows without a key of their own (lists, history rows).</summary>
    Private Shared Function Unkeyed(ByVal tbl As DataTable) As DataTable
        ' Dropping the key lets rows share a first-column value. For example, the schedule detail
        ' table holds two rows for schedule 4. AllowDBNull lets rows leave that column empty.
        tbl.PrimaryKey = Nothing
        tbl.Columns(0).AllowDBNull = True
        Return tbl
    End Function

    ''' <summary>The tables frmProductSetup loads: its lookups and an empty product with its price, cost and supplier tables.</summary>
    Private Shared Function ProductServer() As DataSet
        ' Only lookups and empty tables are built here. Unless a test adds a product row, a save
        ' is the first product the server holds, which is why the read-backs take Rows(0).
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblManufacturer", "ManufacturerID", , "Name").Rows.Add(1, "Nokia")
        ' Account code "4000" is the value the first product test selects in cmbAccountCode, by
        ' value rather than by position.
        Dim tblAccount As DataTable = Unkeyed(Table(dsServer, "tblAccountCode", "AccountTypeID", , "AccountCode,Name"))
        tblAccount.Rows.Add(7, "4000", "Handset sales")
        ' Category 5 in department 2 is the category the first product test selects in
        ' cmbProductCategory.
        Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name").Rows.Add(5, 2, "Smartphones")
        Table(dsServer, "tblReplenishingFormula", "ReplenishingFormulaID", , "Name").Rows.Add(3, "Weekly")
        ' These two tables are created with no rows, so the data file still has them even though
        ' there is nothing to list.
        Table(dsServer, "tblTariffProfitability", "TariffProfitabilityID", , "Name")
        Table(dsServer, "tblBonusBand", "BonusBandID", , "Name")
        Unkeyed(Table(dsServer, "tblBinBulk", "ContainerID,SiteID,ContainerTypeID", , "Name"))
        ' The three lists passed to Table name tblProduct's ID, flag and text columns. The
        ' picture, date and money columns are added after it, each with its own type.
        Dim tblProduct As DataTable = Table(dsServer, "tblProduct", "ProductID,ProductClassID,ProductCategoryID,ManufactureID,ReplenishingFormulaID,MinimumQuantity,MaximumQuantity,ReorderQuantity,UpdatedEmployeeID,CreatedEmployeeID,CalritroProductID,SalestarProductID,TariffProfitabilityID,BonusBandID,PeriodValidInMonths,HandsetOption",
                                            "bUpdateAllSiteStockLevel,bIsActive,bTrackable,bIntangible,AutoRefreshProductDetail,AutoRefreshFinancialDetail,bExcludeFromForecast,bExcludeFromKeyIndicator,IsSharerTariff,bOwnProduct",
                                            "Name,ProductCode,Description,Make,Model,AccountCode,CostAccountCode,AssessmentCode,AssessmentRating")
        ' Byte() columns hold the pictures as raw bytes. WriteXml writes them into the data file
        ' as base64 text.
        tblProduct.Columns.Add("BasicPicture", GetType(Byte()))
        tblProduct.Columns.Add("WebPicture", GetType(Byte()))
        tblProduct.Columns.Add("ModifiedDate", GetType(Date))
        tblProduct.Columns.Add("CreatedDate", GetType(Date))
        tblProduct.Columns.Add("MonthlyCharge", GetType(Decimal))
        ' One loop builds the six per-product tables alike. Anonymous types pair each name with
        ' its ID columns, and every table gets the same extra money and date columns whether its
        ' rows use them or not.
        For Each oPart In {New With {.Name = "tblProductPriceCountry", .Columns = "ProductID,PriceTypeID,CountryID,CreatedEmployeeID"}, New With {.Name = "tblProductCountryAverageCost", .Columns = "ProductID,CountryID,CreatedEmployeeID"},
                           New With {.Name = "tblProductCashBack", .Columns = "ProductID,CountryID,PriceTypeID,UpdatedEmployeeID"}, New With {.Name = "tblProductBarcode", .Columns = "ProductBarcodeID,ProductID"},
                           New With {.Name = "tblProductSupplierCost", .Columns = "ProductSupplierCostID,ProductID,SupplierID"}, New With {.Name = "tblProductSiteContainerList", .Columns = "ProductID,SiteID"}}
            ' Under Option Compare Text this name test ignores case. Only the barcode table gets
            ' the text column Barcode, which the barcode test later reads back sorted.
            Dim tbl As DataTable = Unkeyed(Table(dsServer, oPart.Name, oPart.Columns, , If(oPart.Name = "tblProductBarcode", "Barcode", "")))
            ' All six tables carry ProductListForAddOn as their Methods value. That is the call
            ' the tests use later to read the saved price and barcode rows back.
            tbl.ExtendedProperties("Methods") = "ProductListForAddOn"
            For Each sColumn As String In {"SellingPrice", "AverageCost", "Price"}
                tbl.Columns.Add(sColumn, GetType(Decimal))
            Next
            tbl.Columns.Add("EffectiveDate", GetType(Date))
        Next
        ' The supplier table is built outside the loop because it has its own flag and text
        ' columns, plus a price and two dates.
        Dim tblSupplier As DataTable = Table(dsServer, "tblProductSupplier", "ProductSupplierID,ProductID,SupplierID,CountryID,CreatedEmployeeID", "bDefaultSupplier,bActive", "SupplierName,SupplierProductCode")
        tblSupplier.Columns.Add("SupplierPrice", GetType(Decimal))
        tblSupplier.Columns.Add("EffectiveDate", GetType(Date))
        tblSupplier.Columns.Add("CreatedDate", GetType(Date))
        Return dsServer
    End Function

    ''' <summary>The product classes sign-in caches: the class's product type is its tenth column.</summary>
    Private Shared Sub CacheProductClasses()
        ' Both caches are replaced with new DataSets, so nothing from an earlier test's cache
        ' survives. The tests that call this set them back to Nothing in Finally.
        cSession.dsCache = New DataSet
        cSession.SystemSettings = New DataSet
        ' tblSystemSetting is created without rows, so any setting looked up in it finds nothing.
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        ' The C columns only pad the row so that ProductTypeID lands in the tenth position. The
        ' single class, ID 1, has product type 1 and bIntangible False; the product rows in these
        ' tests use ProductClassID 1.
        Table(cSession.dsCache, "tblProductClass", "ProductClassID,C1,C2,C3,C4,C5,C6,C7,C8,ProductTypeID,C10,C11,C12,C13,C14,C15,C16,C17,C18", "bIntangible", "ProductClassName").Rows.Add(1, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, False, "Handset")
    End Sub

    <Fact>
    Public Sub ProductSetup_NewCopyIsSavedWithItsCodesCategoryAndPricesAndADuplicateCodeRefused()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' iPort is still 0 here, so StartServer picks a free port. It comes back ByRef together
        ' with the data file path.
        Dim oServer As CalritroServices.Server = StartServer(ProductServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The timer starts before any form is shown, so a box raised while a screen loads is
        ' answered too. The Assert.Empty after Show checks that no box appeared.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            CacheProductClasses()
            ' LogedInCountryID is not part of SignedIn and SignedOut does not reset it, so each
            ' test that needs a country sets it itself.
            cSession.LogedInCountryID = 1
            ' The search screen is created only to serve as CalritroOwner. It is never shown, and
            ' Using disposes it after both copies.
            Using oSearch As New callarel.frmProductSearchNew()
                ' As frmProductSearchNew's New Copy button opens it.
                Dim frm As New callarel.frmProductSetup
                frm.CalritroOwner = oSearch
                ' The server data holds no product 7, so the copy has nothing to take over. Every
                ' field the save needs is filled in by the test below.
                frm.ProductID = 7
                frm.SetMode = callarel.frmProductSetup.Mode.NewCopy
                frm.Show()
                ' DoEvents lets the form's load work and any queued timer ticks run before the
                ' assertion that no message appeared.
                Application.DoEvents()
                Assert.Empty(lstMessages)

                ' A blank code is refused before anything is sent.
                Member(Of TextBox)(frm, "txtProductName").Text = "Nokia 3310 Blue"
                ' Only the name is filled in, so the product code check is what stops this save.
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Please enter product code.", lstMessages)
                ' oLog holds every call the server has logged so far. DoesNotContain therefore
                ' shows the refusal happened before any save request.
                Assert.DoesNotContain("ProductSaveFromAddOn", oLog.ToString())

                ' The message list is cleared so the Contains check below sees only what this save
                ' produced.
                lstMessages.Clear()
                Member(Of TextBox)(frm, "txtProductCode").Text = "N3310B"
                Member(Of ComboBox)(frm, "cmbProductCategory").SelectedValue = 5
                Member(Of ComboBox)(frm, "cmbAccountCode").SelectedValue = "4000"
                ' The price box is ticked before the two amounts are entered. The save below is
                ' expected to carry three price rows.
                Member(Of CheckBox)(frm, "chkProductPrice").Checked = True
                Member(Of CurrencyTextBox)(frm, "txtConsumerPrice").Amount = 49.99D
                Member(Of CurrencyTextBox)(frm, "txtDealerPrice").Amount = 40D
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully saved.", lstMessages)
                ' The logged DataSet summary gives each table with its row count: one product row
                ' and three price rows, although only two amounts were entered.
                Assert.Contains("ProductSaveFromAddOn dsChanges=DataSet[tblProduct(1),tblProductPriceCountry(3)]", oLog.ToString())
                ' Read back through the same client with -1 as its first argument. Rows(0) is the
                ' saved product because the server started with none.
                Dim drSaved As DataRow = Common.oWS.ProductListForAddOn(-1, Now, 1, 1, "D1").Tables("tblProduct").Rows(0)
                Assert.Equal("N3310B", CStr(drSaved("ProductCode")))
                Assert.Equal(5, CInt(drSaved("ProductCategoryID")))
                Assert.Equal("4000", CStr(drSaved("AccountCode")))
                ' Sorting by PriceTypeID fixes the order. The expected array reads 49.99 for the
                ' consumer price, 40 for the dealer price and 0 for the third price type, which
                ' was left blank.
                Dim drPrices() As DataRow = Common.oWS.ProductListForAddOn(-1, Now, 1, 1, "D1").Tables("tblProductPriceCountry").Select("", "PriceTypeID")
                Assert.Equal({49.99D, 40D, 0D}, drPrices.Select(Function(r) CDec(r("SellingPrice"))).ToArray())
                frm.Close()
                frm.Dispose()

                ' A second copy given the same code is refused by the server's check.
                lstMessages.Clear()
                ' A fresh form, so the second copy starts again from the empty product rather than
                ' from the state the first save left.
                frm = New callarel.frmProductSetup
                frm.CalritroOwner = oSearch
                frm.ProductID = 7
                frm.SetMode = callarel.frmProductSetup.Mode.NewCopy
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtProductName").Text = "Nokia 3310 Red"
                ' The same code as the copy saved above, with a different name, so only the code
                ' clashes.
                Member(Of TextBox)(frm, "txtProductCode").Text = "N3310B"
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Product code should be unique.", lstMessages)
                ' Counting matches over the whole log shows there is still exactly one
                ' ProductSaveFromAddOn, the first copy's. The duplicate therefore never reached a
                ' save.
                Assert.Single(System.Text.RegularExpressions.Regex.Matches(oLog.ToString(), "ProductSaveFromAddOn"))
                frm.Close()
                frm.Dispose()
            End Using
        Finally
            ' Teardown runs even when an assertion fails. The timer goes first so it cannot answer
            ' boxes during cleanup, then the server, then Console.Out is put back on standard
            ' output with AutoFlush so later output is not held in a buffer.
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            ' The temporary data file whose path StartServer handed back is removed.
            File.Delete(sDataFile)
            ' The caches CacheProductClasses built are dropped so the next test starts without
            ' them.
            cSession.dsCache = Nothing
            cSession.SystemSettings = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductSetup_AMinimumQuantityThatIsNoNumberStopsTheSave()
        ' Starts from ProductServer's tables and adds one existing product, so Display mode has a
        ' row to load.
        Dim dsServer As DataSet = ProductServer()
        ' A stocked product with its minimum quantity 2.
        Dim drProduct As DataRow = dsServer.Tables("tblProduct").NewRow()
        drProduct("ProductID") = 7
        drProduct("Name") = "Nokia 3310"
        drProduct("ProductCode") = "N3310"
        drProduct("ProductClassID") = 1
        drProduct("ProductCategoryID") = 5
        drProduct("ManufactureID") = 1
        drProduct("ReplenishingFormulaID") = 3
        drProduct("bTrackable") = False
        ' The stored minimum quantity is a valid 2; the test replaces it with text on the screen.
        drProduct("MinimumQuantity") = 2
        dsServer.Tables("tblProduct").Rows.Add(drProduct)
        ' Its code and name checks find no other product.
        Table(dsServer, "tblProduct1", "ProductID").ExtendedProperties("Methods") = "ProductCodeValidation,ProductNameValidation"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            CacheProductClasses()
            cSession.LogedInCountryID = 1
            ' The owner and the form share one Using, so both are disposed even if an assertion
            ' fails.
            Using oSearch As New callarel.frmProductSearchNew(), frm As New callarel.frmProductSetup
                ' As frmProductSearchNew opens the product chosen.
                frm.CalritroOwner = oSearch
                frm.ProductID = 7
                ' Display mode opens the existing product for editing, unlike the NewCopy mode
                ' used in the other setup tests.
                frm.SetMode = callarel.frmProductSetup.Mode.Display
                frm.Show()
                Application.DoEvents()
                ' A word, not a number, in the quantity box is the only change made before saving.
                Member(Of TextBox)(frm, "txtMinimumQuantity").Text = "ten"
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Neither a success message nor a save call appears. Any other message the screen
                ' shows is recorded but not checked.
                Assert.DoesNotContain("Successfully saved.", lstMessages)
                Assert.DoesNotContain("ProductSaveFromAddOn", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.dsCache = Nothing
            cSession.SystemSettings = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductPrice_ANewSellingPriceFromADateIsSaved()
        ' This screen gets its own tables instead of ProductServer's, shaped for the price list it
        ' searches.
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblDepartment", "DepartmentID", , "Name").Rows.Add(2, "Mobile")
        ' Only the department's categories: the screen drops the others from the list it is given.
        Unkeyed(Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name")).Rows.Add(5, 2, "Smartphones")
        Unkeyed(Table(dsServer, "tblSupplierSearch", "SupplierID", , "Name")).Rows.Add(9, "Carphone Distribution")
        ' Price screen rows have their own columns, separate from the setup screen's tblProduct.
        Dim tblProduct As DataTable = Table(dsServer, "tblProduct", "ProductID,ProductSupplierID,ProductCategoryID", "Active,IsSupplied", "ProductCode,Name")
        For Each sColumn As String In {"SellingPrice", "DealerPrice", "DealerPriceSpecial", "AverageCost", "CashBack", "KitFund", "VatRate", "CommisionForGP"}
            tblProduct.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblProduct.Columns.Add("EffectiveDate", GetType(Date))
        ' Seven columns come from Table ahead of the added ones, so 49.99 lands in SellingPrice
        ' and 20 in VatRate. 49.99 is the price the test later replaces with 44.5.
        tblProduct.Rows.Add(7, 0, 5, True, True, "N3310", "Nokia 3310", 49.99D, 40D, 38D, 30D, 0D, 0D, 20D, 0D, Date.Today)
        ' The saved price rows go to this table. Its price column is spelled sellingPrice, and the
        ' read-back below uses that spelling.
        Dim tblPrice As DataTable = Unkeyed(Table(dsServer, "tblProductPriceCountry", "ProductID,CountryID,PriceTypeID,UpdatedEmployeeID"))
        tblPrice.Columns.Add("sellingPrice", GetType(Decimal))
        tblPrice.Columns.Add("EffectiveDate", GetType(Date))
        ' The server's answer to the product rows' update (ProductActiveUpdate): done.
        Table(dsServer, "tblAnswer", "AnswerID", "ProductActiveUpdate").Rows.Add(1, True)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' An empty settings table, so no system setting is found while the screen loads.
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.LogedInCountryID = 1
            ' As the main window's Product Price button opens it (frmMain.19).
            Using oMain As New Form, frm As New callarel.frmProductPrice()
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Prices from tomorrow, for the department's products.
                Member(Of ComboBox)(frm, "cmbViewPrice").SelectedIndex = 2
                ' The date is set after the view choice. The saved row's EffectiveDate is asserted
                ' below to be this same day, tomorrow.
                Member(Of DateTimePicker)(frm, "dtpDate").Value = Date.Today.AddDays(1)
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                Assert.Equal("Nokia 3310", CStr(dgv.Rows(0).Cells("Name").Value))
                ' The search goes through ProductPriceWithCommissionList, and the grid shows the
                ' department's one product.
                Assert.Contains("ProductPriceWithCommissionList", oLog.ToString())

                ' Setting the cell's Value writes 44.5 over 49.99 in the row bound to the grid, as
                ' a committed edit would.
                dgv.Rows(0).Cells("SellingPrice").Value = 44.5D
                ' btnSelect is the button that saves on this screen. The assertion after it
                ' expects exactly one message, the success text, with no question asked first.
                Member(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully saved."}, lstMessages)
                ' Only the edited price is sent: one tblProductPriceCountry row.
                Assert.Contains("ProductPriceCountrySave dsChanges=DataSet[tblProductPriceCountry(1)]", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.ProductPriceCountryList(7, 1, "D1").Tables("tblProductPriceCountry").Rows(0)
                Assert.Equal(44.5D, CDec(drSaved("sellingPrice")))
                ' The edited SellingPrice cell is saved under price type 1, dated from the search
                ' date.
                Assert.Equal(1, CInt(drSaved("PriceTypeID")))
                Assert.Equal(Date.Today.AddDays(1), CDate(drSaved("EffectiveDate")))
                frm.Close()
            End Using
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
    Public Sub ProductDepartment_ANewDepartmentIsSavedAndItsButtonPreviewed()
        Dim dsServer As New DataSet("Server")
        ' Department rows hold a colour, a sequence, two flags, text columns and an icon.
        Dim tbl As DataTable = Table(dsServer, "tblDepartment", "DepartmentID,ColourTheme,Sequence", "bIsActive,IsAddToSaleScreen", "Name,Description,AccountCode,TextToDisplay")
        tbl.Columns.Add("Icon", GetType(Byte()))
        ' The counter runs -1, -2 and so on, so a row added without a DepartmentID gets a negative
        ' key that cannot clash with the 2 already in the data.
        tbl.Columns("DepartmentID").AutoIncrement = True
        tbl.Columns("DepartmentID").AutoIncrementSeed = -1
        tbl.Columns("DepartmentID").AutoIncrementStep = -1
        ' Its sale screen button's icon, 16 pixels square; a new department has none.
        Dim msIcon As New MemoryStream
        ' Using disposes the bitmap; the PNG bytes stay in msIcon.
        Using bmp As New Bitmap(16, 16)
            bmp.Save(msIcon, Imaging.ImageFormat.Png)
        End Using
        ' ColourTheme holds Color.Red as its ARGB integer. That is the same integer the preview
        ' button's BackColor is compared against below.
        tbl.Rows.Add(2, Color.Red.ToArgb(), 1, True, True, "Mobile", "Handsets", "4000", "Phones", msIcon.ToArray())
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' sPreview stays Nothing until the preview callback fills it. If the preview never opens,
        ' the assertion below fails instead of hanging.
        Dim sPreview As String = Nothing
        ' The preview of the sale screen's department button: its text and colour, then closed.
        Dim oPreview As Timer = WhenOpen("frmProductDepartmentColourTheme", Sub(f)
                                                                               Dim btn As Button = Member(Of Button)(f, "btnSample")
                                                                               sPreview = btn.Text & " " & btn.BackColor.ToArgb()
                                                                               f.Close()
                                                                           End Sub)
        Try
            SignedIn(iPort)
            ' As the main window's Department button opens it (frmMain.19).
            Using oMain As New Form, frm As New callarel.frmProductDepartment()
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                Assert.Equal("Mobile", CStr(dgv.Rows(0).Cells("Name").Value))

                ' OnCellClick is protected, so it is called by reflection to raise CellClick on
                ' the Sample cell of row 0. sPreview is checked right after Invoke returns, so the
                ' preview must have been opened and closed through oPreview before then.
                dgv.GetType().GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("Sample").Index, 0)})
                ' The button shows the department's TextToDisplay text, and its back colour
                ' round-trips as the stored integer.
                Assert.Equal("Phones " & Color.Red.ToArgb(), sPreview)

                ' As a row typed into the grid: a new row of the list's table.
                Dim drNew As DataRow = CType(dgv.DataSource, DataView).Table.NewRow()
                drNew("Name") = "Accessories"
                drNew("bIsActive") = True
                drNew.Table.Rows.Add(drNew)
                ' DoEvents lets the grid take in the added row before saving.
                Application.DoEvents()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' This screen's success text reads "Saved successfully.", unlike the "Successfully
                ' saved." the product screens show.
                Assert.Contains("Saved successfully.", lstMessages)
                ' The row count after the table name is left open; the check is only that
                ' tblDepartment was sent to DepartmentSave.
                Assert.Contains("DepartmentSave oDepartment=DataSet[tblDepartment(", oLog.ToString())
                ' Single proves the stored data has exactly one active department with that name,
                ' so the save did not store it twice.
                Assert.Single(Common.oWS.DepartmentList("D1").Tables("tblDepartment").Select("Name = 'Accessories' AND bIsActive = True"))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oPreview.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>The price protection screens' lookups (PriceProtectionLookupList): a supplier and its handset.</summary>
    Private Shared Function PriceProtectionServer() As DataSet
        Dim dsServer As New DataSet("Server")
        ' The three lookups are built inline so one loop can tag them all with
        ' PriceProtectionLookupList. tblSupplierHandset is unkeyed so one supplier can list
        ' several handsets, as the second protection test adds.
        For Each tbl As DataTable In {Table(dsServer, "tblSupplier", "SupplierID", , "Name"), Unkeyed(Table(dsServer, "tblSupplierHandset", "SupplierID,ProductID", "bIsActive", "Name")), Table(dsServer, "tblSupplierAll", "ProductID", "bIsActive", "Name")}
            tbl.ExtendedProperties("Methods") = "PriceProtectionLookupList"
        Next
        ' Supplier 3 has product 7 as its handset. These are the IDs the read-back below passes
        ' and the report test expects in its log.
        dsServer.Tables("tblSupplier").Rows.Add(3, "Samsung UK")
        dsServer.Tables("tblSupplierHandset").Rows.Add(3, 7, True, "Galaxy S24")
        dsServer.Tables("tblSupplierAll").Rows.Add(7, True, "Galaxy S24")
        Return dsServer
    End Function

    <Fact>
    Public Sub PriceProtectSetup_AProtectionAddedForAHandsetIsSaved()
        Dim dsServer As DataSet = PriceProtectionServer()
        ' The setup rows are unkeyed, with a decimal Protection column and four dates added below.
        Dim tblSetup As DataTable = Unkeyed(Table(dsServer, "tblPriceProtectionSetup", "ProductPriceProtectionID,CountryID,SupplierID,ProductID", , "Comment"))
        tblSetup.Columns.Add("Protection", GetType(Decimal))
        For Each sColumn As String In {"EffectiveDateFrom", "EffectiveDateTo", "DatePurchaseFrom", "DatePurchaseTo"}
            tblSetup.Columns.Add(sColumn, GetType(Date))
        Next
        ' The same table answers both the list call and the save call. The save's row count and
        ' the later list both come from it.
        tblSetup.ExtendedProperties("Methods") = "ListProductPriceProtection,ProductPriceProtectionSetupSave"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The Add dialog: a protection of 15 for handsets bought in the month before today.
        Dim oEdit As Timer = WhenOpen("frmPriceProtectSetupEdit", Sub(f)
                                                                        Member(Of CurrencyTextBox)(f, "txtPriceDrop").Text = "15"
                                                                        Member(Of TextBox)(f, "txtComments").Text = "June price drop"
                                                                        Member(Of Button)(f, "btnOK").PerformClick()
                                                                    End Sub)
        Try
            SignedIn(iPort)
            ' As the main window's Price Protection button opens it (frmMain.20).
            Using oMain As New Form, frm As New callarel.frmPriceProtectSetup()
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' The one handset of the one supplier is what the product list shows after
                ' loading.
                Assert.Equal("Galaxy S24", Member(Of ComboBox)(frm, "cmbProduct").Text)
                ' Add opens the edit dialog, which oEdit fills in and confirms. Save follows with
                ' no DoEvents in between, so the dialog must be done before Add's click returns.
                Member(Of Button)(frm, "btnAdd").PerformClick()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Exactly one message, the success text with this screen's capitalisation.
                Assert.Equal({"Successfully Saved"}, lstMessages)
                Assert.Contains("ProductPriceProtectionSetupSave dsChanges=DataSet[tblPriceProtectionSetup(1)]", oLog.ToString())
                ' Read back for supplier 3 and product 7. The single stored row is the one just
                ' saved.
                Dim drSaved As DataRow = Common.oWS.ListProductPriceProtection(3, 7, 0, "D1").Tables("tblPriceProtectionSetup").Rows(0)
                Assert.Equal(7, CInt(drSaved("ProductID")))
                Assert.Equal(3, CInt(drSaved("SupplierID")))
                Assert.Equal(15D, CDec(drSaved("Protection")))
                ' AddMonths(-1) from today is the dialog's default purchase-from date, since the
                ' test sets none.
                Assert.Equal(Date.Today.AddMonths(-1), CDate(drSaved("DatePurchaseFrom")))
                ' After saving, the grid shows the comment typed in the dialog.
                Assert.Equal("June price drop", Member(Of DataGridView)(frm, "dgvDetails").Rows(0).Cells("Comment").Value)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oEdit.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub PriceProtectSetup_PickingAnotherHandsetAsksToSaveTheProtectionAdded()
        Dim dsServer As DataSet = PriceProtectionServer()
        ' A second handset, product 8, for the same supplier. This gives the product list an index
        ' 1 to move to.
        dsServer.Tables("tblSupplierHandset").Rows.Add(3, 8, True, "Galaxy A55")
        Dim tblSetup As DataTable = Unkeyed(Table(dsServer, "tblPriceProtectionSetup", "ProductPriceProtectionID,CountryID,SupplierID,ProductID", , "Comment"))
        tblSetup.Columns.Add("Protection", GetType(Decimal))
        For Each sColumn As String In {"EffectiveDateFrom", "EffectiveDateTo", "DatePurchaseFrom", "DatePurchaseTo"}
            tblSetup.Columns.Add(sColumn, GetType(Date))
        Next
        tblSetup.ExtendedProperties("Methods") = "ListProductPriceProtection,ProductPriceProtectionSetupSave"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oEdit As Timer = WhenOpen("frmPriceProtectSetupEdit", Sub(f)
                                                                        Member(Of CurrencyTextBox)(f, "txtPriceDrop").Text = "15"
                                                                        Member(Of Button)(f, "btnOK").PerformClick()
                                                                    End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmPriceProtectSetup()
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnAdd").PerformClick()
                ' The Galaxy A55 is picked before the drop added for the Galaxy S24 is saved.
                Member(Of ComboBox)(frm, "cmbProduct").SelectedIndex = 1
                Application.DoEvents()
                ' The question is the only message; AnswerMessages answers it OK. The test checks
                ' only that it was asked, not what follows.
                Assert.Equal({"Do you want to save changes?"}, lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oEdit.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub PriceHistory_ShowsTheDealersPriceAndMarginAndTheProductsSalesToThem()
        Dim dsServer As New DataSet("Server")
        ' Customer 12 has price type 2, and the sale row below names this customer.
        Table(dsServer, "tblCustomer", "CustomerID,PriceTypeID", , "Name").Rows.Add(12, 2, "Phones4Less")
        ' History rows have no key of their own. This one holds a 25 margin at a price of 40.
        Dim tblHistory As DataTable = Unkeyed(Table(dsServer, "tblPriceHistory", "Margin", , "SaleOrderRef,Customer,SalePerson,Type"))
        tblHistory.Columns.Add("Price", GetType(Decimal))
        tblHistory.Columns.Add("InvoiceDate", GetType(Date))
        tblHistory.Rows.Add(25, "SO-101", "Phones4Less", "Administrator", "D", 40D, Date.Today)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        ' No message timer is started in this test, so any message box the screen raised would
        ' block it.
        Try
            SignedIn(iPort)
            ' The product and its prices as sign-in caches them.
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblProduct", "ProductID", , "Name").Columns.Add("CostPrice", GetType(Decimal))
            ' The cached cost price of 30 feeds the margin checked below.
            cSession.dsCache.Tables("tblProduct").Rows.Add(7, "Nokia 3310", 30D)
            Dim tblPrice As DataTable = Table(cSession.dsCache, "tblProductPrice", "ProductID")
            tblPrice.Columns.Add("DealerStandardPrice", GetType(Decimal))
            tblPrice.Columns.Add("DealerSpecialPrice", GetType(Decimal))
            ' The standard dealer price is 40 and the special one 38. The label below shows 40.
            tblPrice.Rows.Add(7, 40D, 38D)
            Dim dsSale As DataSet = New DataSet
            ' The sale row gives the screen the customer, 12, whose history is listed.
            Dim drSale As DataRow = Table(dsSale, "tblSaleOrder", "SaleOrderID,CustomerID").Rows.Add(101, 12)
            ' As frmProductSearchForChannels' price history opens it for the sale's dealer.
            Using frm As New callarel.frmPriceHistory(7, drSale)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Equal("Nokia 3310", Member(Of Label)(frm, "lblProduct").Text)
                ' The amount carries the £ symbol set in SignedIn. 40, not 38, is shown for this
                ' price type 2 customer.
                Assert.Equal("£40.00", Member(Of Label)(frm, "lblSellingPrice").Text)
                ' 25.00% matches (40 − 30) / 40: the standard dealer price less the cached cost,
                ' over the price.
                Assert.Equal("25.00%", Member(Of Label)(frm, "lblMargin").Text)
                ' The dealer ID in the history call is the sale row's CustomerID, 12.
                Assert.Contains("ListPriceHistory iProductID=7 iDealerID=12", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvPriceHistory")
                Assert.Equal("SO-101", CStr(dgv.Rows(0).Cells("SaleOrderRef").Value))
                frm.Close()
            End Using
        Finally
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.dsCache = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductMovement_ListsTheProductsMovesOfTheTypeAndDatesChosen()
        Dim dsServer As New DataSet("Server")
        ' Movement types are listed through TransactionTypeList: type 14 and type 2.
        Dim tblType As DataTable = Unkeyed(Table(dsServer, "tblObjecttype", "ObjectTypeID", , "Description"))
        tblType.ExtendedProperties("Methods") = "TransactionTypeList"
        tblType.Rows.Add(14, "Goods received")
        tblType.Rows.Add(2, "Sale")
        ' One movement row, with a quantity of 5 and today's date.
        Dim tblMoves As DataTable = Unkeyed(Table(dsServer, "tblStockMovement", "Quantity", , "Reference,Description,EmployeeName"))
        tblMoves.Columns.Add("EventDate", GetType(Date))
        tblMoves.Rows.Add(5, "GRN-88", "Received from Nokia UK", "Administrator", Date.Today)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Try
            SignedIn(iPort)
            ' As frmStockDiscrepancyOverView opens it for a discrepancy's product.
            Using oOverview As New callarel.frmStockDiscrepancyOverView(), frm As New callarel.frmProductMovement()
                frm.CalritroOwner = oOverview
                frm.ProductID = 7
                frm.ProductName = "Nokia 3310"
                frm.ProductCode = "N3310"
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                ' With a product given, the product search button is hidden.
                Assert.False(Member(Of Button)(frm, "btnProductSeach").Visible)
                Assert.Equal("Nokia 3310", Member(Of Label)(frm, "lblProductName").Text)
                ' The first search runs on opening with a From date 30 days back, logged as
                ' month/day/year. The format here must match the log's.
                Assert.Contains("StockMovement ProductID=7 FromDate=" & Date.Today.AddDays(-30).ToString("MM/dd/yyyy"), oLog.ToString())

                ' Type 14 is picked by value before searching again.
                Member(Of ComboBox)(frm, "cboTransactionType").SelectedValue = 14
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("ObjectTypeID=14", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvProductMovement")
                Assert.Equal("GRN-88", CStr(dgv.Rows(0).Cells("Reference").Value))
                ' The one movement row comes back with its quantity of 5.
                Assert.Equal(5, CInt(dgv.Rows(0).Cells("Quantity").Value))
                frm.Close()
            End Using
        Finally
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductStockLevels_ASitesNewMaximumIsSaved()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Leeds")
        dsServer.Tables("tblSite").Rows.Add(2, "York")
        Table(dsServer, "tblDepartment", "DepartmentID", , "Name").Rows.Add(2, "Mobile")
        Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name").Rows.Add(5, 2, "Smartphones")
        ' Stock level rows carry the product, the site, three quantities and the last employee to
        ' update them.
        Dim tblLevel As DataTable = Table(dsServer, "tblProductSiteStockLevel", "ProductID,SiteID,MinReorderQty,MinQty,MaxQty,UpdatedEmployeeID", , "ProductName,SiteName")
        ' The key is reset to ProductID plus SiteID, so a product has one row per site.
        tblLevel.PrimaryKey = {tblLevel.Columns("ProductID"), tblLevel.Columns("SiteID")}
        tblLevel.ExtendedProperties("Methods") = "ProductSiteLevelStockSearch"
        ' Site 1 has reorder 2, minimum 1 and maximum 10. Site 2 has 3, 2 and 12. Both start with
        ' UpdatedEmployeeID 0.
        tblLevel.Rows.Add(7, 1, 2, 1, 10, 0, "Nokia 3310", "Leeds")
        tblLevel.Rows.Add(7, 2, 3, 2, 12, 0, "Nokia 3310", "York")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's stock levels button opens it (frmMain.20).
            Using oMain As New Form, frm As New callarel.frmProductStockLevels()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                ' Normal window state, so the grid is laid out at the form's own size.
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtProductName").Text = "Nokia"
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' The typed name is passed to the search call as strProductName.
                Assert.Contains("ProductSiteLevelStockSearch strProductName=Nokia", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                Assert.Equal("Nokia 3310", CStr(dgv.Rows(0).Cells("ProductName").Value))
                ' Sites become columns named by site ID, so site 2's maximum of 12 shows as
                ' MaxQty_2 on the product's single grid row.
                Assert.Equal(12, CInt(dgv.Rows(0).Cells("MaxQty_2").Value))

                ' York's maximum raised to 20 in the grid, then saved.
                dgv.Rows(0).Cells("MaxQty_2").Value = 20
                ' The edited cell is the only change before saving.
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully saved."}, lstMessages)
                ' A regex is used because the logged DataSet may list other tables before
                ' tblProductSiteStockLevel. Its brackets and parenthesis are escaped.
                Assert.Matches("ProductSiteLevelStockUpdate dsSource=DataSet\[.*tblProductSiteStockLevel\(", oLog.ToString())
                ' Read back with empty and zero filters, then narrowed to site 2.
                Dim drYork As DataRow = Common.oWS.ProductSiteLevelStockSearch("", 0, 0, 0, "D1").Tables("tblProductSiteStockLevel").Select("SiteID = 2")(0)
                Assert.Equal(20, CInt(drYork("MaxQty")))
                ' The reorder quantity is still 3 and the employee is now 1 instead of 0, so only
                ' the maximum and the updater changed.
                Assert.Equal(3, CInt(drYork("MinReorderQty")))
                Assert.Equal(1, CInt(drYork("UpdatedEmployeeID")))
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
    Public Sub ProductStockLevels_ASaveTheServerDoesNotTakeIsNotReportedSaved()
        Dim dsServer As New DataSet("Server")
        ' One site, so the product's grid row has a single MaxQty_1 column.
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Leeds")
        Table(dsServer, "tblDepartment", "DepartmentID", , "Name").Rows.Add(2, "Mobile")
        Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name").Rows.Add(5, 2, "Smartphones")
        Dim tblLevel As DataTable = Table(dsServer, "tblProductSiteStockLevel", "ProductID,SiteID,MinReorderQty,MinQty,MaxQty,UpdatedEmployeeID", , "ProductName,SiteName")
        tblLevel.PrimaryKey = {tblLevel.Columns("ProductID"), tblLevel.Columns("SiteID")}
        tblLevel.ExtendedProperties("Methods") = "ProductSiteLevelStockSearch"
        tblLevel.Rows.Add(7, 1, 2, 1, 10, 0, "Nokia 3310", "Leeds")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmProductStockLevels()
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Member(Of DataGridView)(frm, "dgvResults").Rows(0).Cells("MaxQty_1").Value = 20

                ' The server no longer answers when the change is saved.
                Common.oWS.Url = "http://127.0.0.1:" & FreePort() & "/calritroservices/wsMain.asmx"
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Exactly one message, and it is not the success text. Its exact wording is not
                ' checked.
                Assert.Single(lstMessages)
                Assert.NotEqual("Successfully saved.", lstMessages(0))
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
    Public Sub ProductBarcode_MoreBarcodesAddedInTheListAreSavedWithTheProduct()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ProductServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstShown As New List(Of String)
        ' The bar code list: the product's first bar code is there; a second one is typed in, then Select.
        Dim oList As Timer = WhenOpen("frmProductBarcode", Sub(f)
                                                                 ' The list's grid is bound to a DataView. Its rows
                                                                 ' are what the list was given on opening.
                                                                 Dim dv As DataView = CType(Member(Of DataGridView)(f, "dgvbarcode").DataSource, DataView)
                                                                 lstShown.AddRange(dv.Cast(Of DataRowView).Select(Function(r) CStr(r("Barcode"))))
                                                                 ' AddNew and EndEdit commit a new row to the view's
                                                                 ' table, as a typed row would be.
                                                                 Dim drNew As DataRowView = dv.AddNew()
                                                                 drNew("Barcode") = "5012345678901"
                                                                 drNew.EndEdit()
                                                                 ' Select closes the list and hands the rows back to
                                                                 ' the setup form.
                                                                 Member(Of Button)(f, "btnSelect").PerformClick()
                                                             End Sub)
        Try
            SignedIn(iPort)
            CacheProductClasses()
            Using oSearch As New callarel.frmProductSearchNew(), frm As New callarel.frmProductSetup
                ' As frmProductSearchNew's New Copy button opens it.
                frm.CalritroOwner = oSearch
                frm.ProductID = 7
                frm.SetMode = callarel.frmProductSetup.Mode.NewCopy
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtProductName").Text = "Nokia 3310 Blue"
                Member(Of TextBox)(frm, "txtProductCode").Text = "N3310B"
                ' The first barcode is typed on the setup form itself, before the list is opened.
                Member(Of TextBox)(frm, "txtProductBarcode").Text = "5000000000017"
                Dim lnk As LinkLabel = Member(Of LinkLabel)(frm, "lnkMoreBarCode")
                ' OnLinkClicked is protected, so it is called by reflection to raise LinkClicked
                ' with the label's first link. The list must be answered by oList before Invoke
                ' returns.
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
                ' The list opened holding only the barcode typed on the form.
                Assert.Equal({"5000000000017"}, lstShown)
                ' The form's own field keeps the first barcode; the second one exists only in the
                ' rows handed back.
                Assert.Equal("5000000000017", Member(Of TextBox)(frm, "txtProductBarcode").Text)

                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully saved.", lstMessages)
                ' Both barcodes go out in one save, as two tblProductBarcode rows beside the
                ' product row.
                Assert.Contains("ProductSaveFromAddOn dsChanges=DataSet[tblProduct(1),tblProductBarcode(2)]", oLog.ToString())
                ' Sorted by Barcode, so the expected order does not depend on the order the rows
                ' were saved in.
                Dim drBarcodes() As DataRow = Common.oWS.ProductListForAddOn(-1, Now, 1, 1, "D1").Tables("tblProductBarcode").Select("", "Barcode")
                Assert.Equal({"5000000000017", "5012345678901"}, drBarcodes.Select(Function(r) CStr(r("Barcode"))).ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oList.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.dsCache = Nothing
            cSession.SystemSettings = Nothing
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub PriceProtectionReport_PrintsTheClaimForTheHandsetsSoldAtTheDropEntered()
        Dim dsServer As DataSet = PriceProtectionServer()
        ' Each report row is one handset with a Qty of 1, so two rows total 2.
        Dim tblReport As DataTable = Unkeyed(Table(dsServer, "tblPriceProtectionReport", "Qty", , "IMEI"))
        tblReport.Rows.Add(1, "350000000000001")
        tblReport.Rows.Add(1, "350000000000002")
        ' Company and employee rows are available to the report.
        Table(dsServer, "tblCompany", "CompanyID", , "TradingName,FullAddress").Rows.Add(1, "Phones Direct", "1 High St, Leeds")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName").Rows.Add(1, "Administrator")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sReport As String = Nothing
        ' The report viewer: the claim worked out (drop times handsets) and the rows, then closed.
        Dim oViewer As Timer = WhenOpen("frmReportViewer", Sub(f)
                                                                 ' The viewer's ReportSource is cast back to the
                                                                 ' ReportDocument so its parameter values can be read
                                                                 ' by name.
                                                                 Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(Member(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(f, "crvReport").ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                                                                 ' Each parameter's first current value is a discrete
                                                                 ' value. The claim and the count are joined with a
                                                                 ' space for one comparison.
                                                                 sReport = CType(oReport.ParameterFields("TotalClaim").CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString() & " " & CType(oReport.ParameterFields("TotalQty").CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString()
                                                                 f.Close()
                                                             End Sub)
        Try
            SignedIn(iPort)
            ' As the main window's price protection report button opens it (frmMain.15).
            Using oMain As New Form, frm As New callarel.frmPriceProtectionReport()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Equal("Galaxy S24", Member(Of ComboBox)(frm, "cmbProduct").Text)
                ' The drop is set through Amount, as a decimal.
                Member(Of CurrencyTextBox)(frm, "txtPriceDrop").Amount = 15D
                Member(Of Button)(frm, "btnPrint").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The report call names supplier 3 and product 7, the lookup pair selected on
                ' opening.
                Assert.Contains("PriceProtectionReport SupplierID=3 ProductID=7", oLog.ToString())
                ' 30.00 is the drop of 15 times the 2 handsets listed, and 2 is that handset
                ' count.
                Assert.Equal("30.00 2", sReport)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oViewer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductDownloadScheduleHistory_ListsTheSchedulesAndAScheduleProducts()
        Dim dsServer As New DataSet("Server")
        Unkeyed(Table(dsServer, "tblDepartment", "DepartmentID", , "Name")).Rows.Add(2, "Mobile")
        Unkeyed(Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name")).Rows.Add(5, 2, "Smartphones")
        Unkeyed(Table(dsServer, "tblEmployee", "EmployeeID", , "Fullname")).Rows.Add(1, "Administrator")
        ' Schedule rows carry a product count, a completed flag and text columns.
        Dim tblSchedule As DataTable = Table(dsServer, "tblProductDownLoadSchedule", "ProductDownLoadScheduleID,ProductsCount", "bDownLoadingCompleted", "Employee,Downloaded,Comments")
        tblSchedule.Columns.Add("Scheduledate", GetType(Date))
        ' Schedule 4 is pending, covers 2 products and runs tomorrow.
        tblSchedule.Rows.Add(4, 2, False, "Administrator", "Pending", "", Date.Today.AddDays(1))
        ' Detail rows are unkeyed because one schedule holds several products.
        Dim tblDetail As DataTable = Unkeyed(Table(dsServer, "tblProductDownLoadScheduleDetail", "ProductDownLoadScheduleID,ProductID", , "ProductCode,ProductName"))
        tblDetail.ExtendedProperties("Methods") = "ProductDownLoadScheduleSearch"
        ' Two details belong to schedule 4 and one to schedule 3. The list opened from schedule 4
        ' must leave the third out.
        tblDetail.Rows.Add(4, 7, "N3310", "Nokia 3310")
        tblDetail.Rows.Add(4, 8, "GS24", "Galaxy S24")
        tblDetail.Rows.Add(3, 9, "IP15", "iPhone 15")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstProducts As New List(Of String)
        ' The schedule's product list: its products, then closed.
        Dim oList As Timer = WhenOpen("frmProductDownloadScheduleProductList", Sub(f)
                                                                                    lstProducts.AddRange(Member(Of DataGridView)(f, "dgvResults").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductName").Value)))
                                                                                    f.Close()
                                                                                End Sub)
        Try
            SignedIn(iPort)
            ' As frmSynchronize's History button opens it, with the repository's address.
            Using frm As New callarel.frmProductDownloadScheduleHistory()
                ' IPAddress is given the session's server path.
                frm.IPAddress = cSession.ServerPath
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Member(Of TextBox)(frm, "txtproduct").Text = "Nokia"
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' Filters left unset go to the search as 0.
                Assert.Contains("ProductDownLoadScheduleSearch ProductDownLoadScheduleID=0 EmpoyeeID=0 DepartmentID=0 categoryID=0", oLog.ToString())
                ' The typed text is passed as the code-or-name filter.
                Assert.Contains("ProductCodeORName=Nokia", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                ' The grid's first row is schedule 4 with its product count of 2.
                Assert.Equal(2, CInt(dgv.Rows(0).Cells("ProductsCount").Value))

                ' OnCellContentClick is protected, so it is called by reflection on row 0's img
                ' cell. oList reads and closes the product list before Invoke returns.
                dgv.GetType().GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("img").Index, 0)})
                ' Only schedule 4's two products, in detail-row order. Schedule 3's row is not
                ' shown.
                Assert.Equal({"Nokia 3310", "Galaxy S24"}, lstProducts)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oList.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductDownloadSchedule_ANewScheduleOfTheProductsChosenIsSavedAndOneBeforeTheServiceStartsRefused()
        ' The repository is the stand-in too: the company's Salestar address names it.
        Dim iPort As Integer = FreePort()
        ' RepositoryURL is later asserted equal to this string, so the saved schedule carries the
        ' company's stored address.
        Dim sRepository As String = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblCompany", "CompanyID", , "SalestarIPAddress").Rows.Add(1, sRepository)
        ' MaxNoOfDailyScheduling is 3, and the service start time is six hours after today's
        ' midnight, 06:00. That start time is the one the refusal message quotes.
        Dim tblDealer As DataTable = Table(dsServer, "tblDealer", "DealerID,MaxNoOfDailyScheduling", "IsSynchronizeNewProductsOnly,IsSynchronizeWithRRP,AllowOnlineSynchronizing", "DealerCode")
        tblDealer.Columns.Add("ServiceStatingTimeFrom", GetType(Date))
        tblDealer.Rows.Add(1, 3, False, True, True, "D1", Date.Today.AddHours(6))
        Table(dsServer, "tblProductType", "ProductTypeID", , "Name").Rows.Add(1, "Handset")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(4, "Nokia UK")
        Unkeyed(Table(dsServer, "tblDepartment", "DepartmentID", , "Name")).Rows.Add(2, "Mobile")
        Unkeyed(Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name")).Rows.Add(5, 2, "Smartphones")
        ' The repository's products found, and none of them held here yet.
        Dim tblFound As DataTable = Table(dsServer, "SynchronisingProduct", "ProductID,DepartmentID,ProductCategoryID", "bisActive", "Name,ProductCode,Description")
        tblFound.ExtendedProperties("Methods") = "ProductSynchronisingSearch"
        tblFound.Rows.Add(7, 2, 5, True, "Nokia 3310", "N3310", "Classic")
        tblFound.Rows.Add(8, 2, 5, True, "Galaxy S24", "GS24", "Android")
        Unkeyed(Table(dsServer, "LocalProduct", "SalestarProductID,AutoRefreshFinancialDetail,AutoRefreshProductDetail")).ExtendedProperties("Methods") = "ProductListForGlobalListID"
        ' The repository and dealer version tables both report 1.0.
        For Each sVersion As String In {"tblRepositoryVersion", "tblDealerVersion"}
            Dim tblVersion As DataTable = Unkeyed(Table(dsServer, sVersion, "", , "VersionNo"))
            tblVersion.ExtendedProperties("Methods") = "DbVersion"
            tblVersion.Rows.Add("1.0")
        Next
        ' The negative auto-increment gives rows added without a key IDs of -1, -2 and so on,
        ' clear of positive IDs. The read-back below expects ID 1 for the saved schedule.
        Dim tblSchedule As DataTable = Table(dsServer, "tblProductDownLoadSchedule", "ProductDownLoadScheduleID,EmployeeID", "FinancialDetailFilteringType,bDownloadRRP,bDownLoadingCompleted", "UserNAme,Password,RepositoryURL,RepositoryDealerCode,DownLoadingComments")
        tblSchedule.Columns("ProductDownLoadScheduleID").AutoIncrement = True
        tblSchedule.Columns("ProductDownLoadScheduleID").AutoIncrementSeed = -1
        tblSchedule.Columns("ProductDownLoadScheduleID").AutoIncrementStep = -1
        tblSchedule.Columns.Add("ScheduleDateTime", GetType(Date))
        tblSchedule.Columns.Add("FinancialDetailEffectiveDate", GetType(Date))
        ' Schedule detail rows are read back through ProductDownLoadScheduleList.
        Unkeyed(Table(dsServer, "tblProductDownLoadScheduleDetail", "ProductDownLoadScheduleID,ProductID,DepartmentID,CategoryID", , "ProductNAme,ProductCode")).ExtendedProperties("Methods") = "ProductDownLoadScheduleList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Tomorrow is taken once, so the dialog and the assertion below use the same date even if
        ' the test runs across midnight.
        Dim dtTomorrow As Date = Date.Today.AddDays(1)
        ' The schedule: a time before the dealer's service starts, then one after.
        Dim oSchedule As Timer = WhenOpen("frmproductdownloadingschedule", Sub(f)
                                                                               Member(Of TextBox)(f, "txtUsername").Text = "nightly"
                                                                               ' Password and confirmation match, so only the time
                                                                               ' can refuse the first attempt.
                                                                               Member(Of MaskedTextBox)(f, "txtpassword").Text = "s3cret"
                                                                               Member(Of MaskedTextBox)(f, "txtpasswordConfirm").Text = "s3cret"
                                                                               Member(Of DateTimePicker)(f, "dtpDate").Value = dtTomorrow
                                                                               Member(Of DateTimePicker)(f, "dtpTime").Value = Date.Today.AddHours(5)
                                                                               ' At 05:00 the first attempt falls before 06:00 and
                                                                               ' is refused. The dialog stays open for the second
                                                                               ' attempt at 21:30.
                                                                               Member(Of Button)(f, "btnShedule").PerformClick()
                                                                               Member(Of DateTimePicker)(f, "dtpTime").Value = Date.Today.AddHours(21).AddMinutes(30)
                                                                               Member(Of Button)(f, "btnShedule").PerformClick()
                                                                           End Sub)
        Try
            SignedIn(iPort)
            ' As the main window's product download button opens it (frmMain.19).
            Dim bCanDownload As Boolean
            ' bCanDownload is passed ByRef and comes back True from the constructor before the
            ' form is shown.
            Using frm As New callarel.frmSynchronize(bCanDownload)
                Assert.True(bCanDownload)
                frm.Show()
                Application.DoEvents()
                ' Ticking the first service provider is what lets the search return the two
                ' products.
                Member(Of CheckedListBox)(frm, "chlServiceProviders").SetItemChecked(0, True)
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                Assert.Equal(2, dgv.Rows.Count)
                ' The Galaxy ticked.
                CType(dgv.DataSource, DataView)(1)("bIsSelected") = 1
                Member(Of Button)(frm, "btnShedule").PerformClick()
                Application.DoEvents()
                ' Scheduled, the search is cleared.
                Assert.Equal(0, dgv.Rows.Count)
            End Using
            ' The two messages arrive in order: the refusal quoting 06:00, then the success text
            ' spelled as the screen spells it.
            Assert.Equal({"You cannot schedule product downloading before 06:00.", "Sucessfully saved"}, lstMessages)
            ' One schedule row and one detail row are sent: only the ticked product, not both
            ' found.
            Assert.Contains("ProductDownLoadScheduleSave DS=DataSet[tblProductDownLoadSchedule(1),tblProductDownLoadScheduleDetail(1)]", oLog.ToString())
            Dim dsSaved As DataSet = Common.oWS.ProductDownLoadScheduleList(-1, "D1")
            Dim drSaved As DataRow = dsSaved.Tables("tblProductDownLoadSchedule").Rows(0)
            Assert.Equal(1, CInt(drSaved("ProductDownLoadScheduleID")))
            Assert.Equal("nightly", CStr(drSaved("UserNAme")))
            ' The password is stored exactly as typed.
            Assert.Equal("s3cret", CStr(drSaved("Password")))
            ' Tomorrow at 21:30, from the second attempt; nothing from the refused one is stored.
            Assert.Equal(dtTomorrow.AddHours(21).AddMinutes(30), CDate(drSaved("ScheduleDateTime")))
            Assert.Equal(sRepository, CStr(drSaved("RepositoryURL")))
            Assert.True(CBool(drSaved("bDownloadRRP")))
            Assert.False(CBool(drSaved("bDownLoadingCompleted")))
            Dim drProduct As DataRow = dsSaved.Tables("tblProductDownLoadScheduleDetail").Rows(0)
            ' The detail row carries product 8 with its department 2 and category 5.
            Assert.Equal({8, 2, 5}, {CInt(drProduct("ProductID")), CInt(drProduct("DepartmentID")), CInt(drProduct("CategoryID"))})
            Assert.Equal("GS24", CStr(drProduct("ProductCode")))
        Finally
            oTimer.Dispose()
            oSchedule.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductMap_TheCodesMappedAreSavedAndHandedBackToTheConnectionImport()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblNetwork", "NetworkID,defaultServiceProviderID", , "Name").Rows.Add(21, 9, "EE")
        ' Supplier code rows are unkeyed and carry network, duration and flag columns. The saved
        ' codes are read back through ProductSupplierCodeUpdate.
        Dim tblCodes As DataTable = Unkeyed(Table(dsServer, "tblProductSupplier", "ProductId,ProducttypeId,networkId,Duration,Minutes", "Upgrade,Shearer", "ProductCode,NewProductCode,ProductName"))
        tblCodes.ExtendedProperties("Methods") = "ProductSupplierCodeUpdate"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Boxes are answered Yes, so the question about keeping the codes permanently is accepted.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        ' The map: the file's unknown tariff code given the product picked for it, then Import.
        Dim oMap As Timer = WhenOpen("frmProductMap", Sub(f)
                                                          Dim dgv As DataGridView = Member(Of DataGridView)(f, "dgvMapData")
                                                          ' This grid is bound to a DataTable, not a DataView.
                                                          ' Row 0 is the unmapped code passed in dtMapProduct.
                                                          Dim drRow As DataRow = CType(dgv.DataSource, DataTable).Rows(0)
                                                          drRow("NewProductCode") = "EE-T24"
                                                          ' Product type 3 and product 40 are the choice made
                                                          ' for the code. The import later reads 40 back.
                                                          drRow("ProducttypeId") = 3
                                                          drRow("ProductId") = 40
                                                          drRow("ProductName") = "EE 24 month tariff"
                                                          Member(Of Button)(f, "btnImpot").PerformClick()
                                                          ' Left open only when the mapping could not be handed back.
                                                          If f.Visible Then f.Close()
                                                      End Sub)
        Try
            SignedIn(iPort)
            Using oImport As New callarel.frmConnectionImportNew()
                ' As frmConnectionImportNew's Product Map button opens it with the codes the file left unknown.
                Dim dtMap As DataTable = tblCodes.Clone()
                dtMap.Rows.Add(0, 0, 21, 24, 0, False, False, "EEX24")
                Dim frm As New callarel.frmProductMap
                ' dtProduct starts as an empty copy of the same columns.
                frm.dtProduct = tblCodes.Clone()
                frm.dtMapProduct = dtMap
                frm.iNetworkID = 21
                ' ShowDialog blocks until the map closes. oMap does the mapping from inside that
                ' dialog loop, and oImport is its owner.
                frm.ShowDialog(oImport)
                ' The question is the only message, and it is answered Yes.
                Assert.Equal({"Do you want to update these supplier codes permanently?"}, lstMessages)
                ' One row is sent for network 21.
                Assert.Contains("ProductSupplierCodeUpdate ds=DataSet[tblProductSupplier(1)] inetwork=21", oLog.ToString())
                ' Called with an empty DataSet, the update call returns the stored codes. Row 0
                ' holds the new code.
                Assert.Equal("EE-T24", CStr(Common.oWS.ProductSupplierCodeUpdate(New DataSet, 21, "D1").Tables("tblProductSupplier").Rows(0)("NewProductCode")))
                ' The import reads the mapping back from its own table.
                Assert.Equal(40, CInt(oImport.dtMapProduct.Rows(0)("ProductId")))
                ' A form shown with ShowDialog is not disposed by closing, so it is disposed here.
                frm.Dispose()
            End Using
        Finally
            oTimer.Dispose()
            oMap.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductMap_CodesTheServerDoesNotTakeAreReportedAndTheMapStaysOpen()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblNetwork", "NetworkID,defaultServiceProviderID", , "Name").Rows.Add(21, 9, "EE")
        ' The same code table as above, but with no Methods tag.
        Dim tblCodes As DataTable = Unkeyed(Table(dsServer, "tblProductSupplier", "ProductId,ProducttypeId,networkId,Duration,Minutes", "Upgrade,Shearer", "ProductCode,NewProductCode,ProductName"))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Dim bLeftOpen As Boolean
        Dim oMap As Timer = WhenOpen("frmProductMap", Sub(f)
                                                          ' Only the new code is set before Import.
                                                          CType(Member(Of DataGridView)(f, "dgvMapData").DataSource, DataTable).Rows(0)("NewProductCode") = "EE-T24"
                                                          ' The server no longer answers when the codes are saved.
                                                          Common.oWS.Url = "http://127.0.0.1:" & FreePort() & "/calritroservices/wsMain.asmx"
                                                          Member(Of Button)(f, "btnImpot").PerformClick()
                                                          ' Visibility is taken before the callback closes the
                                                          ' form. The assertion checks it after ShowDialog
                                                          ' returns.
                                                          bLeftOpen = f.Visible
                                                          f.Close()
                                                      End Sub)
        Try
            SignedIn(iPort)
            Using oImport As New callarel.frmConnectionImportNew()
                Dim dtMap As DataTable = tblCodes.Clone()
                dtMap.Rows.Add(0, 0, 21, 24, 0, False, False, "EEX24")
                ' The object initializer sets the three fields before ShowDialog, and Using
                ' disposes the form afterwards.
                Using frm As New callarel.frmProductMap With {.dtProduct = tblCodes.Clone(), .dtMapProduct = dtMap, .iNetworkID = 21}
                    frm.ShowDialog(oImport)
                End Using
                Assert.True(bLeftOpen)
                ' Two messages: the question, answered Yes, then the report of the failed save.
                ' The second one's wording is only checked to be non-empty.
                Assert.Equal(2, lstMessages.Count)
                Assert.NotEqual("", lstMessages(1))
            End Using
        Finally
            oTimer.Dispose()
            oMap.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProductCatalogueImport_OpensAsTheProductImportAndRefusesAnImportWithoutAFile()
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
            ' As the main window's Import Product button opens it (frmMain.20).
            Using oMain As New Form, frm As New callarel.frmProductCatalogueImport()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The catalogue screen opens with its import type set to Product.
                Assert.Equal(ImportExportTypes.Product, frm.ImportType)
                Member(Of Button)(frm, "btnImport").PerformClick()
                Application.DoEvents()
                ' Import with no file chosen gives exactly this message.
                Assert.Equal({"Please select the file to import."}, lstMessages)
                ' The form stays open after the refusal.
                Assert.True(frm.Visible)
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
    Public Sub PriceSetup_AHandsetOnATariffsNewPriceIsSaved()
        Dim dsServer As New DataSet("Server")
        ' Handset-on-tariff prices are unkeyed rows per handset, tariff, country, employee and
        ' channel.
        Dim tblPrice As DataTable = Unkeyed(Table(dsServer, "tblHandSetTariffPriceCountry", "HandSetID,TariffID,CountryID,UpdatedEmployeeID,ChannelID"))
        For Each sColumn As String In {"Price", "SellingPriceIncludingVat", "Rate"}
            tblPrice.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblPrice.Columns.Add("EffectiveDate", GetType(Date))
        ' As the server works it out from the price and the tariff's VAT rate.
        tblPrice.Columns("SellingPriceIncludingVat").Expression = "Price * (100 + Rate) / 100"
        ' The pair has no price, cash back or commission yet; the tariff's VAT rate is 20%.
        Table(dsServer, "tblTaxGroup", "TaxGroupID").Columns.Add("Rate", GetType(Decimal))
        dsServer.Tables("tblTaxGroup").Rows.Add(1, 20D)
        ' The cash back, commission, supplier, cost and product cash back tables below are created
        ' empty.
        Dim tblCashBack As DataTable = Unkeyed(Table(dsServer, "tblHandsetTariffCashBackCountry", "HandSetID,TariffID,CountryID,UpdatedEmployeeID,PriceTypeID"))
        tblCashBack.ExtendedProperties("Methods") = "HandSetTariffCashBackList"
        tblCashBack.Columns.Add("Price", GetType(Decimal))
        tblCashBack.Columns.Add("EffectiveDate", GetType(Date))
        Table(dsServer, "tblProductCategoryCommission", "ProductCategoryCommissionID")
        Table(dsServer, "tblProductCategoryCommissionElement", "ProductCategoryCommissionElementID", "bUsed", "ElementName").ExtendedProperties("Methods") = "ProductCategoryCommissionListByProduct"
        Dim tblTariffCommission As DataTable = Unkeyed(Table(dsServer, "tblHandsetTariffCommissionCountry", "HandSetID,TariffID,CountryID,ProductCategoryCommissionElementID", "bUsed", "ElementName,Name"))
        tblTariffCommission.ExtendedProperties("Methods") = "HandsetTariffCommissionList"
        tblTariffCommission.Columns.Add("Commission", GetType(Decimal))
        tblTariffCommission.Columns.Add("EffectiveDate", GetType(Date))
        Dim tblCommission As DataTable = Unkeyed(Table(dsServer, "tblProductCommissionCountry", "ProductID,CountryID,ProductCategoryCommissionElementID", "bUsed", "ElementName"))
        tblCommission.Columns.Add("Amount", GetType(Decimal))
        tblCommission.Columns.Add("EffectiveDate", GetType(Date))
        Unkeyed(Table(dsServer, "tblProductSupplier", "ProductSupplierID,ProductID,SupplierID", "bActive,bDefaultSupplier", "SupplierProductCode"))
        Unkeyed(Table(dsServer, "tblProductCountryAverageCost", "ProductID,CountryID")).Columns.Add("AverageCost", GetType(Decimal))
        Dim tblProductCashBack As DataTable = Unkeyed(Table(dsServer, "tblProductCashBack", "ProductID,CountryID,PriceTypeID"))
        tblProductCashBack.Columns.Add("Price", GetType(Decimal))
        tblProductCashBack.Columns.Add("EffectiveDate", GetType(Date))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.LogedInCountryID = 1
            ' As frmProductMatrix opens it for a handset's price on a tariff (double-click on the matrix cell).
            Using frm As New callarel.frmPriceSetup
                frm.iHandsetID = 11
                frm.iTariffID = 21
                frm.sHandsetName = "Nokia 3310"
                frm.sTariffName = "EE 24m"
                frm.dDate = Date.Today
                frm.iNetworkID = 3
                frm.iSupplierID = 9
                frm.bFuture = True
                frm.bFromHandsetTarrif = True
                frm.sSupplier = "EE"
                frm.iSelectedOptionID = 1
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The heading joins the handset and tariff names with today's date in
                ' day/short-month/year form.
                Assert.Equal("Nokia 3310 / EE 24m (As of " & Format(Date.Today, "dd/MMM/yyyy") & ")", Member(Of Label)(frm, "Label3").Text)
                ' The price box is already ticked when the form opens.
                Assert.True(Member(Of CheckBox)(frm, "chkPrice").Checked)

                ' Its first price, 32.50 before VAT, from tomorrow.
                Member(Of TextBox)(frm, "txtSellingPriceExVat").Text = "32.50"
                Member(Of DateTimePicker)(frm, "dtpPriceDate").Value = Date.Today.AddDays(1)
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully Updated."}, lstMessages)
                ' bSavedData is True after the save.
                Assert.True(frm.bSavedData)
                Assert.Contains("HandSetTariffPriceSave dsChanges=DataSet[tblHandSetTariffPriceCountry(1)]", oLog.ToString())
                ' Read back for handset 11 and tariff 21. The single stored row is the saved
                ' price.
                Dim drSaved As DataRow = Common.oWS.HandSetTariffPriceCountryList(11, 21, Date.Today, 1, 0, 1, "D1").Tables("tblHandSetTariffPriceCountry").Rows(0)
                Assert.Equal(32.5D, CDec(drSaved("Price")))
                Assert.Equal(Date.Today.AddDays(1), CDate(drSaved("EffectiveDate")))
                ' ChannelID 1 matches the iSelectedOptionID of 1 set on the form.
                Assert.Equal(1, CInt(drSaved("ChannelID")))
                ' The form shows 39.00 including VAT, the 32.50 × 1.2 worked out above.
                Assert.Equal("39.00", Member(Of TextBox)(frm, "txtSellingPriceIncVat").Text)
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
    Public Sub PriceSetup_APriceInWordsIsRefusedAndNothingSaved()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' An empty DataSet is served, so the screen loads with no tables.
        Dim oServer As CalritroServices.Server = StartServer(New DataSet("Server"), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmPriceSetup
                frm.iHandsetID = 11
                frm.iTariffID = 21
                frm.dDate = Date.Today
                frm.iSupplierID = 9
                frm.bFromHandsetTarrif = True
                frm.Show()
                Application.DoEvents()
                ' Whatever messages loading raised against the empty data are discarded. Only the
                ' save's message is checked.
                lstMessages.Clear()
                Member(Of CheckBox)(frm, "chkPrice").Checked = True
                Member(Of TextBox)(frm, "txtSellingPriceExVat").Text = "thirty"
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Exactly this message, with the screen's own spelling.
                Assert.Equal({"Please enter numaric value to selling price."}, lstMessages)
                ' No price save reached the server.
                Assert.DoesNotContain("HandSetTariffPriceSave", oLog.ToString())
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
    Public Sub ProductMatrix_ShowsTheHandsetsTariffPricesAndOpensAPricesSetup()
        Dim dsServer As New DataSet("Server")
        ' The categories first: the screen reads the first table of the supplier's category list.
        Dim tblCategory As DataTable = Unkeyed(Table(dsServer, "tblProductCategory", "ProductCategoryID", "bTariffCategory", "Name"))
        tblCategory.Rows.Add(5, False, "Smartphones")
        ' networksupplierID is a text column here holding a comma-joined pair.
        Table(dsServer, "tblSupplier", "SupplierID", , "networksupplierID,NetworkSupplier").Rows.Add(9, "3,9", "EE")
        Unkeyed(Table(dsServer, "tblConnectionType", "ConnectionTypeID", , "Name")).Rows.Add(1, "New")
        Unkeyed(Table(dsServer, "tblBusinessType", "BusinessTypeID", , "Name")).Rows.Add(1, "Consumer")
        Unkeyed(Table(dsServer, "tblCommissionName", "CommissionNameID", , "Name"))
        ' The matrix the server works out: a handset's price on each tariff, one column a tariff.
        Dim tblView As DataTable = dsServer.Tables.Add("PriceView")
        tblView.Columns.Add("Handset", GetType(String))
        tblView.Columns.Add("HandsetID", GetType(Integer))
        ' The tariff ID is stored as the string "21" in the column's extended properties.
        With tblView.Columns.Add("EE 24m", GetType(Decimal))
            .ExtendedProperties("TariffID") = "21"
        End With
        tblView.ExtendedProperties("Methods") = "HansetTariffMetrixForAddonByte"
        ' Handset 11 costs 30 on that tariff.
        tblView.Rows.Add("Nokia 3310", 11, 30D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sSetup As String = Nothing
        ' The price setup of the cell double-clicked: its heading, then closed.
        Dim oSetup As Timer = WhenOpen("frmPriceSetup", Sub(f)
                                                            sSetup = Member(Of Label)(f, "Label3").Text
                                                            f.Close()
                                                        End Sub)
        Try
            SignedIn(iPort)
            ' Empty settings and a one-country list are what this screen reads from the session.
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.CountryList = New DataSet
            Table(cSession.CountryList, "tblCountry", "CountryID", , "Name").Rows.Add(1, "United Kingdom")
            ' As the main window's Product Matrix button opens it (frmMain.19).
            Using oMain As New Form, frm As New callarel.frmProductMatrix()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The ex-VAT view is chosen before searching.
                Member(Of RadioButton)(frm, "RdoPriceViewExVat").Checked = True
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Contains("HansetTariffMetrixForAddonByte", oLog.ToString())
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvProductMatrix")
                ' The cell is found by the tariff's column name and holds the price 30.
                Assert.Equal(30D, CDec(dgv.Rows(0).Cells("EE 24m").Value))

                ' OnCellContentDoubleClick is protected, so it is called by reflection on the
                ' tariff cell of row 0. oSetup reads the opened form's heading and closes it
                ' before Invoke returns.
                dgv.GetType().GetMethod("OnCellContentDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("EE 24m").Index, 0)})
                Assert.Equal("Nokia 3310 / EE 24m (As of " & Format(Date.Today, "dd/MMM/yyyy") & ")", sSetup)
                ' The price list call names handset 11 from the row's HandsetID and tariff 21 from
                ' the column's TariffID property.
                Assert.Contains("HandSetTariffPriceCountryList iHandSetID=11 iTarrifID=21", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oSetup.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = Nothing
            cSession.CountryList = Nothing
            SignedOut()
        End Try
    End Sub

End Class
