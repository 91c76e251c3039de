' Drives the picker forms that the connection wizards and the deal item screen open, each against
' a CalritroServices.Server running on a free loopback port over a data file written from a
' DataSet the test builds. StartServer writes that data, sends Console output into a StringWriter
' so the server's call lines land there, starts the server and fills cSession and Common.oWS as a
' user signed in at site 4. StopServer undoes all of this and runs in each test's Finally. CallOf
' picks one logged call out of that writer so its arguments can be checked, and Control finds a
' form's child by name for the grid and button steps.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Calritro.View.Common

''' <summary>
''' The pickers the contract wizards open (tariff/handset search, SIM list, customer search with a
''' result already in hand), against the server stand-in, signed in as frmLogin leaves the session.
''' The wizard that opens each picker is stood for by a form with the member the picker hands its
''' choice to, as the wizards and the deal item screen have it.
''' </summary>
Public Class ConnectionPickersTests

    ''' <summary>A connection wizard as the pickers see it: the members they hand the choice to.</summary>
    Public Class WizardOwner
        Inherits Form
        ''' <summary>
        ''' Filled by the two setters below and read back by the assertions once a picker has handed
        ''' over its choice.
        ''' </summary>
        Public Product As Integer()
        Public Commission As Decimal
        Public Customer As DataRow

        ''' <summary>
        ''' Keeps only value and dCommission; dPrice and bDealItem are accepted so the picker's call
        ''' compiles but are not recorded. Because dCommission defaults to -1, a Commission of -1
        ''' after a pick shows the picker passed no commission of its own.
        ''' </summary>
        Public WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1D, Optional ByVal dPrice As Decimal = -1D, Optional ByVal bDealItem As Boolean = False) As Integer()
            Set(ByVal value As Integer())
                Product = value
                Commission = dCommission
            End Set
        End Property

        ''' <summary>
        ''' Receives the customer row the customer search hands over.
        ''' </summary>
        Public WriteOnly Property SaleCustomer As DataRow
            Set(ByVal value As DataRow)
                Customer = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds table sName to ds with the integer columns first, then the text columns, so Rows.Add
    ''' takes values in that order. For example, "ProductID" and "Name,ProductCode" give ProductID,
    ''' Name, ProductCode, which is why rows read (700, name, code). Tables.Add throws if ds already
    ''' has a table of that name.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' Splitting an empty string yields one empty name, and Where drops it, so an omitted
        ' sTexts adds no columns.
        For Each sColumn As String In sIntegers.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In sTexts.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, GetType(String))
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' Searches nested containers as well (the True argument). Index 0 throws when no control has
    ''' the name, and CType throws when it is of another type, so a renamed control fails the test
    ''' at this point.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' Returns the running server and passes the temp data file back through sDataFile, so the
    ''' caller's Finally can hand both to StopServer.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        ' WriteSchema keeps the column types, so the server reads integer IDs back as integers
        ' rather than text.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The server is given the folder the test assembly runs from.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(ConnectionPickersTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Port 0 lets the system pick a free port. The listener is stopped at once and only its
        ' port number is kept for the server.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Redirected before Start, so every line the server writes, including its first, goes to
        ' oLog. Synchronized because the server may write from other threads while the test reads.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        ' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 4.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 4
        cSession.CountryID = 1
        ' The client proxy below uses this URL, so every service call the forms make reaches the
        ' server on iPort.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Return oServer
    End Function

    ''' <summary>
    ''' Undoes StartServer. The server is stopped before the console is restored, so no late log
    ''' line is lost to a writer the next test replaces.
    ''' </summary>
    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        oServer.Stop()
        ' Puts Console back on real standard output, with AutoFlush so nothing stays buffered.
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        ' Clears the signed-in employee, path and proxy, so a later test cannot reach this stopped
        ' port by accident.
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first logged line that contains the method name with a space on each side, so
    ''' one method name does not match a longer name that begins with it. First throws when the call
    ''' was never made, which fails the test.
    ''' </summary>
    Private Shared Function CallOf(ByVal oLog As StringWriter, ByVal sMethod As String) As String
        Return oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" " & sMethod & " "))
    End Function

    <Fact>
    Public Sub TariffSearch_SendsTheWizardsChoicesAndHandsThePickedTariffToTheWizard()
        Dim dsServer As New DataSet("Server")
        ' Table returns the new table, so its first row is added in the same statement. The second
        ' row is added through ds.Tables.
        Table(dsServer, "tblNetwork", "NetworkID", "Name").Rows.Add(21, "EE")
        dsServer.Tables("tblNetwork").Rows.Add(3, "O2")
        ' Columns are ProductID, Name, ProductCode. Both products come back from the search,
        ' giving two grid rows.
        Dim tblProduct As DataTable = Table(dsServer, "tblProduct", "ProductID", "Name,ProductCode")
        tblProduct.Rows.Add(700, "Unlimited 24m", "T700")
        tblProduct.Rows.Add(701, "10GB 12m", "T701")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Try
            ' As the NEW wizard's tariff Browse opens it for a prepay connection (type 2: product
            ' type 1, prepay) with handset 55 chosen, service provider 9, network 21.
            Using oWizard As New WizardOwner, frm As New callarel.frmConnectionProductSearch
                ' The owner is set before the search runs, so the picker hands its choice to
                ' oWizard.
                frm.CalritroOwner = oWizard
                frm.IsOverrideHandsetTariffRestriction = False
                ' The arguments map one by one onto the logged call: 55 to iProductID, True to
                ' iShowTariff=1, 9 to iServiceProviderID, 21 to iNetworkID, 1 to ConnectionTypeID
                ' and True to bprepay. iSiteID=4 comes from the session StartServer filled.
                frm.ConnectionProductSearch(55, True, 9, 21, 1, True)
                Dim sCall As String = CallOf(oLog, "ConnectionProductSearchByConnectionTypeAndPrepay")
                Assert.Contains("iProductID=55", sCall)
                Assert.Contains("iShowTariff=1", sCall)
                Assert.Contains("iNetworkID=21", sCall)
                Assert.Contains("iServiceProviderID=9", sCall)
                Assert.Contains("iSiteID=4", sCall)
                Assert.Contains("ConnectionTypeID=1", sCall)
                Assert.Contains("bprepay=True", sCall)

                frm.Show()
                ' Show queues the load work as messages; DoEvents runs them, so the grid is filled
                ' before it is read.
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvProducts")
                Assert.Equal(2, dgv.Rows.Count)
                ' Row 1 is the second product added, 701, so the wizard must receive {701} rather
                ' than the first row's 700.
                dgv.CurrentCell = dgv.Rows(1).Cells("Name")
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal({701}, oWizard.Product)
                ' The wizard's own pricing applies: its optional arguments stay at "not given".
                Assert.Equal(-1D, oWizard.Commission)
            End Using
        Finally
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub NetworkSelect_WithOnlyTheConnectionsOwnNetworkListedOffersNotSetAndNoError()
        Dim dsServer As New DataSet("Server")
        ' Network 21 is the only network the server knows, which is the connection's own network.
        Table(dsServer, "tblNetwork", "NetworkID", "Name").Rows.Add(21, "EE")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim lstMessages As New List(Of String)
        ' The returned timer is disposed in Finally, and lstMessages must stay empty for the test
        ' to pass.
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' Opened for a connection on network 21, which the list leaves out.
            Using frm As New callarel.frmNetworkSelect("07700 900123")
                ' Set before Show, so the load already knows which network to leave out.
                frm.NetworkID = 21
                frm.Show()
                Application.DoEvents()
                Dim dvNetworks As DataView = CType(Control(Of ComboBox)(frm, "cmbNetwork").DataSource, DataView)
                ' Network 21 is filtered out, so the list holds only the entry with ID 0.
                Assert.Equal({0}, dvNetworks.Cast(Of DataRowView).Select(Function(r) CInt(r("NetworkID"))).ToArray())
            End Using
            Assert.Empty(lstMessages)
        Finally
            ' Disposed before the server stops, so its Tick does not run after the test.
            oAnswer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub SimList_ListsTheDefinitionsSimsOfTheProductAndGivesTheSerialToTheDealScreen()
        Dim dsServer As New DataSet("Server")
        ' Columns are TrackableItemID, ProductID, ProductClassID, then Name and Format7. Format7
        ' holds the serial that the cached tracking row below points to.
        Dim tblSim As DataTable = Table(dsServer, "tblTrackableItem", "TrackableItemID,ProductID,ProductClassID", "Name,Format7")
        ' The list holds the site's other stock too, a handset of no class among it.
        tblSim.Rows.Add(4, 48, Nothing, "Handset", Nothing)
        ' Items 1 and 2 are product 300, the SIM product the picker is opened for.
        tblSim.Rows.Add(1, 300, 5, "EE SIM", "8944000000000000011")
        tblSim.Rows.Add(2, 300, 5, "EE SIM", "8944000000000000029")
        ' Item 3 is product 301 and item 4 is another product, so neither may appear in the grid.
        tblSim.Rows.Add(3, 301, 5, "Nano SIM", "8944000000000000037")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        ' The cached product class tracking: class 5 tracks its serial (format type 2) in format 7.
        Dim dsCacheBefore As DataSet = cSession.dsCache
        cSession.dsCache = New DataSet
        ' Row (5, 2, 7) means class 5, format type 2, format 7, which is what leads the picker to
        ' the Format7 column.
        Table(cSession.dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatTypeID,TrackableFormatID").Rows.Add(5, 2, 7)
        Try
            ' As the deal item screen opens it for connection definition 12 and its SIM product 300:
            ' after OK it reads the serial from its SIM box.
            Using oDealScreen As New Form, txtSIM As New TextBox With {.Name = "txtSIMTrackableItemID"}, frm As New callarel.frmSaleConnectionSims(12)
                ' The picker looks up the box by its name on its owner, so a plain Form holding a
                ' TextBox of that name is enough.
                oDealScreen.Controls.Add(txtSIM)
                frm.SIMProductID = 300
                frm.CalritroOwner = oDealScreen
                frm.Show()
                Application.DoEvents()
                Dim sCall As String = CallOf(oLog, "SimCardTrackableItemList")
                Assert.Contains("ConnectionDefinitionID=12", sCall)
                Assert.Contains("SiteID=4", sCall)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvSims")
                ' Only the serials of product 300 are listed, in row order.
                Assert.Equal({"8944000000000000011", "8944000000000000029"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Format7").Value)).ToArray())

                ' Row 1 holds the second serial, which must then arrive in txtSIM.
                dgv.CurrentCell = dgv.Rows(1).Cells("Name")
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal("8944000000000000029", txtSIM.Text)
            End Using
        Finally
            ' Restores whatever cache was there before this test replaced it.
            cSession.dsCache = dsCacheBefore
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerSearch_WithOneMatchFromTheWizardHandsItOnWithoutShowingTheList()
        Dim dsServer As New DataSet("Server")
        ' Only the server's row carries PostCode.
        Table(dsServer, "tblCustomerSearch", "CustomerID", "LastName,PostCode").Rows.Add(42, "Jones", "AB1 2CD")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Try
            ' As the wizards' customer search does it when their own search found one customer.
            Dim dsFound As New DataSet
            ' The wizard's own result has no PostCode column, so a PostCode on the handed row can
            ' only have come from the server's answer.
            Table(dsFound, "tblCustomer", "CustomerID", "LastName").Rows.Add(42, "Jones")
            Using oWizard As New WizardOwner, frm As New callarel.frmCustomerSearchSimple(True, 0)
                frm.CalritroOwner = oWizard
                frm.SearchResult = dsFound
                frm.Postcode = "AB1 2CD"
                frm.LastName = "Jones"
                frm.MobileNo = ""
                ' Load and select are called directly, and the form is never shown. With a single
                ' result the list is skipped, and the form must still not be visible afterwards.
                frm.OnLoad()
                frm.OnSelectClicked()
                Assert.False(frm.Visible)
                Assert.Contains("CustomerSearchSaleForID", oLog.ToString())
                ' Proves the picker fetched the full record for customer 42 from the server
                ' instead of passing on the row it was given.
                Assert.Contains("CustomerID=42", CallOf(oLog, "CustomerSearchSaleForID"))
                Assert.NotNull(oWizard.Customer)
                Assert.Equal(42, CInt(oWizard.Customer("CustomerID")))
                ' Only the server's row had this value, so this checks that the fetched row, not
                ' the given one, reached the wizard.
                Assert.Equal("AB1 2CD", CStr(oWizard.Customer("PostCode")))
            End Using
        Finally
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The sale's product search checks a product's availability at the T-Point supplier (as
    ''' frmProductSearchForChannels opens frmCheckAvalibilty): the supplier's code for the product
    ''' goes to the integration service with the supplier's e-business login, and the answer is
    ''' listed under the product's own name.
    ''' </summary>
    <Fact>
    Public Sub CheckAvailability_SendsTheSuppliersCodeAndListsWhatTheSupplierHas()
        Dim dsServer As New DataSet("Server")
        ' Supplier 9 has product 55 under its own code X55, with the login the call must carry.
        Dim tblSupplier As DataTable = Table(dsServer, "tblSupplier", "SupplierID,ProductID", "Name,SupplierProductCode,LoginID,password,AddressToSend")
        tblSupplier.Rows.Add(9, 55, "T-Point", "X55", "tpuser", "tppass", "http://127.0.0.1:1/tpoint")
        ' The availability answer is keyed by the supplier's code and carries 12 in stock and a
        ' cost price.
        Dim tblAvailability As DataTable = Table(dsServer, "tblProductAvailability", "QtyInStock", "ProductCode")
        tblAvailability.Columns.Add("CostPrice", GetType(Decimal))
        tblAvailability.Rows.Add(12, "X55", 99.5D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        ' The cache holds product 55's own name, which the grid shows in place of anything from
        ' the supplier.
        cSession.dsCache = New DataSet
        Table(cSession.dsCache, "tblProduct", "ProductID", "Name").Rows.Add(55, "Phone X")
        Dim lstMessages As New List(Of String)
        ' Every 100 ms the timer closes any open message box form. It reads the box's text from
        ' the private field msgbox_text where that field exists, falls back to the form's Text,
        ' and records it.
        Dim oAnswer As New Timer With {.Interval = 100}
        AddHandler oAnswer.Tick, Sub()
                                     For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                         Dim fText As Reflection.FieldInfo = oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                         lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                         oBox.Close()
                                     Next
                                 End Sub
        oAnswer.Start()
        Try
            ' Opened for supplier 9 and product 55; the -1 is passed as is.
            Using oSearch As New Form, frm As New callarel.frmCheckAvalibilty(9, 55, -1)
                frm.SalestarOwner = oSearch
                frm.Channel = "RETAIL"
                frm.Show()
                Application.DoEvents()
                ' An empty list means no message box appeared while the form loaded.
                Assert.Empty(lstMessages)
                ' The logged availability call must carry the channel set above and the supplier's
                ' login ID.
                Dim sCall As String = CallOf(oLog, "GetDSProductAvailability")
                Assert.Contains("RETAIL", sCall)
                Assert.Contains("tpuser", sCall)
                Assert.Equal("T-Point", Control(Of Label)(frm, "lblSupplierName").Text)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                ' One grid row, built from the single availability row. Its name comes from the
                ' cache and its code and quantity from the supplier, and it is marked as
                ' recognised.
                Assert.Equal(1, dgv.Rows.Count)
                Assert.Equal("Phone X", dgv.Rows(0).Cells("Name").Value)
                Assert.Equal("X55", dgv.Rows(0).Cells("ProductCode").Value)
                Assert.Equal(12, CInt(dgv.Rows(0).Cells("QtyInStock").Value))
                Assert.False(CBool(dgv.Rows(0).Cells("unrecognised").Value))
            End Using
        Finally
            oAnswer.Dispose()
            ' The cache is cleared rather than restored.
            cSession.dsCache = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Checked for several products of which one has no code at the supplier: only the product
    ''' with a code is asked for and listed, with no blank line for the other.
    ''' </summary>
    <Fact>
    Public Sub CheckAvailability_ListsNoBlankLineForAProductWithoutASupplierCode()
        Dim dsServer As New DataSet("Server")
        Dim tblSupplier As DataTable = Table(dsServer, "tblSupplier", "SupplierID,ProductID", "Name,SupplierProductCode,LoginID,password,AddressToSend")
        tblSupplier.Rows.Add(9, 55, "T-Point", "X55", "tpuser", "tppass", "http://127.0.0.1:1/tpoint")
        Dim tblAvailability As DataTable = Table(dsServer, "tblProductAvailability", "QtyInStock", "ProductCode")
        tblAvailability.Columns.Add("CostPrice", GetType(Decimal))
        tblAvailability.Rows.Add(12, "X55", 99.5D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        cSession.dsCache = New DataSet
        Table(cSession.dsCache, "tblProduct", "ProductID", "Name").Rows.Add(55, "Phone X")
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' Product 56 has no row in tblSupplier and so no supplier code; only 55 has one.
            Using oSearch As New Form, frm As New callarel.frmCheckAvalibilty(9, {55, 56})
                frm.SalestarOwner = oSearch
                frm.Channel = "RETAIL"
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                ' Exactly one row with code X55: nothing was listed for 56, not even a blank line.
                Assert.Equal({"X55"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value)))
            End Using
        Finally
            oAnswer.Dispose()
            cSession.dsCache = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

End Class
