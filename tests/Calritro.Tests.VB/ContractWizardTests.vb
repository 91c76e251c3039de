' Drives the contract wizard's dialogs as real forms. Each test builds the data a dialog reads,
' shows the dialog, works its grid and buttons through Find, and asserts on DialogResult, on the
' WizardOwner it was handed, or on the server's log. Tests that need server calls write a DataSet
' with its schema to a temporary file, start CalritroServices.Server on a free loopback port,
' point cSession and Common.oWS at it, and send Console output into a StringWriter so logged calls
' can be checked by name. In Finally they stop the server, restore standard output, delete the
' file, and reset ServerPath, Common.oWS and any session DataSets they replaced. Option Compare
' Text makes string = and <> case-insensitive here, so NewTable also accepts ":I" and ":B".
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Calritro.View.Common

''' <summary>
''' The dialogs the contract wizard (frmSaleConnectionWizardEE and its channel versions) opens: the
''' credit check's address matches, the customer search it hands its own search result to, and the
''' insurance application. The wizard is stood for by a form with the member each dialog hands its
''' choice to, as the wizards have it.
''' </summary>
<Collection("Sign-in settings")>
Public Class ContractWizardTests

    ''' <summary>A contract wizard as its dialogs see it.</summary>
    Public Class WizardOwner
        Inherits Form
        ''' <summary>
        ''' Receives the row assigned through MatchedAddress. The tests read the address back from
        ''' this field because the property has no getter. It stays Nothing until that setter runs,
        ''' which the no-match test asserts.
        ''' </summary>
        Public Address As DataRow
        ''' <summary>
        ''' Receives the row assigned through SaleCustomer and is read back the same way; the
        ''' customer-search test checks its CustomerID column.
        ''' </summary>
        Public Customer As DataRow

        ''' <summary>
        ''' Write-only, so assigning a row is the one observable effect of a dialog handing its
        ''' choice over. The setter stores the reference itself, so the test sees the very DataRow
        ''' that was assigned.
        ''' </summary>
        Public WriteOnly Property MatchedAddress As DataRow
            Set(ByVal value As DataRow)
                Address = value
            End Set
        End Property

        Public WriteOnly Property SaleCustomer As DataRow
            Set(ByVal value As DataRow)
                Customer = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Controls.Find with True searches nested panels and tab pages, and (0) takes the first match.
    ''' With no match the array is empty and (0) throws, and a control of another type makes CType
    ''' throw. A renamed or retyped control therefore fails the test at the lookup.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' Builds one table, tblUkAddress, with eight string columns that Rows.Add fills by position in
    ''' the order listed: in the first row "1" is houseNumber and "LS1 1AA" is postcode. The two
    ''' rows differ only in house number and postcode, which lets a test tell which row was handed
    ''' on.
    ''' </summary>
    Private Shared Function AddressReply() As DataSet
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add("tblUkAddress")
        For Each sColumn As String In {"houseNumber", "flatNumber", "houseName", "streetName", "locality", "town", "county", "postcode"}
            tbl.Columns.Add(sColumn, GetType(String))
        Next
        tbl.Rows.Add("1", "", "", "High Street", "", "Leeds", "West Yorkshire", "LS1 1AA")
        tbl.Rows.Add("3", "", "", "High Street", "", "Leeds", "West Yorkshire", "LS1 1AB")
        Return ds
    End Function

    ''' <summary>Two addresses match: the one picked goes to the wizard as its MatchedAddress, and the list answers OK.</summary>
    <Fact>
    Public Sub AddressList_HandsThePickedMatchToTheWizard()
        Using oOwner As New WizardOwner, frm As New callarel.frmAddressList
            frm.FrmCaption = "Current address matching 2  Addresse(s) found"
            frm.SearchAddressType = callarel.ValidateAddress.AddressSerchType.Current
            ' Owner and data are assigned before Show, so anything the form does while it loads
            ' and binds already has them.
            frm.SalestarOwner = oOwner
            frm.AddressData = AddressReply()
            frm.Show()
            ' Show queues the load and layout messages; DoEvents runs them so the grid is bound
            ' before its rows are counted.
            Application.DoEvents()
            Dim dgv As DataGridView = Find(Of DataGridView)(frm, "dgvAddress")
            Assert.Equal(2, dgv.Rows.Count)
            ' Making a cell of row 1 current makes the second address the current row, and that
            ' row is the one OK is expected to hand on.
            dgv.CurrentCell = dgv.Rows(1).Cells("postcode")
            ' PerformClick raises Click as a real click would, so the form's own handler decides
            ' the DialogResult and assigns MatchedAddress.
            Find(Of Button)(frm, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' LS1 1AB belongs only to the second row, so this proves the current row, not the
            ' first, reached the owner.
            Assert.Equal("LS1 1AB", oOwner.Address("postcode"))
        End Using
    End Sub

    ''' <summary>A reply without matches leaves nothing to pick: OK keeps the list open and the wizard gets no address.</summary>
    <Fact>
    Public Sub AddressList_WithoutMatchesHandsNothingOn()
        Dim ds As DataSet = AddressReply()
        ' Rows.Clear keeps tblUkAddress and its columns, so the form gets a well-formed reply that
        ' simply holds no matches.
        ds.Tables("tblUkAddress").Rows.Clear()
        Using oOwner As New WizardOwner, frm As New callarel.frmAddressList
            frm.SalestarOwner = oOwner
            frm.AddressData = ds
            frm.Show()
            Application.DoEvents()
            Find(Of Button)(frm, "btnOK").PerformClick()
            ' Any result other than OK passes, whether the form leaves None or sets something
            ' else.
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.Null(oOwner.Address)
        End Using
    End Sub

    ''' <summary>
    ''' The wizard's own search found customers: the search lists them without searching again, and
    ''' the one chosen is read back from the server and handed to the wizard as its SaleCustomer.
    ''' </summary>
    <Fact>
    Public Sub CustomerSearch_ListsTheWizardsResultAndHandsTheChosenCustomerOn()
        Dim dsServer As New DataSet("CalritroData")
        Dim tblServer As DataTable = dsServer.Tables.Add("tblCustomerSearch")
        tblServer.Columns.Add("CustomerID", GetType(Integer))
        tblServer.Columns.Add("LastName", GetType(String))
        tblServer.Columns.Add("PostCode", GetType(String))
        tblServer.Rows.Add(7, "Lee", "LS1 1AA")
        tblServer.Rows.Add(8, "Leeming", "LS2 2BB")
        Dim sDataFile As String = Path.GetTempFileName()
        ' WriteSchema stores the column types with the rows, so CustomerID comes back as Integer
        ' rather than text. The temporary file is deleted in Finally.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The server is given the folder of its own assembly, found by turning the assembly's
        ' CodeBase URI into a local path.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding to port 0 lets the operating system pick a free loopback port. The listener is
        ' stopped right after the port is read, so the server can bind that same number.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Dim oLog As New StringWriter
        ' All Console output, including the server's log of calls, now goes to oLog. Synchronized
        ' serializes the writes, so lines written from other threads do not interleave while the
        ' test reads the text.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' ServerPath is the loopback address with the chosen port and the wsMain.asmx path, and
        ' Common.oWS is a new proxy on that URL, so every web call goes to this test's server.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Try
            ' Copy gives the form its own DataSet with the same schema and both rows, so the grid
            ' shows the wizard's result rather than the server's table objects.
            Dim dsFound As DataSet = dsServer.Copy()
            Using oOwner As New WizardOwner, frm As New callarel.frmCustomerSearch(True, 0)
                frm.CalritroOwner = oOwner
                frm.SearchResult = dsFound
                frm.LastName = "Lee"
                frm.Postcode = "LS1"
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Find(Of DataGridView)(frm, "dgvResults")
                Assert.Equal(2, dgv.Rows.Count)
                Assert.Equal("Lee", Find(Of TextBox)(frm, "txtName").Text)
                ' With no CustomerSearchSaleAdvanced call in the log, the grid was filled from
                ' SearchResult without asking the server to search again.
                Assert.DoesNotContain("CustomerSearchSaleAdvanced", oLog.ToString)
                dgv.CurrentCell = dgv.Rows(0).Cells("LastName")
                Find(Of Button)(frm, "btnSelect").PerformClick()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal(7, CInt(oOwner.Customer("CustomerID")))
                ' A CustomerSearchSaleForID call in the log shows the chosen customer, ID 7 from
                ' row 0, was read back from the server before it reached the owner.
                Assert.Contains("CustomerSearchSaleForID", oLog.ToString)
            End Using
        Finally
            ' This teardown runs even when an assertion fails. Clearing ServerPath and Common.oWS
            ' keeps a later test from reaching the stopped server through them.
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.ServerPath = Nothing
            Common.oWS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The insurance application takes the policy holder the wizard left empty from the sale's
    ''' customer, keeps what the wizard filled, and OK keeps the insurance.
    ''' </summary>
    <Fact>
    Public Sub Insurance_TakesThePolicyHolderFromTheCustomerAndOkKeepsIt()
        Dim tblCustomer As New DataTable("tblCustomerSearch")
        For Each sColumn As String In {"Title", "FirstName", "LastName", "PostCode"}
            tblCustomer.Columns.Add(sColumn, GetType(String))
        Next
        ' Rows.Add returns the new row, which becomes the sale's customer given to the insurance
        ' form.
        Dim drCustomer As DataRow = tblCustomer.Rows.Add("Mrs", "Ann", "Lee", "LS1 1AA")
        ' The preset postcode differs from the customer's LS1 1AA, so the test can tell whether
        ' the form keeps it or overwrites it.
        Dim oInsurance As New callarel.cWCS With {.Postcode = "LS9 9ZZ"}
        Using frm As New callarel.frmInsurance(oInsurance, drCustomer)
            ' These checks run before Show, so the constructor itself fills the empty title and
            ' surname from the customer row and keeps the preset postcode.
            Assert.Equal("Mrs", oInsurance.Title)
            Assert.Equal("Lee", oInsurance.Surname)
            Assert.Equal("LS9 9ZZ", oInsurance.Postcode)
            frm.Show()
            Application.DoEvents()
            ' Assert.Same means the property grid edits the very cWCS object the wizard passed, so
            ' its edits reach the wizard without being copied back.
            Assert.Same(oInsurance, Find(Of PropertyGrid)(frm, "pgInsurance").SelectedObject)
            Find(Of Button)(frm, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub

    ''' <summary>
    ''' Makes a table from specs of the form "Name" or "Name:kind": kind i gives Integer, b gives
    ''' Boolean, and anything else or no kind gives String. For example, "NetworkID:i" gives Integer
    ''' NetworkID, "bPrePay:b" gives Boolean bPrePay, and "Name" gives String Name. The table is
    ''' returned so callers can chain Rows.Add, whose values must follow the spec order.
    ''' </summary>
    Private Shared Function NewTable(ByVal ds As DataSet, ByVal sName As String, ParamArray sColumns() As String) As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each sColumn As String In sColumns
            Dim sPart() As String = sColumn.Split(":"c)
            ' AndAlso keeps sPart(1) from being read when a spec has no colon.
            tbl.Columns.Add(sPart(0), If(sPart.Length > 1 AndAlso sPart(1) = "i", GetType(Integer), If(sPart.Length > 1 AndAlso sPart(1) = "b", GetType(Boolean), GetType(String))))
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' The call-centre sale's Add Connection: the channel's wizard (the EE wizard on the order's own
    ''' tables) opens and loads the network's upgrade types from the server; cancelling it leaves
    ''' the order's connection tables as they were.
    ''' </summary>
    <Fact>
    Public Sub CallCentreWizard_OpensOnTheOrdersTablesAndCancelLeavesThemAlone()
        Dim dsServer As New DataSet("CalritroData")
        NewTable(dsServer, "tblNetwork", "NetworkID:i", "Name", "UpgradeMigrateType").Rows.Add(21, "EE", "EE upgrade")
        NewTable(dsServer, "tblProofCategory", "ProofCategoryID:i", "Name").Rows.Add(1, "Identity")
        Dim sDataFile As String = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Dim oLog As New StringWriter
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        ' The session as frmLogin leaves it after sign-in, with the caches the wizard reads.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        ' The four cached session DataSets are saved before being replaced with minimal ones, and
        ' Finally restores these same objects.
        Dim oSettings As DataSet = cSession.SystemSettings, oFunctions As DataSet = cSession.EmployeeFunction, oCompany As DataSet = cSession.CompanyData, oCache As DataSet = cSession.dsCache
        cSession.SystemSettings = New DataSet : NewTable(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID:i", "Value")
        cSession.EmployeeFunction = New DataSet : NewTable(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID:i", "bIsOverride:b")
        cSession.CompanyData = New DataSet : NewTable(cSession.CompanyData, "tblCompany", "RegisteredName", "SearchCustomerFirst:b", "bTestSystem:b").Rows.Add("Calritro Ltd", False, False)
        cSession.dsCache = New DataSet
        ' These cache tables have columns but no rows, so the wizard finds no products, trackable
        ' items or connection definitions.
        NewTable(cSession.dsCache, "tblProduct", "ProductID:i", "Name", "ProductClassID:i", "ProductTypeID:i")
        NewTable(cSession.dsCache, "tblProductBarcode", "ProductID:i", "Barcode")
        NewTable(cSession.dsCache, "tblTrackableItem", "TrackableItemID:i", "ProductID:i")
        NewTable(cSession.dsCache, "tblProductClassTracking", "ProductClassID:i", "TrackableFormatID:i", "TrackableFormatTypeID:i")
        NewTable(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID:i", "NetworkID:i", "ServiceProviderID:i", "ConnectionTypeID:i", "bPrePay:b", "Name")
        NewTable(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ConnectionDefinitionID:i", "ProductClassID:i")
        NewTable(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionID:i", "ProductTypeID:i")
        NewTable(cSession.dsCache, "tblProductClass", "ProductClassID:i", "ProductTypeID:i")
        Dim dsOrder As New DataSet
        ' These two tables are kept in variables for the checks after Cancel; the other order
        ' tables are built inline in the constructor call.
        Dim dtConnection As DataTable = NewTable(dsOrder, "tblConnection", "ConnectionID:i")
        Dim dtConnectionComponent As DataTable = NewTable(dsOrder, "tblConnectionComponent", "ConnectionID:i", "ProductID:i")
        ' Every 100 ms this closes, with OK and without reading its text, any open form whose type
        ' name contains MessageBox. A Windows Forms timer ticks on this thread during DoEvents or
        ' a modal loop, so a message box from the wizard cannot stall the test.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' ToList copies the matches first, because closing a form
                                    ' removes it from Application.OpenForms while the loop would
                                    ' still be walking it.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Try
            Using frm As New callarel.frmCallCentreConnectionWizard(callarel.mCommon.ConnectionStatus.CreateConnection, 1, False, NewTable(dsOrder, "tblSaleOrder", "SaleOrderID:i"), NewTable(dsOrder, "tblSaleOrderDetail", "SaleOrderDetailID:i"), NewTable(dsOrder, "tblSaleOrderItem", "SaleOrderItemID:i"), dtConnection, dtConnectionComponent, NewTable(dsOrder, "tblConnectionComponentCommission", "ConnectionID:i"), NewTable(dsOrder, "tblConnectionComponentCashBack", "ConnectionID:i"), NewTable(dsOrder, "tblInsurance", "ConnectionID:i"), NewTable(dsOrder, "tblProof", "ProofID:i"), NewTable(dsOrder, "tblProofConnection", "ProofID:i", "ConnectionID:i"), NewTable(dsOrder, "tblProofCustomer", "ProofID:i"), Nothing, NewTable(dsOrder, "tblCreditCheck", "ConnectionID:i"), NewTable(dsOrder, "tblSaleOrderDetailsTemp", "SaleOrderDetailID:i"), 0, 0, False, False, 1, 0, True)
                frm.Show()
                ' Twenty rounds of DoEvents and a 20 ms sleep give the wizard about 400 ms, with
                ' messages handled throughout, to finish loading and make its server calls before
                ' the log is read.
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Next
                Assert.Contains("GetNetworkList", oLog.ToString)
                Find(Of Button)(frm, "btnCancel").PerformClick()
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Next
                Assert.NotEqual(DialogResult.OK, frm.DialogResult)
                ' Both connection tables are still empty, so cancelling added nothing to the
                ' order.
                Assert.Equal(0, dtConnection.Rows.Count)
                Assert.Equal(0, dtConnectionComponent.Rows.Count)
            End Using
        Finally
            ' The timer stops first, so no tick touches forms during teardown; the session
            ' DataSets then go back to the saved objects.
            oTimer.Stop()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = oSettings
            cSession.EmployeeFunction = oFunctions
            cSession.CompanyData = oCompany
            cSession.dsCache = oCache
            cSession.ServerPath = Nothing
            Common.oWS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' An existing customer of trading type 2 with an identity proof ticked, on a connection that
    ''' needs one: the proofs page files the proof as type 8 (FilterProof), and Finish's check
    ''' (ValidateConnection) still counts it, so no override is asked for.
    ''' </summary>
    <Fact>
    Public Sub EEWizard_CountsTheTickedIdentityProofOfAnExistingBusinessCustomer()
        Dim oCompany As DataSet = cSession.CompanyData, oCache As DataSet = cSession.dsCache
        cSession.CompanyData = New DataSet : NewTable(cSession.CompanyData, "tblCompany", "RegisteredName", "SearchCustomerFirst:b", "bTestSystem:b", "bConnectionProofMandatory:b").Rows.Add("Calritro Ltd", False, False, True)
        cSession.dsCache = New DataSet
        ' Definition 12 has IdentityProof 1 and BillingProof 0. The wizard is pointed at this row
        ' below by setting iConnectionDefinitionID to 12.
        NewTable(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID:i", "IdentityProof:i", "BillingProof:i", "IsNetworkAssignsPhoneNumber:b", "bCustomerMandatory:b").Rows.Add(12, 1, 0, True, False)
        NewTable(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionID:i", "ProductTypeID:i", "MultiplicityID:i")
        Dim lstMessages As New List(Of String)
        ' Answers every message box and records its text in lstMessages, so an empty list later
        ' means no question or warning was shown.
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmSaleConnectionWizardEE()
                Dim tWizard As Type = GetType(callarel.frmSaleConnectionWizardEE)
                ' These flags reach the wizard's private instance fields and methods. An unknown
                ' name makes GetField or GetMethod return Nothing, and the next call throws,
                ' failing the test at that point.
                Dim eFlags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                tWizard.GetField("iConnectionDefinitionID", eFlags).SetValue(frm, 12)
                ' The wizard's proof reference list: six items with IDs 0, 1, 2, 4, 8 and 10, each
                ' named "Proof" plus its ID.
                tWizard.GetField("ptArrGlobal", eFlags).SetValue(frm, {0, 1, 2, 4, 8, 10}.Select(Function(i) New wsReference.ReferenceData With {.ID = i, .Name = "Proof " & i}).ToArray())
                Dim oPanel As Calritro.View.UserControls.ucCustomerPanel = Find(Of Calritro.View.UserControls.ucCustomerPanel)(frm, "UcCustomerPanel2")
                oPanel.mdsCustomer = New DataSet
                NewTable(oPanel.mdsCustomer, "tblCustomer", "CustomerID:i", "TradingTypeID:i").Rows.Add(7, 2)
                ' The panel holds customer 7 with TradingTypeID 2, marked as an existing customer,
                ' which is the case under test.
                oPanel.IsExistingCustomer = True
                ' The customer's proofs as the proofs page lists them (PopulateProofView): a ticked passport.
                Dim tblProof As DataTable = NewTable(New DataSet, "tblProof", "ProofID:i", "ProofTypeID:i", "Select:b")
                tblProof.Rows.Add(1, 1, True)
                tWizard.GetField("strProofFilterString", eFlags).SetValue(frm, "")
                ' The grid is bound to the table's DefaultView, so what FilterProof changes
                ' through the grid's rows lands in tblProof, which is checked next.
                Find(Of DataGridView)(frm, "dgvProof").DataSource = tblProof.DefaultView
                tWizard.GetMethod("FilterProof", eFlags).Invoke(frm, Nothing)
                Assert.Equal(8, CInt(tblProof.Rows(0)("ProofTypeID")))
                ' Only Finish's check is looked at (the proofs page is not loaded whole here).
                lstMessages.Clear()
                ' True with lstMessages still empty means the proof, now of type 8, was counted
                ' and no override prompt was shown.
                Assert.True(CBool(tWizard.GetMethod("ValidateConnection", eFlags).Invoke(frm, Nothing)))
                Assert.Empty(lstMessages)
            End Using
        Finally
            oAnswer.Stop()
            cSession.CompanyData = oCompany
            cSession.dsCache = oCache
        End Try
    End Sub

End Class
