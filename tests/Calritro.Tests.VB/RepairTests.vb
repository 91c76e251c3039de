' Drives the repair order screens end to end through their real forms against a local
' CalritroServices server, with the session set up as a signed-in user. Each test writes the
' server's data file from DataTables, fills cSession, and points Console output at a StringWriter
' so the server's logged service calls can be read back. It also starts a timer that answers and
' records every message box. The screen is worked through reflection into its private controls,
' simulated key-ups and DoEvents, and each Finally stops the timers and server, restores Console,
' deletes the file and clears the shared session. Option Compare Text makes the = and <> string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common
Imports Calritro.View.Repair

''' <summary>
''' Calritro.View.Repair (009): the repair order screen through its presenter (002), against the
''' server stand-in (stubs/CalritroServices).
''' </summary>
<Collection("Sign-in settings")>
Public Class RepairTests

    ''' <summary>Answers each message box shown meanwhile (Cancel, or eAnswer) and keeps its text (Mono's message box form).</summary>
    Private Shared Function CloseMessageBoxes(ByVal lstShown As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.Cancel) As Timer
        ' A Windows Forms timer ticks on the UI thread's message loop, including the loop a modal
        ' message box runs, so it reaches the box while the code that showed it is still blocked.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' The open forms are copied to a list first, because closing a
                                    ' box inside the loop would change OpenForms while it is being
                                    ' enumerated.
                                    For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                        ' The box is matched by its type name, not by its type, so
                                        ' any open form whose type name contains "MessageBox" is
                                        ' answered.
                                        If oOpen.GetType.Name.Contains("MessageBox") Then
                                            ' This takes the first non-public string instance
                                            ' field whose name contains "text" (an ordinal,
                                            ' case-sensitive match). If there is no such field,
                                            ' the window caption is recorded instead.
                                            Dim oText As FieldInfo = oOpen.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).FirstOrDefault(Function(f) f.FieldType Is GetType(String) AndAlso f.Name.Contains("text"))
                                            lstShown.Add(If(oText Is Nothing, oOpen.Text, CStr(oText.GetValue(oOpen))))
                                            ' Setting DialogResult on a modal form closes it and
                                            ' makes ShowDialog return that value, so the code
                                            ' under test carries on as if the user had pressed
                                            ' eAnswer.
                                            oOpen.DialogResult = eAnswer
                                        End If
                                    Next
                                End Sub
        ' The timer keeps answering and appending to lstShown until the caller stops it, so every
        ' test stops it in its Finally.
        oTimer.Start()
        Return oTimer
    End Function

    Private Shared Function StartServer(Optional ByVal sDataFile As String = Nothing) As CalritroServices.Server
        ' This is the folder of the assembly that holds CalritroServices.Server, taken from its
        ' CodeBase URI. The default data.xml is read from there when no data file is given.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(If(sDataFile, Path.Combine(sFolder, "data.xml")), {sFolder})
        ' Listening on port 0 lets the system pick a free loopback port. Its number is read, and
        ' the listener is stopped so the server can bind that port itself.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' Common.oWS is shared by the whole screen, so replacing it redirects every main web
        ' service call to this server.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        ' As the sign-in does, the API services are pointed at the server.
        For Each eService As APIServices In {APIServices.Utility, APIServices.StockAPI, APIServices.Customer, APIServices.RepairOrder}
            Common.SetAPIServiceURL(eService)
        Next
        ' The caller owns the server and must Stop it. The session values set here are cleared by
        ' SignedOut or by the test's own Finally.
        Return oServer
    End Function

    ''' <summary>
    ''' Reads a named instance member of the object's runtime type, public or not. Tests use it to
    ''' reach the designer's private controls and stage objects.
    ''' </summary>
    Private Shared Function Member(Of T)(ByVal oOwner As Object, ByVal sName As String) As T
        Dim oProperty As PropertyInfo = oOwner.GetType.GetProperty(sName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
        ' A property is tried first, so a property and a field with the same name resolve to the
        ' property. When neither exists, GetField returns Nothing and the GetValue call throws.
        If oProperty IsNot Nothing Then Return CType(oProperty.GetValue(oOwner), T)
        ' CType converts the boxed value to T, so asking for the wrong control type fails with a
        ' cast error rather than returning Nothing.
        Return CType(oOwner.GetType.GetField(sName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oOwner), T)
    End Function

    ''' <summary>The user types into a box and presses Enter.</summary>
    Private Shared Sub Scan(ByVal txtScan As TextBox, ByVal sText As String)
        txtScan.Text = sText
        ' OnKeyUp is protected, so it is invoked through reflection. It raises the box's KeyUp
        ' handlers with Enter as the key, without focus and without any KeyDown or KeyPress.
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txtScan, {New KeyEventArgs(Keys.Enter)})
        ' Pumping messages lets anything the handler queued run before the test asserts on the
        ' screen.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds a table named sName to ds, with the integer columns first, then the text columns, then
    ''' the sOthers columns of oOtherType, each in the order listed. Rows.Add takes positional
    ''' values, so a row's values must follow this order. For example, ("tblAccess", "", "",
    ''' "AccessPermited", Boolean) gives a single Boolean column.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sTexts As String = "", Optional ByVal sOthers As String = "", Optional ByVal oOtherType As Type = Nothing) As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' Splitting an empty list yields one empty name, and the Where drops it, so "" means no
        ' columns of that kind.
        For Each sColumn As String In sIntegers.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In sTexts.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, GetType(String))
        Next
        For Each sColumn As String In sOthers.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, oOtherType)
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' The serial of the phone sold on sale 501, scanned first in nearly every test. The
    ''' unknown-item test scans a different serial.
    ''' </summary>
    Private Const SoldSerial As String = "350000000000002"

    ''' <summary>
    ''' The server's data file: the phone PH-1 (serial SoldSerial, trackable item 77) sold on sale
    ''' 501 to the company customer 9, with the API's objects held by the paths of their values; the
    ''' signed-in user holds every right the screen asks the server about.
    ''' </summary>
    Private Shared Function ServerData(ByVal dsServer As DataSet, Optional ByVal oNote As Object = "") As String
        ' Values map positionally: the seven integers (501, 77, 9, 2, 601, 1, 11), then the six
        ' texts, with oNote in the note column. Product 11 is the one that comes back as the
        ' charge product when the phone is replaced.
        Table(dsServer, "tblSaleOrder", "ObjectID,TrackableItemID,Customer.ObjectID,Customer.TypeID,SaleOrderDetails.ObjectID,SaleOrderDetails.Quantity,SaleOrderDetails.Product.ObjectID",
              "OrderReference,TrackableNo,Customer.Reference,Customer.CompanyName,SaleOrderDetails.Note,SaleOrderDetails.Product.ProductCode").Rows.Add(501, 77, 9, 2, 601, 1, 11, "SO501", SoldSerial, "C9", "Acme Ltd", oNote, "PH-1")
        ' Only the first three columns are given, so the address, contact and VAT-exempt columns
        ' are left as DBNull.
        Table(dsServer, "tblCustomer", "CustomerID,CustomerTypeID", "CustomerName,HouseName,AddressLine1,AddressLine2,AddressLine3,AddressLine4,AddressLine5,Town,State,Country,PostCode,Email,Mobile", "bMarkAsVatExempt", GetType(Boolean)).Rows.Add(9, 2, "Acme Ltd")
        ' A single row that holds True, with no other columns.
        Table(dsServer, "tblAccess", "", "", "AccessPermited", GetType(Boolean)).Rows.Add(True)
        ' GetTempFileName creates an empty file. WriteXml then overwrites it, and every test
        ' deletes it in its Finally.
        Dim sDataFile As String = Path.GetTempFileName()
        ' The schema is written inline so the column types travel with the data. Any tables the
        ' caller added to dsServer beforehand go into the same file.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Return sDataFile
    End Function

    ''' <summary>
    ''' The session as frmLogin leaves it: user 1 at site 1, whose locations are the repair bench (3,
    ''' the default repair location) and the shop floor (4, the loan phones' location).
    ''' </summary>
    Private Shared Sub SignedIn()
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        ' The cache starts empty. StockInCache, or a test itself, adds the tables a scan needs.
        cSession.dsCache = New DataSet
        cSession.SystemSettings = New DataSet
        ' Setting 1023 is "0" here, while the unknown-item test sets it to "1".
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", "Value").Rows.Add(1023, "0")
        ' The employee function set has no tables at all in this session.
        cSession.EmployeeFunction = New DataSet
        cSession.LocationList = New DataSet
        ' Five integer columns come before Name, so each row lists the IDs and 0/1 flags first.
        ' Location 3 is flagged as the default repair location, and 4 as the default loan location
        ' and a loan location.
        With Table(cSession.LocationList, "tblLocation", "LocationID,SiteID,isDefaultRepairLocationID,isDefaultLoanPhoneLocation,IsLoanLocation", "Name")
            .Rows.Add(3, 1, 1, 0, 0, "Repair bench")
            .Rows.Add(4, 1, 0, 1, 1, "Shop floor")
        End With
    End Sub

    ''' <summary>
    ''' The stock in the session's cache as the sign-in loads it: the replacement PH-2 (88) at the
    ''' bench, the loan phone LN-1 (99) on the shop floor, both tracked by their serial (format 1).
    ''' </summary>
    Private Shared Sub StockInCache()
        ' The Decimal price and tax columns are added after the Boolean, so each product row ends
        ' with SellingPrice, CostPrice and taxrate.
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductClassID,ProductTypeID", "ProductCode,Name", "bTrackable", GetType(Boolean))
        For Each sColumn As String In {"SellingPrice", "CostPrice", "taxrate"}
            cSession.dsCache.Tables("tblProduct").Columns.Add(sColumn, GetType(Decimal))
        Next
        ' PH-2 sells at 300. That price is what the replacement test expects to see formatted as
        ' "£300.00" and charged as Price=300.
        cSession.dsCache.Tables("tblProduct").Rows.Add(21, 1, 1, "PH-2", "Phone two", True, 300D, 200D, 20D)
        cSession.dsCache.Tables("tblProduct").Rows.Add(31, 1, 1, "LN-1", "Loan phone", True, 50D, 40D, 20D)
        Table(cSession.dsCache, "tblProductBarcode", "ProductID", "Barcode")
        ' Format1 holds each item's serial. Items 88 and 99 sit at locations 3 and 4, which
        ' SignedIn defines.
        Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID,LocationID,SupplierID", "Format1", "isAvailableForSale", GetType(Boolean))
        cSession.dsCache.Tables("tblTrackableItem").Rows.Add(88, 21, 1, 3, 0, "350000000000088", True)
        cSession.dsCache.Tables("tblTrackableItem").Rows.Add(99, 31, 1, 4, 0, "350000000000099", True)
        ' Product class 1, the class of both products, is tracked by format 1, the only format
        ' defined.
        Table(cSession.dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID").Rows.Add(1, 1)
        Table(cSession.dsCache, "tblTrackableFormat", "TrackableFormatID").Rows.Add(1)
    End Sub

    ''' <summary>
    ''' Clears the service client, server path, session data sets and signed-in IDs that SignedIn
    ''' and StartServer set, so the next test in the collection starts from them empty.
    ''' </summary>
    Private Shared Sub SignedOut()
        Common.oWS = Nothing
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.LocationList = Nothing
        cSession.dsCache = Nothing
        cSession.LogedInEmployeeID = 0
        cSession.LogedInSiteID = 0
    End Sub

    ''' <summary>The lines the stand-in logged for a repair order service method.</summary>
    Private Shared Function Received(ByVal oLog As StringWriter, ByVal sMethod As String) As String()
        ' The captured output is split into non-empty lines, kept in log order, so Last is the
        ' most recent call. The prefix ends with a space, so one method name cannot match a longer
        ' one that starts with it.
        Return oLog.ToString.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("wsRepairOrderAPI " & sMethod & " ")).ToArray()
    End Function

    ''' <summary>
    ''' As a user runs a repair from frmMain's Repair Order button: the phone sold on sale 501 is
    ''' scanned and booked in (received at the bench, in-house repair) and saved; later the order
    ''' is opened again through Open (frmRepairOrderSearch, by its serial), booked back in as
    ''' repaired and returned to the customer, and saved again.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_IsBookedInRepairedAndReturnedToTheCustomer()
        Dim sDataFile As String = ServerData(New DataSet)
        SignedIn()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        ' The synchronized wrapper serialises writes to the log from any thread.
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        ' The closer starts before the form opens, so boxes shown while the screen loads are
        ' answered too.
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        ' Open's search box: the serial is searched, the order found is ticked and taken.
        Dim oSearcher As New Timer With {.Interval = 150}
        AddHandler oSearcher.Tick, Sub()
                                       Dim frmSearch As frmRepairOrderSearch = System.Windows.Forms.Application.OpenForms.OfType(Of frmRepairOrderSearch)().FirstOrDefault()
                                       ' The timer polls every 150 ms and does nothing until the
                                       ' search form is both open and visible.
                                       If frmSearch Is Nothing OrElse Not frmSearch.Visible Then Exit Sub
                                       ' It is stopped before any click, so the search's own
                                       ' message loop cannot fire this handler a second time.
                                       oSearcher.Stop()
                                       frmSearch.Controls.Find("txtTrackableNo", True)(0).Text = SoldSerial
                                       CType(frmSearch.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                                       ' Every result the search returned is ticked. Here that is
                                       ' only the order saved in the first part of the test.
                                       For Each oFound As Calritro.View.RepairView.RepairOrderSearchResult In Member(Of DataGridView)(frmSearch, "dgvDetails").DataSource
                                           oFound.IsSelected = True
                                       Next
                                       ' OK closes the search with the ticked orders, and the
                                       ' repair screen loads them.
                                       CType(frmSearch.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                   End Sub
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Dim oReceive As ItemReceiveFromCustomer = Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer")
                ' Scanning a sold serial opens the receive stage on its own.
                Assert.True(Member(Of BarTender.GroupPane)(oForm, "itemReceiveFromCustomerGP").Checked)
                ' A received item is not saved before the user says where it was put.
                Member(Of ComboBox)(oReceive.ucItemLocation, "cmbLocation").SelectedValue = 0
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' The refusal is the only box shown, with its exact text, and the item named as
                ' code and serial.
                Assert.Equal({"Select the receive location from customer for :" & Environment.NewLine & "PH-1 - " & SoldSerial}, lstShown.ToArray())
                ' The refused save never reaches the server, so nothing is logged for it.
                Assert.Empty(Received(oLog, "RepairOrderSave"))
                ' The list is cleared so the next assertion sees only the boxes shown by the
                ' second save.
                lstShown.Clear()
                ' 3 is the repair bench location from SignedIn.
                Member(Of ComboBox)(oReceive.ucItemLocation, "cmbLocation").SelectedValue = 3
                oReceive.inhouseRepairGP.Checked = True
                Member(Of ComboBox)(oReceive.inhouseRepair.ucItemLocation, "cmbLocation").SelectedValue = 3
                Member(Of TextBox)(oForm, "txtDefectNotes").Text = "Cracked screen"
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                ' Single holds because the refused save was never sent.
                Dim sBookedIn As String = Received(oLog, "RepairOrderSave").Single()
                ' Each expected token is bounded by "{" or spaces, so for example ID=3 cannot
                ' match ID=30. The logged order begins with its customer.
                Assert.Contains("{Customer.ObjectID=9 ", sBookedIn)
                Assert.Contains(" ObjectState=Add ", sBookedIn)
                Assert.Contains(" RepairOrderItems.IsItemReceivedFromCustomer=True ", sBookedIn)
                Assert.Contains(" RepairOrderItems.CustomerItemReceivedLocation.ID=3 ", sBookedIn)
                Assert.Contains(" RepairOrderItems.IsRepairInHouse=True ", sBookedIn)
                Assert.Contains(" RepairOrderItems.RepairInHouseLocation.ID=3 ", sBookedIn)
                Assert.Contains(" RepairOrderItems.DefectDescription=Cracked screen ", sBookedIn)
                oForm.Close()
            End Using
            lstShown.Clear()

            ' A new form instance, so everything checked below must come back from the saved order
            ' on the server.
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' The searcher is started only now, so it acts on the search form that Open shows
                ' and on nothing earlier.
                oSearcher.Start()
                ' Open (F5 and the tool strip take this way).
                oForm.tsMenu_ItemClicked(oForm.tsMenu, New ToolStripItemClickedEventArgs(oForm.tsbtnOpen))
                System.Windows.Forms.Application.DoEvents()
                Dim oReceive As ItemReceiveFromCustomer = Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer")
                ' The stage, location and defect notes are read back from the order that Open
                ' loaded.
                Assert.True(oReceive.inhouseRepairGP.Checked)
                Assert.Equal(3, oReceive.inhouseRepair.ucItemLocation.SelectedItemLocationID)
                Assert.Equal("Cracked screen", Member(Of TextBox)(oForm, "txtDefectNotes").Text)
                oReceive.inhouseRepair.itemRepairedGP.Checked = True
                ' 4 is the shop floor location.
                Member(Of ComboBox)(oReceive.inhouseRepair.itemRepaired.ucItemLocation, "cmbLocation").SelectedValue = 4
                Member(Of BarTender.GroupPane)(oForm, "itemReturnToCustomerGP").Checked = True
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                ' The log holds both saves, and the second is the last one.
                Dim sReturned As String = Received(oLog, "RepairOrderSave").Last()
                Assert.Contains(" ObjectState=Update ", sReturned)
                Assert.Contains(" RepairOrderItems.IsItemRepaired=True ", sReturned)
                Assert.Contains(" RepairOrderItems.ItemMovedLocation.ID=4 ", sReturned)
                Assert.Contains(" RepairOrderItems.IsItemReturedToCustomer=True ", sReturned)
                oForm.Close()
            End Using
        Finally
            ' The timers are stopped before the server, and Console is restored before the file is
            ' deleted and the session is cleared.
            oCloser.Stop()
            oSearcher.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A new order on the main window's Repair Order screen (callarel's): the customer found by
    ''' company in the customer search is taken as the order's customer, and once the phone sold to
    ''' them is scanned the order offers its charges (Add more charges).
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_NewOrderTakesTheSearchedCustomerAndOffersItsCharges()
        Dim dsServer As New DataSet
        ' The customer search table is added before ServerData, so it is written into the same
        ' data file.
        Table(dsServer, "tblCustomerSearch", "CustomerID,CustomerTypeID", "CustomerReference,OrganisationName").Rows.Add(9, 2, "C9", "Acme Ltd")
        Dim sDataFile As String = ServerData(dsServer)
        SignedIn()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        ' The customer search: the company is searched, and the customer found taken.
        Dim oPicker As New Timer With {.Interval = 150}
        AddHandler oPicker.Tick, Sub()
                                     Dim frmSearch As callarel.frmCustomerSearchSimple = System.Windows.Forms.Application.OpenForms.OfType(Of callarel.frmCustomerSearchSimple)().FirstOrDefault()
                                     If frmSearch Is Nothing OrElse Not frmSearch.Visible Then Exit Sub
                                     oPicker.Stop()
                                     ' Only part of the company name is entered, so the search has
                                     ' to match on a partial name.
                                     frmSearch.Controls.Find("txtCompany", True)(0).Text = "Acme"
                                     CType(frmSearch.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                                     ' Select takes the row found and closes the search, returning
                                     ' its customer to the order.
                                     CType(frmSearch.Controls.Find("btnSelect", True)(0), Button).PerformClick()
                                 End Sub
        Try
            Using oForm As New callarel.frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                oPicker.Start()
                ' The link's handler is called directly, with no event arguments, and opens the
                ' customer search modally.
                oForm.lnklblCustomer_LinkClicked(Member(Of LinkLabel)(oForm, "lnklblCustomer"), Nothing)
                System.Windows.Forms.Application.DoEvents()
                ' 9 is the CustomerID of the single search row.
                Assert.Equal(9, oForm.CustomerID)
                Assert.Equal("Acme Ltd", Member(Of LinkLabel)(oForm, "lnklblCustomer").Text)
                Scan(oForm.txtScanItem, SoldSerial)
                ' Scanning the phone sold to this customer enables the charges button, and no box
                ' is shown along the way.
                Assert.True(Member(Of Button)(oForm, "btnAddMoreCharges").Enabled)
                Assert.Empty(lstShown)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oPicker.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The customer waiting on a repair takes a loan phone from the shop floor and a replacement
    ''' phone from stock, each by scanning its serial in its stage; the order is saved with both and
    ''' with the charges of the exchange (the original returned, the replacement sold).
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_IssuesALoanPhoneAndAReplacementByTheirScannedSerials()
        Dim dsServer As New DataSet
        ' The replacement is still free for sale when the order is saved.
        Table(dsServer, "tblProductAvailability1", "TrackableItemID,ProductID,ItemStatusID").Rows.Add(88, 21, 2)
        Dim sDataFile As String = ServerData(dsServer)
        SignedIn()
        ' The loan and replacement serials belong to the cache's items 99 and 88.
        StockInCache()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Dim oReceive As ItemReceiveFromCustomer = Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer")
                Member(Of ComboBox)(oReceive.ucItemLocation, "cmbLocation").SelectedValue = 3

                Member(Of BarTender.GroupPane)(oForm, "issueLoanItemGP").Checked = True
                ' This serial is item 99, product LN-1 on the shop floor.
                Scan(Member(Of IssueLoanItem)(oForm, "issueLoanItem").txtScanItem, "350000000000099")
                Assert.Equal(99, oForm.LoanPhoneTrackableItemID)
                ' The description is the product code and serial, joined by " : ".
                Assert.Equal("LN-1 : 350000000000099", oForm.LoanPhoneDescription)

                Member(Of BarTender.GroupPane)(oForm, "customerReplacementGP").Checked = True
                Scan(Member(Of CustomerReplacement)(oForm, "customerReplacement").txtScanItem, "350000000000088")
                Assert.Equal(88, oForm.CustomerItemReplacedTrackableItemID)
                ' The 300 selling price of PH-2 is shown with the session's currency symbol and
                ' two decimals.
                Assert.Equal("£300.00", oForm.CustomerItemReplacedSellingPriceText)
                ' No box has been shown before the save.
                Assert.Empty(lstShown)

                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                Dim sSaved As String = Received(oLog, "RepairOrderSave").Single()
                Assert.Contains(" RepairOrderItems.IsLoanPhoneIssued=True ", sSaved)
                Assert.Contains(" RepairOrderItems.LoanPhoneTrackableItem.ObjectID=99 ", sSaved)
                Assert.Contains(" RepairOrderItems.IsCustomerItemReplaced=True ", sSaved)
                Assert.Contains(" RepairOrderItems.CustomerItemReplacedTrackableItem.ObjectID=88 ", sSaved)
                ' The original comes back (charge type 3) for the replacement sold (type 2).
                Assert.Contains(" RepairOrderCharges.Product.ObjectID=11 ", sSaved)
                Assert.Contains(" RepairOrderCharges.TypeID=3 ", sSaved)
                ' The path without an index and the path with ".1." tell the two charges apart:
                ' the original taken back first, then the replacement sold.
                Assert.Contains(" RepairOrderCharges.1.Price=300 ", sSaved)
                Assert.Contains(" RepairOrderCharges.1.TypeID=2 ", sSaved)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On an order saved with its loan phone returned to the shop floor, whose return location is then
    ''' locked, a further phone sold to the customer (sale 502) is a new item: its loan return location
    ''' can be chosen.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_ANewItemAfterASavedLoanReturnCanChooseItsReturnLocation()
        Dim dsServer As New DataSet
        ' ServerData writes the file first. A second sale row is then added to its tblSaleOrder,
        ' and the file is rewritten with both sales.
        Dim sDataFile As String = ServerData(dsServer)
        dsServer.Tables("tblSaleOrder").Rows.Add(502, 78, 9, 2, 602, 1, 11, "SO502", "350000000000003", "C9", "Acme Ltd", "", "PH-1")
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        SignedIn()
        StockInCache()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Member(Of ComboBox)(Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer").ucItemLocation, "cmbLocation").SelectedValue = 3
                Member(Of BarTender.GroupPane)(oForm, "issueLoanItemGP").Checked = True
                Dim oLoan As IssueLoanItem = Member(Of IssueLoanItem)(oForm, "issueLoanItem")
                Scan(oLoan.txtScanItem, "350000000000099")
                ' The loan's return stage is opened inside the loan stage, and its location box is
                ' kept so it can be checked after the save.
                oLoan.returnLoanItemGP.Checked = True
                Dim cmbReturn As ComboBox = Member(Of ComboBox)(oLoan.returnLoanItem.ucItemLocation, "cmbLocation")
                cmbReturn.SelectedValue = 4
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                ' Once the saved loan return is on the order, its location box is disabled.
                Assert.False(cmbReturn.Enabled)

                ' Scanning the second serial adds a second item to the order.
                Scan(oForm.txtScanItem, "350000000000003")
                ' Selecting index 1 switches the screen to the new item. CurrentItemNo is 0-based,
                ' so the second item is 1.
                Member(Of ComboBox)(oForm, "cmbItem").SelectedIndex = 1
                Assert.Equal(1, oForm.CurrentItemNo)
                Member(Of BarTender.GroupPane)(oForm, "issueLoanItemGP").Checked = True
                oLoan.returnLoanItemGP.Checked = True
                ' For the new item, the same return location box is enabled again.
                Assert.True(cmbReturn.Enabled)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The booked-in phone is sent to a supplier for repair at a cost of 45 to the customer and
    ''' saved; when it comes back repaired it is returned to the customer, who collects it at
    ''' checkout, where the repair cost is sold to them.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_IsSentToTheSupplierAndCollectedAtCheckout()
        Dim dsServer As New DataSet
        ' The suppliers that take repairs.
        Table(dsServer, "tblReferenceData", "ID", "Name").Rows.Add(40, "FixIt Ltd")
        Dim sDataFile As String = ServerData(dsServer)
        SignedIn()
        ' The repair charge product (product type 8) in the session's cache.
        With Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID", "ProductCode", "TaxRate", GetType(Decimal))
            .Rows.Add(81, 8, "REP", 20D)
        End With
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Dim oReceive As ItemReceiveFromCustomer = Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer")
                Member(Of ComboBox)(oReceive.ucItemLocation, "cmbLocation").SelectedValue = 3
                oReceive.externalRepairGP.Checked = True
                ' 40 is the only supplier in the server's reference data.
                oReceive.externalRepair.cmbSupplier.SelectedValue = 40
                oReceive.externalRepair.ctxtCost.Text = "45.00"
                ' Apply takes the supplier and cost into the stage. Without it the save would not
                ' carry the external repair charge.
                oReceive.externalRepair.btnApply.PerformClick()
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                Dim sSent As String = Received(oLog, "RepairOrderSave").Single()
                Assert.Contains(" RepairOrderItems.IsExternalRepair=True ", sSent)
                Assert.Contains(" RepairOrderItems.ExternalRepairSupplier.ObjectID=40 ", sSent)
                ' There is no trailing space here, so the check matches however many decimals the
                ' price is logged with.
                Assert.Contains(" RepairOrderCharges.Price=45", sSent)
                Assert.Contains(" RepairOrderCharges.Product.ObjectID=81 ", sSent)
                Assert.Contains(" RepairOrderCharges.TypeID=1 ", sSent)
                lstShown.Clear()

                oReceive.externalRepair.itemRepairedGP.Checked = True
                Member(Of ComboBox)(oReceive.externalRepair.itemRepaired.ucItemLocation, "cmbLocation").SelectedValue = 4
                Member(Of BarTender.GroupPane)(oForm, "itemReturnToCustomerGP").Checked = True
                ' Checkout is used instead of Save, so the server logs a checkout call and the
                ' screen shows its own message.
                Member(Of Button)(oForm, "btnCheckout").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Checkout Successfully Completed"}, lstShown.ToArray())
                Dim sCollected As String = Received(oLog, "RepairOrderCheckout").Single()
                Assert.Contains(" ObjectState=Update ", sCollected)
                Assert.Contains(" RepairOrderItems.IsItemRepaired=True ", sCollected)
                Assert.Contains(" RepairOrderItems.IsItemReturedToCustomer=True ", sCollected)
                Assert.Contains(" SaleOrder.SaleOrderDetails.Product.ObjectID=81 ", sCollected)
                ' 54 is the 45 charge with REP's 20 tax rate added: 45 × 1.20 = 54.
                Assert.Contains(" SaleOrder.TotalAmount=54", sCollected)
                lstShown.Clear()
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The booked-in phone is not repaired but refunded: the refund stage takes the amount, which
    ''' becomes the order's refund charge, and checkout sends the order with the sale that takes
    ''' the phone back and pays the customer.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_RefundsTheCustomerAtCheckout()
        Dim sDataFile As String = ServerData(New DataSet)
        SignedIn()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Member(Of ComboBox)(Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer").ucItemLocation, "cmbLocation").SelectedValue = 3
                ' The refund stage is opened on the item received at the bench.
                Member(Of BarTender.GroupPane)(oForm, "issueCustomerRefundGP").Checked = True
                Dim ctxtRefund As TextBox = Member(Of CustomerRefund)(oForm, "customerRefund").ctxtRefundAmount
                ctxtRefund.Text = "120.00"
                ' A key-up of the digit 0 makes the refund box's handler read the amount that was
                ' typed. Enter is not used here.
                GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctxtRefund, {New KeyEventArgs(Keys.D0)})
                Member(Of Button)(oForm, "btnCheckout").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Checkout Successfully Completed"}, lstShown.ToArray())
                Dim sCheckedOut As String = Received(oLog, "RepairOrderCheckout").Single()
                Assert.Contains(" RepairOrderItems.IsCustomerRefunded=True ", sCheckedOut)
                Assert.Contains(" RepairOrderItems.CustomerRefundedAmount=120", sCheckedOut)
                Assert.Contains(" RepairOrderCharges.TypeID=5 ", sCheckedOut)
                ' The refund charge is the amount taken as a negative price.
                Assert.Contains(" RepairOrderCharges.Price=-120", sCheckedOut)
                ' The sale of the checkout takes the phone back into stock and pays out 120.
                Assert.Contains(" SaleOrder.SaleOrderDetails.Quantity=-1 ", sCheckedOut)
                ' 77 is the trackable item of the phone on sale 501.
                Assert.Contains(" SaleOrder.SaleOrderDetails.TrackableItems.ObjectID=77 ", sCheckedOut)
                Assert.Contains(" SaleOrder.TotalAmount=-120", sCheckedOut)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A credit from the supplier ticked with its amount but with no credit note reference: the
    ''' save is refused with the message that asks for both, and nothing is sent.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_RefusesASupplierCreditWithoutItsReference()
        Dim sDataFile As String = ServerData(New DataSet)
        SignedIn()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        Console.SetOut(TextWriter.Synchronized(oLog))
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Dim oReceive As ItemReceiveFromCustomer = Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer")
                Member(Of ComboBox)(oReceive.ucItemLocation, "cmbLocation").SelectedValue = 3
                oReceive.supplierCreditGP.Checked = True
                ' Only the amount is filled in, and the credit note reference is left empty.
                oReceive.supplierCredit.ctxtAmountToAllocate.Text = "10.00"
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' Exactly one box is shown. Its text ends with the item, so only the start is
                ' compared.
                Assert.Single(lstShown)
                Assert.StartsWith("Enter supplier credited amount and credit note reference for :", lstShown(0))
                Assert.Empty(Received(oLog, "RepairOrderSave"))
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Console.SetOut(oOut)
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A replacement saved on the order by mistake is removed (Remove, answered Yes): the two charges
    ''' it put on the order, the replacement sold and the original taken back, come off with it.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_RemovingTheReplacementTakesItsChargesOff()
        Dim dsServer As New DataSet
        Table(dsServer, "tblProductAvailability1", "TrackableItemID,ProductID,ItemStatusID").Rows.Add(88, 21, 2)
        Dim sDataFile As String = ServerData(dsServer)
        SignedIn()
        StockInCache()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        ' The closer answers Yes, which accepts the removal prompt. The earlier "Successfully
        ' Saved" box is answered the same way.
        Dim oCloser As Timer = CloseMessageBoxes(lstShown, DialogResult.Yes)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Member(Of BarTender.GroupPane)(oForm, "customerReplacementGP").Checked = True
                Dim oReplacement As CustomerReplacement = Member(Of CustomerReplacement)(oForm, "customerReplacement")
                Scan(oReplacement.txtScanItem, "350000000000088")
                Member(Of ComboBox)(Member(Of ItemReceiveFromCustomer)(oForm, "itemReceiveFromCustomer").ucItemLocation, "cmbLocation").SelectedValue = 3
                Member(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' After the save the order holds two charges, in this order: type 3 (the original
                ' taken back) and type 2 (the replacement sold).
                Assert.Equal({3, 2}, oForm.RepairOrder.RepairOrderCharges.Select(Function(c) c.TypeID))
                ' Every charge carries a positive ObjectID once it has been saved.
                Assert.All(oForm.RepairOrder.RepairOrderCharges, Sub(c) Assert.True(c.ObjectID > 0))
                oReplacement.btnRemoveSelected.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' Both boxes are recorded, in the order they were shown.
                Assert.Equal({"Successfully Saved", "Are you sure you want to remove this item?"}, lstShown.ToArray())
                Assert.Equal(0, oForm.CustomerItemReplacedTrackableItemID)
                Assert.Empty(oForm.RepairOrder.RepairOrderCharges)
                lstShown.Clear()
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a minimal session by hand: setting 1023 set to "1", an empty employee-function table,
    ''' and locations with no loan location. It starts the server on its default data file, then
    ''' checks that the screen's stages stay disabled both before any scan and after scanning a
    ''' serial the server has no sale for.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_KeepsItsStagesClosedWhenTheScannedItemIsUnknown()
        cSession.SystemSettings = New DataSet
        With cSession.SystemSettings.Tables.Add("tblSystemSetting")
            .Columns.Add("SystemSettingID", GetType(Integer))
            .Columns.Add("Value", GetType(String))
            .Rows.Add(1023, "1")
        End With
        cSession.EmployeeFunction = New DataSet
        With cSession.EmployeeFunction.Tables.Add("tblEmployeeFunction")
            .Columns.Add("FunctionID", GetType(Integer))
            .Columns.Add("bIsOverride", GetType(Boolean))
        End With
        ' The site's locations, as the sign-in loads them (none is the loan phones' location).
        cSession.LocationList = New DataSet
        With cSession.LocationList.Tables.Add("tblLocation")
            .Columns.Add("LocationID", GetType(Integer))
            .Columns.Add("isDefaultLoanPhoneLocation", GetType(Integer))
        End With
        Dim lstShown As New List(Of String)
        ' With no file given, the server reads data.xml beside its assembly, so there is no
        ' temporary file to delete afterwards.
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Assert.Empty(lstShown)
                ' The six stages of a repair (not expected, receive, replacement, return, refund,
                ' loan) stand in the stage bar, closed until an item is on the order.
                Dim gpbDetails As BarTender.GroupPaneBar = CType(oForm.Controls.Find("gpbDetails", True)(0), BarTender.GroupPaneBar)
                Dim lstStages As List(Of BarTender.GroupPane) = gpbDetails.Controls.OfType(Of BarTender.GroupPane)().ToList()
                ' Both name lists are sorted before comparing, so the check ignores the order of
                ' the panes in the bar.
                Assert.Equal({"itemNotExpectedGP", "itemReceiveFromCustomerGP", "customerReplacementGP", "itemReturnToCustomerGP", "issueCustomerRefundGP", "issueLoanItemGP"}.OrderBy(Function(s) s), lstStages.Select(Function(g) g.Name).OrderBy(Function(s) s))
                Assert.All(lstStages, Sub(g) Assert.False(g.Enabled))

                ' A serial the server knows no sale of: the user is told, nothing opens.
                Dim txtScan As TextBox = oForm.txtScanItem
                txtScan.Text = "350000000000001"
                ' Unlike Scan, this calls the form's own private KeyUp handler directly, with the
                ' scan box as sender.
                Dim oKeyUp As MethodInfo = GetType(frmRepairOrder).GetMethod("txtScanItem_KeyUp", BindingFlags.NonPublic Or BindingFlags.Instance)
                oKeyUp.Invoke(oForm, {txtScan, New KeyEventArgs(Keys.Enter)})
                System.Windows.Forms.Application.DoEvents()
                ' The only box shown is the not-found message.
                Assert.Equal({"Item Not Found"}, lstShown.ToArray())
                Assert.All(lstStages, Sub(g) Assert.False(g.Enabled))
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            ' Only the values this test set are cleared, since it never set the cache or the
            ' signed-in IDs.
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
            cSession.SystemSettings = Nothing
            cSession.EmployeeFunction = Nothing
            cSession.LocationList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The phone was sold on a sale line with no note (no insurer named): once it is scanned, the
    ''' item's sale details are shown with its sale order and no insurer.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_ShowsTheSaleOfAnItemSoldWithNoNote()
        ' The note is DBNull, so the sale line carries a null note rather than an empty string.
        Dim sDataFile As String = ServerData(New DataSet, DBNull.Value)
        SignedIn()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Scan(oForm.txtScanItem, SoldSerial)
                Assert.True(Member(Of Panel)(oForm, "pnlSelectedItemSaleDetails").Visible)
                Assert.Equal("SO501", Member(Of LinkLabel)(oForm, "lnklblSaleOrderRef").Text)
                ' With no note, the insurer label is left empty.
                Assert.Equal("", Member(Of Label)(oForm, "lblInsuredBy").Text)
                Assert.Empty(lstShown)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The screen opened while the server cannot be reached: its load fails, and the user is told
    ''' so rather than left with a half-set screen.
    ''' </summary>
    <Fact>
    Public Sub RepairOrder_TellsTheUserWhenTheScreenCannotLoad()
        Dim sDataFile As String = ServerData(New DataSet)
        SignedIn()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        ' The server is stopped before the form opens, so every call made while the screen loads
        ' fails to connect.
        oServer.Stop()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' Only containment is checked, so other boxes may also have been shown as long as
                ' one of them names the ConnectFailure.
                Assert.Contains(lstShown, Function(m) m.Contains("ConnectFailure"))
                oForm.Close()
            End Using
        Finally
            ' The server is not stopped again here, because it was already stopped before the form
            ' opened.
            oCloser.Stop()
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

End Class
