' Two xUnit tests drive the contract wizard through its real form against a services server run
' in-process on a loopback port. The first opens the wizard directly over hand-built sale tables;
' the second reaches it through the till's Connection button, with a timer answering the network
' list and filling the wizard. Both seed the shared static session with just the cached lookups
' the wizard reads, fill the customer, tariff, handset and number, press OK, then check the sale's
' rows. The server's console output is captured so the tests can see which services were called.
' All session state is reset in Finally blocks, because the class's collection shares that session
' with other sign-in tests and xUnit does not run them in parallel.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Calritro.View.Common

''' <summary>
''' The retail sale's contract wizard taken to OK: customer, tariff, handset and number filled as
''' the user fills them, and the connection handed back to the sale.
''' </summary>
<Collection("Sign-in settings")>
Public Class WizardSaleTests

    ''' <summary>
    ''' Gets or adds the named table, then adds columns in a fixed order: every integer name, then
    ''' decimals, texts and booleans. So Rows.Add values must follow that order. For example,
    ''' ("ProductID,SupplierID", "Commission") gives ProductID, SupplierID, Commission, which takes
    ''' Rows.Add(700, 9, 10D). An empty list splits to a single "" and is skipped. Passing a column
    ''' name the table already has makes Columns.Add throw.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "", Optional ByVal sBooleans As String = "") As DataTable
        ' Reusing an existing table lets callers add a second group of columns to the same table
        ' in a later call.
        Dim tbl As DataTable = If(ds.Tables.Contains(sName), ds.Tables(sName), ds.Tables.Add(sName))
        ' The anonymous pairs fix the kind order; there is no Date kind, so date columns are added
        ' by the callers themselves.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        ' The table is returned so the caller can chain Rows.Add or keep it for later asserts.
        Return tbl
    End Function

    ''' <summary>
    ''' As the retail screen opens it for a customer, signed in as frmLogin leaves the session: the
    ''' tariff, a handset from stock (priced by the server for the tariff) and the number, then OK.
    ''' The wizard answers OK and leaves the connection (definition, network, tariff, customer,
    ''' number) and its handset and tariff components in the sale's tables.
    ''' </summary>
    <Fact>
    Public Sub Wizard_OkHandsTheConnectionBackToTheSale()
        Dim dsServer As New DataSet("Server")
        ' Server-side commission for tariff 700 from supplier 9, the service provider the wizard
        ' is given later.
        Table(dsServer, "tblProductCommission", "ProductID,SupplierID", "Commission").Rows.Add(700, 9, 10D)
        ' An empty integer list leaves this table with only decimal columns. It is the price row
        ' the server returns for a handset on a tariff.
        Dim tblPrice As DataTable = Table(dsServer, "tblHandsetTariffPriceCommissionCashBack", "", "HandsetTariffPrice,HandsetTariffCommission,TariffCountryCommission,TariffCategoryCommission,TariffCategoryNonStaffCommission,TariffCountryNonStaffCommission,HandsetTariffNonStaffCommission,HandsetTariffCommissionForGP,TariffCountryCommissionForGP,HandsetTariffNonSaleStaffCommissionForGP,TariffCountryNonSaleStaffCommissionForGP,HandsetTariffCashBack,HandsetCountryCommission,HandsetCategoryCommission,HandsetCategoryNonStaffCommission,HandsetCountryNonStaffCommission,HandsetCountryCommissionForGP")
        Dim drPrice As DataRow = tblPrice.NewRow()
        ' Every column is zeroed first so that no field reaches the client as DBNull; only the
        ' price is then set.
        For Each c As DataColumn In tblPrice.Columns : drPrice(c) = 0D : Next
        ' 49.99 differs from handset 55's cached RetailPrice of 200, so the later asserts show the
        ' price came from the server.
        drPrice("HandsetTariffPrice") = 49.99D
        tblPrice.Rows.Add(drPrice)

        Dim sDataFile As String = Path.GetTempFileName()
        ' The schema is written with the data so the server reads the decimal columns back as
        ' decimals and not as text.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The second argument is the folder holding the server's own assembly, taken from its
        ' CodeBase URI as a local path.
        Dim oServer As New CalritroServices.Server(sDataFile, {Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)})
        ' Binding to port 0 lets the OS choose a free port. The listener is stopped at once so the
        ' server can bind that same port.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Dim oLog As New StringWriter
        ' Console output is routed into a synchronized writer because the server writes its log
        ' from its own threads. The test later searches that text for service calls.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Dim lstMessages As New List(Of String)
        ' This is a Windows Forms timer, so its ticks run on the UI thread. They fire during
        ' DoEvents and inside any modal loop a message box opens.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Message boxes are found as open forms whose type name
                                    ' contains MessageBox. The list is copied first because
                                    ' closing a box changes OpenForms.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The private msgbox_text field holds the message body
                                        ' where the box type has one; otherwise the form's caption
                                        ' is recorded.
                                        Dim fText As Reflection.FieldInfo = oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Try
            ' The session as frmLogin leaves it, with the cached lookups the wizard reads.
            cSession.DealerCode = "D1"
            cSession.UserName = "Administrator"
            cSession.LogedInEmployeeID = 1
            callarel.mCommon.LogedInEmployeeID = 1
            cSession.LogedInSiteID = 1
            cSession.CurrencySymbol = "£"
            ' The service URL points at the in-process server on the chosen loopback port.
            cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
            ' The web-service proxy gets the same URL, so both ways the client reaches the server
            ' lead to this test's server.
            Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", , , "bIsOverride")
            cSession.dsCache = New DataSet
            ' Tariff 700 has product type 2 and class 20; handset 55 has type 1 and class 10 and
            ' is trackable. Both are on network 21. The Rows.Add values follow the helper's column
            ' order.
            Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID,EBusinessProcessID,PaymentTermID,HandsetOption,NetworkID,ConnectionTypeID", "DealerPrice,RetailPrice,CostPrice,CashBack,TaxRate", "ProductCode,Name,Make,Model,Networksupplierproductcode", "bHasSupplier,bTrackable,bprepay")
            cSession.dsCache.Tables("tblProduct").Rows.Add(700, 2, 20, 0, 0, 0, 21, 1, 0D, 0D, 0D, 0D, 20D, "T700", "Unlimited 24m", "", "", "", True, False, False)
            cSession.dsCache.Tables("tblProduct").Rows.Add(55, 1, 10, 0, 0, 0, 21, 1, 150D, 200D, 150D, 0D, 20D, "H55", "Phone X", "Acme", "X", "", True, True, False)
            Table(cSession.dsCache, "tblProductClass", "ProductClassID,ConnectionDuration,ProductTypeID").Rows.Add(20, 24, 2)
            cSession.dsCache.Tables("tblProductClass").Rows.Add(10, 0, 1)
            Dim tblStock As DataTable = Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ProductClassID,SupplierID,SiteID", "ActualCost", "Format1")
            ' The Format1 column is tagged with format type 1, the same type that class 10 is
            ' tracked by below. This ties unit 5001's serial text to handset 55's class.
            tblStock.Columns("Format1").ExtendedProperties("TrackableFormatTypeID") = 1
            ' Unit 5001 is handset 55 from supplier 9 at site 1, the signed-in site, so the wizard
            ' can offer it from stock.
            tblStock.Rows.Add(5001, 55, 10, 9, 1, 150D, "356000000000001")
            Table(cSession.dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatTypeID,TrackableFormatID").Rows.Add(10, 1, 1)
            ' Definition 12 sits on network 21 with service provider 9, and all its flags are
            ' False. No credit check, reference format or customer is demanded, so OK can pass
            ' without them.
            Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID,ServiceProviderID,ConnectionTypeID,ConnectionCategoryID,IdentityProof,BillingProof", , "Name", "bPrePay,bCreditCheckMandatory,bConnectionRefFormatMandatory,bAlternateRefFormatMandatory,bCustomerMandatory,bNonMobileConnection,IsNetworkAssignsPhoneNumber").Rows.Add(12, 21, 9, 1, 1, 0, 0, "EE new 24m", False, False, False, False, False, False, False)
            ' Two components of definition 12: component 1 for product type 1 and component 2 for
            ' product type 2.
            Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID,ProductTypeID,MultiplicityID,SupplierID", , , "bCommissionPaidByServiceProvider").Rows.Add(1, 12, 1, 2, 9, True)
            cSession.dsCache.Tables("tblConnectionDefinitionComponent").Rows.Add(2, 12, 2, 4, 9, True)
            ' These rows map component 1 to class 10 and component 2 to class 20. Handset 55 and
            ' tariff 700 each fit exactly one component.
            Table(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ConnectionDefinitionComponentID,ProductClassID,ConnectionDefinitionID").Rows.Add(1, 10, 12)
            cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass").Rows.Add(2, 20, 12)
            ' An empty barcode table, present so lookups on it find a table with no rows.
            Table(cSession.dsCache, "tblProductBarcode", "ProductID")
            cSession.CompanyData = New DataSet
            ' SearchCustomerFirst and bConnectionProofMandatory are both False, so neither stops
            ' the wizard.
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "postcode", "SearchCustomerFirst,bConnectionProofMandatory").Rows.Add(1, "AB1 2CD", False, False)
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , , "bValidateMandatoryFields").Rows.Add(1, False)

            ' As the retail screen opens it (frmRetailNew.16 ShowConnectionWizardScreen), for a customer.
            Dim dsSale As New DataSet
            ' The sale's connection table holds the columns the wizard writes. 42 in CustomerID
            ' and 21 in NetworkID are among the values checked after OK.
            Dim dtConnection As DataTable = Table(dsSale, "tblConnection", "ConnectionID,SaleOrderID,NetworkID,ConnectionDefinitionID,ConnectionTypeID,SiteID,EmployeeID,CustomerID,MainTariffID,ConnectionStatusID,PortExsistingNetworkID,ProofReviewStatusID,ProofQualityID,CreditCheckID", "Deposit", "CreditCheckReference,Reference,AlternativeReference,PhoneNumber,ExistingPhoneNumberForPort,PACNumber,ExistingPhoneNumberForUpgrade,UserName,NetworkSaleID,PortExsistingTariffType,NetworkVendorTransactionID,Note", "bPrePay,bActive,bOverridenHandsetTariffRestriction")
            ' Date columns are added by hand because the helper has no Date kind.
            For Each sDate As String In {"PACExpiryDate", "PortEstimatedActivationDate", "RenewalDate", "BillingDate", "RegisteredDate", "ActivatedDate"}
                dtConnection.Columns.Add(sDate, GetType(Date))
            Next

            Dim dtComponent As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,ProductTypeID,TrackableItemID,CommissionProviderID,Quantity,DealItemID,PaymentTermID", "Cost,Price,Commission,CashBack,ActualCost,DealerPrice,TotalCommissionDueForGP,TotalNonSaleStaffCommission,TotalNonSaleStaffCommissionForGP", , "bActive,FOCAmountForSale,HandsetSubsidyCommissionForGP")
            dtComponent.Columns.Add("ActivatedDate", GetType(Date))
            ' New rows carry negative IDs until the server gives them theirs.
            For Each oID As DataColumn In {dtConnection.Columns("ConnectionID"), dtComponent.Columns("ConnectionComponentID")}
                ' Seed -1 and step -1 give the first new row ID -1, then -2. The connection's ID
                ' checked at 149 and 152 is this local negative value.
                oID.AutoIncrement = True
                oID.AutoIncrementSeed = -1
                oID.AutoIncrementStep = -1
            Next
            Dim dtCustomer As DataTable = Table(dsSale, "tblCustomerSearch", "CustomerID,CustomerTypeID", , "LastName", "bMarkAsVatExempt")
            ' Customer 42 is the same ID passed to the wizard's constructor and later asserted as
            ' the connection's CustomerID.
            dtCustomer.Rows.Add(42, 1, "Jones", False)
            Using frm As New callarel.frmSaleConectionWizardNEW(dtConnection, dtComponent, Table(dsSale, "tblInsurance", "InsuranceID,ConnectionID,ConnectionComponentID"), Table(dsSale, "tblProof", "ProofID,ProofTypeID"), Table(dsSale, "tblProofConnection", "ProofConnectionID,ProofID,ConnectionID,CreatedEmployeeID"), Table(dsSale, "tblProofCustomer", "ProofCustomerID,ProofID,CustomerID"), 0, 42, "Sales", False, Table(dsSale, "tblCreditCheck", "CreditCheckID,SaleOrderID", , "NetworkSaleID"), True)
                ' Show rather than ShowDialog keeps the test in control. DoEvents lets the form's
                ' Load run before it is filled.
                frm.Show()
                Application.DoEvents()
                ' The customer, the tariff, then the handset from stock.
                frm.SaleCustomer = dtCustomer.Rows(0)
                frm.ServiceProviderID = 9
                frm.ConnectionDefinitionID = 12
                frm.ProductIDs = New Integer() {700}
                frm.TrackableItemIDs = New Integer() {5001}
                ' Pumping messages here lets the work queued by the handset choice run, including
                ' the price request to the server.
                Application.DoEvents()
                ' First throws when no such log line exists, so the test fails if the wizard never
                ' asked the server for the handset's price on the tariff.
                Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" HandsetTariffPriceCommissionCashBackListRetail "))
                Assert.Contains("iHandsetID=55", sCall)
                Assert.Contains("iTariffID=700", sCall)
                ' The number, twice, and OK.
                CType(frm.Controls.Find("txtPhoneNo", True)(0), TextBox).Text = "07700900123"
                CType(frm.Controls.Find("txtRePhoneNo", True)(0), TextBox).Text = "07700900123"
                ' Boxes answered while filling are discarded so that only those raised by OK
                ' count.
                lstMessages.Clear()
                ' The log length here marks where OK's output begins. The check at 156 reads only
                ' what comes after it.
                Dim iLogAt As Integer = oLog.ToString().Length
                ' The wizard's own OK, not the customer search's.
                Dim ucSearch As Control = frm.Controls.Find("UcCustomerSearch1", True)(0)
                ' Controls.Find searches all children and also returns the customer search
                ' control's own btnOK. Contains excludes that one, because it tests whether a
                ' control lies anywhere inside the search control.
                CType(frm.Controls.Find("btnOK", True).First(Function(c) Not ucSearch.Contains(c)), Button).PerformClick()
                ' About 400 ms of pumping lets the 100 ms timer close any box OK raised before the
                ' asserts run.
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Next
                Assert.Empty(lstMessages)
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                ' Single makes the test fail unless OK left exactly one connection row.
                Dim drConnection As DataRow = dtConnection.Rows.Cast(Of DataRow).Single()
                Assert.Equal(12, CInt(drConnection("ConnectionDefinitionID")))
                Assert.Equal(700, CInt(drConnection("MainTariffID")))
                Assert.Equal(21, CInt(drConnection("NetworkID")))
                Assert.Equal(42, CInt(drConnection("CustomerID")))
                Assert.Equal("07700900123", drConnection("PhoneNumber"))
                ' The handset from stock at the tariff's price, and the tariff, as the connection's components.
                Dim drHandset As DataRow = dtComponent.Select("ProductID=55").Single()
                Assert.Equal(CInt(drConnection("ConnectionID")), CInt(drHandset("ConnectionID")))
                Assert.Equal(5001, CInt(drHandset("TrackableItemID")))
                ' The component carries the server's 49.99 for handset 55 on tariff 700, not the
                ' cached retail price of 200.
                Assert.Equal(49.99D, CDec(drHandset("Price")))
                Assert.Single(dtComponent.Select("ProductID=700 AND ConnectionID=" & CInt(drConnection("ConnectionID"))))
                ' Two rows in all: one handset and one tariff, with nothing added beside them.
                Assert.Equal(2, dtComponent.Rows.Count)
                ' No network credit check was run: nothing for the sale to keep, and OK asks the server nothing more.
                Assert.Null(frm.TariffAndOption)
                Assert.Equal("", oLog.ToString().Substring(iLogAt))
                frm.Close()
            End Using
        Finally
            ' Teardown stops the timer and the server, restores a flushing standard output and
            ' deletes the data file. It then clears every session value the test set, so later
            ' tests start without them.
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            callarel.mCommon.LogedInEmployeeID = 0
            cSession.ServerPath = Nothing
            cSession.dsCache = Nothing
            cSession.SystemSettings = Nothing
            cSession.EmployeeFunction = Nothing
            cSession.CompanyData = Nothing
            cSession.ChannelList = Nothing
            Common.oWS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The till's Connection button (frmRetailNew.52 tsbtnConnection, with a sale open and no
    ''' customer): the network chosen in the network list opens the contract wizard owned by the
    ''' till; the customer, tariff, handset from stock and number filled and OK hand the till the
    ''' tariff and the handset, which become the sale's lines with the handset at the tariff's price.
    ''' </summary>
    <Fact>
    Public Sub Till_ConnectionWizardHandsTheTariffAndHandsetToTheSale()
        ' The till test's private static helpers are reached by reflection, so this test shares
        ' its server, sign-in and session setup.
        Dim tTill As Type = GetType(TillTests)
        ' The helper invokes a method by name with a positional argument array and returns
        ' whatever that method returns.
        Dim Helper = Function(sName As String, oValues As Object()) tTill.GetMethod(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, oValues)
        ' The till's server (TillTests) with the network list and the handset's price on the tariff.
        Dim dsServer As DataSet = CType(Helper("TillServer", {}), DataSet)
        ' The server's network list holds network 21, the one the network selector is set to
        ' below.
        With Table(dsServer, "tblNetwork", "NetworkID", , "Name")
            .Rows.Add(21, "EE")
        End With
        Table(dsServer, "tblProductCommission", "ProductID,SupplierID", "Commission").Rows.Add(700, 9, 10D)
        Dim tblPrice As DataTable = Table(dsServer, "tblHandsetTariffPriceCommissionCashBack", "", "HandsetTariffPrice,HandsetTariffCommission,TariffCountryCommission,TariffCategoryCommission,TariffCategoryNonStaffCommission,TariffCountryNonStaffCommission,HandsetTariffNonStaffCommission,HandsetTariffCommissionForGP,TariffCountryCommissionForGP,HandsetTariffNonSaleStaffCommissionForGP,TariffCountryNonSaleStaffCommissionForGP,HandsetTariffCashBack,HandsetCountryCommission,HandsetCategoryCommission,HandsetCategoryNonStaffCommission,HandsetCountryNonStaffCommission,HandsetCountryCommissionForGP")
        Dim drPrice As DataRow = tblPrice.NewRow()
        For Each c As DataColumn In tblPrice.Columns : drPrice(c) = 0D : Next
        drPrice("HandsetTariffPrice") = 49.99D
        tblPrice.Rows.Add(drPrice)
        ' The customer's address and kit fund, which the till shows once it has the customer.
        With Table(dsServer, "tblCustomerAddress", "AddressID,CustomerID", , "FullAddress,LineAddress,DisplayAddress")
            ' The key on AddressID lets address 8 be found by key for customer 42.
            .PrimaryKey = {.Columns("AddressID")}
            .Rows.Add(8, 42, "1 High Street, AB1 2CD", "1 High Street", "1 High Street, AB1 2CD")
        End With
        Table(dsServer, "tblCustomerKitFundSummary", "CustomerID", "Balance").Rows.Add(42, 0D)
        Dim oLog As New StringWriter
        ' MethodInfo.Invoke copies any ByRef results back into this array. Elements 3 and 2 are
        ' passed on later to SignedIn and TillSignedOut.
        Dim oArgs As Object() = {dsServer, oLog, Nothing, 0}
        Dim oServer As CalritroServices.Server = CType(Helper("StartServer", oArgs), CalritroServices.Server)
        Dim lstMessages As New List(Of String)
        ' These lists hold the timer's state between ticks: which wizards were seen, which have
        ' shown, which have been filled, and the boxes raised by their OK.
        Dim lstWizards As New List(Of Form)
        Dim lstSeen As New List(Of Form)
        Dim lstOkMessages As New List(Of String)
        Dim lstShown As New List(Of Form)
        ' Message boxes are answered by a timer of their own, so that one shown while the wizard is filled is answered too.
        Dim oAnswer As New Timer With {.Interval = 100}
        AddHandler oAnswer.Tick, Sub()
                                     For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                         Dim fText As Reflection.FieldInfo = oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                         lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                         oBox.Close()
                                     Next
                                 End Sub
        oAnswer.Start()
        ' A slower timer drives the forms the till opens. It keeps running inside their modal
        ' loops, which is how it reaches a wizard the till shows as a dialog.
        Dim oTimer As New Timer With {.Interval = 150}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If TypeOf oForm Is callarel.frmNetworkSelect AndAlso oForm.Visible Then
                                            ' Each tick picks network 21 in the selector for as
                                            ' long as it stays visible. This matches definition
                                            ' 12's network.
                                            CType(oForm.Controls.Find("cmbNetwork", True)(0), ComboBox).SelectedValue = 21
                                        ElseIf TypeOf oForm Is callarel.frmSaleConectionWizardNEW AndAlso Not lstSeen.Contains(oForm) Then
                                            ' Filled once it has loaded and shown (its Load may wait on a box, during which this timer runs).
                                            lstSeen.Add(oForm)
                                            ' A wizard is only registered on first sight and
                                            ' filled on a later tick after Shown. Filling one
                                            ' still in Load could be overwritten by the form's own
                                            ' setup.
                                            AddHandler oForm.Shown, Sub() lstShown.Add(oForm)
                                        ElseIf lstShown.Contains(oForm) AndAlso Not lstWizards.Contains(oForm) Then
                                            ' Adding the wizard before filling it keeps a later
                                            ' tick, possibly one run inside OK's own modal box,
                                            ' from filling it again.
                                            lstWizards.Add(oForm)
                                            Dim frm As callarel.frmSaleConectionWizardNEW = CType(oForm, callarel.frmSaleConectionWizardNEW)
                                            ' The customer found in the wizard's search, the tariff, then the handset from stock.
                                            Dim dtCustomer As DataTable = Table(New DataSet, "tblCustomerSearch", "CustomerID,CustomerTypeID,InvoiceAddressID,DeliveryAddressID", "AccountBalance", "LastName,CustomerDispayName,CustomerReference,LoyaltyGroup,Email", "bMarkAsVatExempt")
                                            ' The values follow the helper's order: customer 42
                                            ' with type 1, no addresses, a zero balance, the
                                            ' texts, then not VAT exempt.
                                            dtCustomer.Rows.Add(42, 1, 0, 0, 0D, "Jones", "Ann Jones", "C42", "", "", False)
                                            frm.SaleCustomer = dtCustomer.Rows(0)
                                            frm.ServiceProviderID = 9
                                            frm.ConnectionDefinitionID = 12
                                            frm.ProductIDs = New Integer() {700}
                                            frm.TrackableItemIDs = New Integer() {5001}
                                            CType(frm.Controls.Find("txtPhoneNo", True)(0), TextBox).Text = "07700900123"
                                            CType(frm.Controls.Find("txtRePhoneNo", True)(0), TextBox).Text = "07700900123"
                                            ' Messages raised while the wizard was filled are
                                            ' dropped, so that the copy below holds only OK's.
                                            lstMessages.Clear()
                                            Dim ucSearch As Control = frm.Controls.Find("UcCustomerSearch1", True)(0)
                                            CType(frm.Controls.Find("btnOK", True).First(Function(c) Not ucSearch.Contains(c)), Button).PerformClick()
                                            ' PerformClick returns only after any box OK showed
                                            ' has been closed by the answering timer. By then
                                            ' lstMessages holds exactly those texts.
                                            lstOkMessages.AddRange(lstMessages)
                                            ' A wizard its checks keep open is let go, so that the test ends and tells why.
                                            If frm.Visible Then frm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            ' SignedIn receives whatever StartServer left in element 3 of the shared argument
            ' array.
            Helper("SignedIn", {oArgs(3)})
            Common.SetBusinessServiceURL(1)
            Helper("TillSession", {})
            ' The employee may also take the customer's proofs (function 1022), which the wizard asks on opening.
            cSession.EmployeeFunction.Tables(0).Rows.Add(1, 1022, 2, False)
            ' What sign-in caches for the wizard (as the retail sale's wizard test has it): the EE
            ' tariff 700, the handset 55 with unit 5001 in stock, and the connection definition of both.
            Dim dsWizard As New DataSet
            ' The cache rows here have more columns than the retail test's, because the till path
            ' reads fields such as QtyInStock and SellingPrice. Handset 55 has one unit in stock.
            Table(dsWizard, "tblProduct", "ProductID,ProductTypeID,ProductClassID,EBusinessProcessID,PaymentTermID,HandsetOption,NetworkID,ConnectionTypeID,ProductCategoryID,ProductDepartmentID,ConnectabilityTypeID,QtyInStock", "DealerPrice,RetailPrice,CostPrice,CashBack,TaxRate,SellingPrice,MonthlyCharge", "ProductCode,Name,Make,Model,Networksupplierproductcode,SupplierProductCode,Prefix", "bHasSupplier,bTrackable,bprepay,bIntangible,bHasPaymentTerm,IsCustomerMandatory")
            dsWizard.Tables("tblProduct").Rows.Add(700, 2, 20, 0, 0, 0, 21, 1, 3, 1, 2, 0, 0D, 0D, 0D, 0D, 20D, 0D, 0D, "T700", "Unlimited 24m", "", "", "", "", "", True, False, False, True, False, False)
            dsWizard.Tables("tblProduct").Rows.Add(55, 1, 10, 0, 0, 0, 21, 1, 3, 1, 2, 1, 150D, 200D, 150D, 0D, 20D, 200D, 0D, "H55", "Phone X", "Acme", "X", "", "", "", True, True, False, False, False, False)
            Table(dsWizard, "tblProductClass", "ProductClassID,ConnectionDuration,ProductTypeID").Rows.Add(20, 24, 2)
            dsWizard.Tables("tblProductClass").Rows.Add(10, 0, 1)
            Dim tblStock As DataTable = Table(dsWizard, "tblTrackableItem", "TrackableItemID,ProductID,ProductClassID,SupplierID,SiteID,ItemStatusID", "ActualCost", "Format1")
            tblStock.Rows.Add(5001, 55, 10, 9, 1, 1, 150D, "356000000000001")
            Table(dsWizard, "tblProductClassTracking", "ProductClassID,TrackableFormatTypeID,TrackableFormatID").Rows.Add(10, 1, 1)
            Table(dsWizard, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID,ServiceProviderID,ConnectionTypeID,ConnectionCategoryID,IdentityProof,BillingProof", , "Name", "bPrePay,bCreditCheckMandatory,bConnectionRefFormatMandatory,bAlternateRefFormatMandatory,bCustomerMandatory,bNonMobileConnection,IsNetworkAssignsPhoneNumber").Rows.Add(12, 21, 9, 1, 1, 0, 0, "EE new 24m", False, False, False, False, False, False, False)
            Table(dsWizard, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID,ProductTypeID,MultiplicityID,SupplierID", , , "bCommissionPaidByServiceProvider").Rows.Add(1, 12, 1, 2, 9, True)
            dsWizard.Tables("tblConnectionDefinitionComponent").Rows.Add(2, 12, 2, 4, 9, True)
            Table(dsWizard, "tblConnectionDefinitionComponentProductClass", "ConnectionDefinitionComponentID,ProductClassID,ConnectionDefinitionID").Rows.Add(1, 10, 12)
            dsWizard.Tables("tblConnectionDefinitionComponentProductClass").Rows.Add(2, 20, 12)
            ' The merge adds missing tables and columns to the cache. With no primary keys on
            ' these tables, the rows are appended rather than matched.
            cSession.dsCache.Merge(dsWizard, False, MissingSchemaAction.Add)
            ' The format tag is set on the cache's own column after the merge, where the wizard
            ' reads it.
            cSession.dsCache.Tables("tblTrackableItem").Columns("Format1").ExtendedProperties("TrackableFormatTypeID") = 1
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "postcode,RegisteredName", "SearchCustomerFirst,bConnectionProofMandatory,bTestSystem,UseBankInfoAutomation,UsePostCodeAutomation,UsePostCodeInternationalAutomation").Rows.Add(1, "AB1 2CD", "Acme Phones", False, False, False, False, False, False)
            ' DefaultValue only covers rows added later, so the existing channel row is set to
            ' False explicitly on the next line.
            cSession.ChannelList.Tables("tblChannel").Columns.Add("bValidateMandatoryFields", GetType(Boolean)).DefaultValue = False
            cSession.ChannelList.Tables("tblChannel").Rows(0)("bValidateMandatoryFields") = False
            cSession.NetworksList = New DataSet
            Table(cSession.NetworksList, "tblNetwork", "NetworkID", , "Name").Rows.Add(21, "EE")
            ' The blank sale's connection tables hold the columns the wizard writes (as the retail sale's wizard test has them), its units their product.
            Dim dsConnectionColumns As New DataSet
            Table(dsConnectionColumns, "tblConnection", "ConnectionID,SaleOrderID,NetworkID,ConnectionDefinitionID,ConnectionTypeID,SiteID,EmployeeID,CustomerID,MainTariffID,ConnectionStatusID,PortExsistingNetworkID,ProofReviewStatusID,ProofQualityID,CreditCheckID", "Deposit", "CreditCheckReference,Reference,AlternativeReference,PhoneNumber,ExistingPhoneNumberForPort,PACNumber,ExistingPhoneNumberForUpgrade,UserName,NetworkSaleID,PortExsistingTariffType,NetworkVendorTransactionID,Note", "bPrePay,bActive,bOverridenHandsetTariffRestriction")
            For Each sDate As String In {"PACExpiryDate", "PortEstimatedActivationDate", "RenewalDate", "BillingDate", "RegisteredDate", "ActivatedDate"}
                dsConnectionColumns.Tables("tblConnection").Columns.Add(sDate, GetType(Date))
            Next
            Table(dsConnectionColumns, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,ProductTypeID,TrackableItemID,CommissionProviderID,Quantity,DealItemID,PaymentTermID", "Cost,Price,Commission,CashBack,ActualCost,DealerPrice,TotalCommissionDueForGP,TotalNonSaleStaffCommission,TotalNonSaleStaffCommissionForGP", , "bActive,FOCAmountForSale,HandsetSubsidyCommissionForGP").Columns.Add("ActivatedDate", GetType(Date))
            Table(dsConnectionColumns, "tblSaleOrderItem", "SaleOrderItemID,ProductID")
            Table(dsConnectionColumns, "tblInsurance", "InsuranceID,ConnectionID,ConnectionComponentID")
            Table(dsConnectionColumns, "tblProof", "ProofID,ProofTypeID")
            Table(dsConnectionColumns, "tblProofConnection", "ProofConnectionID,ProofID,ConnectionID,CreatedEmployeeID")
            Table(dsConnectionColumns, "tblProofCustomer", "ProofCustomerID,ProofID,CustomerID")
            ' Each missing column is added to the same-named table of the blank sale cache, and
            ' columns already there are skipped. Every table named here must already exist in that
            ' cache, or Tables returns Nothing.
            For Each tbl As DataTable In dsConnectionColumns.Tables
                For Each oColumn As DataColumn In tbl.Columns
                    If Not cSession.dsSaleEmptyCache.Tables(tbl.TableName).Columns.Contains(oColumn.ColumnName) Then cSession.dsSaleEmptyCache.Tables(tbl.TableName).Columns.Add(oColumn.ColumnName, oColumn.DataType)
                Next
            Next
            ' As the main window's Retail button opens the till.
            Using frmTill As New callarel.frmRetailNew()
                frmTill.StartPosition = FormStartPosition.CenterScreen
                frmTill.Show()
                Application.DoEvents()
                ' The Connection button is a split button inside the connection toolstrip.
                ' PerformButtonClick clicks its main part, not its drop-down.
                Dim tsbtn As ToolStripSplitButton = CType(CType(frmTill.Controls.Find("tsConnectionButtons", True)(0), ToolStrip).Items("tsbtnConnection"), ToolStripSplitButton)
                ' This call returns only after the dialogs it opens are closed. The network
                ' selector and the wizard are handled meanwhile by the timers.
                tsbtn.PerformButtonClick()
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Next
                ' Exactly one wizard was filled, so the button opened the wizard once.
                Assert.Single(lstWizards)
                Assert.Same(frmTill, CType(lstWizards(0), callarel.frmSaleConectionWizardNEW).CalritroOwner)
                Assert.Equal(DialogResult.OK, lstWizards(0).DialogResult)
                ' The sale's lines as the till lists them (its view of the order's detail rows).
                Dim dvLines As DataView = CType(GetType(callarel.frmRetailNew).GetField("dvSOD", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frmTill), DataView)
                ' Each line becomes "ProductID @ price" with two decimals, so handset 55 at 49.99
                ' gives "55 @ 49.99".
                Dim lstLines As List(Of String) = dvLines.Cast(Of DataRowView).Select(Function(r) CStr(r("ProductID")) & " @ " & CDec(r("SellingPrice")).ToString("0.00")).ToList()
                ' Sorting makes the check ignore the order in which the till added the lines. The
                ' handset carries the server's price and the tariff carries zero.
                Assert.Equal({"55 @ 49.99", "700 @ 0.00"}, lstLines.OrderBy(Function(s) s).ToArray())
                ' OK handed over without a message, and the till took the connection without one.
                Assert.Empty(lstOkMessages)
                Assert.Empty(lstMessages)
                frmTill.Close()
            End Using
        Finally
            ' Both timers are disposed before sign-out so that no tick acts on forms or session
            ' state during teardown.
            oTimer.Dispose()
            oAnswer.Dispose()
            ' TillSignedOut gets the server and the value StartServer left in element 2 of the
            ' argument array.
            Helper("TillSignedOut", {oServer, oArgs(2)})
            cSession.dsCache = Nothing
            cSession.CompanyData = Nothing
            cSession.NetworksList = Nothing
        End Try
    End Sub

End Class
