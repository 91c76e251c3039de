' Runs frmSaleConectionWizardNEW, the connection wizard, through OnWizard. OnWizard fills the
' session, the cached lookups and the sale tables the wizard reads, starts a
' CalritroServices.Server on a free loopback port over the test's DataSet, then shows the wizard
' and hands it to each test's steps. The steps also get the customer row, the server's call log
' and the texts of message boxes closed so far. They set wizard properties or call its private
' members by reflection, pump messages with Application.DoEvents, and check the logged calls and
' the labels, grids and lists the wizard filled. OnWizard's Finally stops the server and clears
' the path, caches and service proxy it set.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Calritro.View.Common

''' <summary>
''' The retail screen's connection wizard against the server stand-in, signed in as frmLogin leaves
''' the session: a tariff, then a handset from stock, and what the customer pays.
''' </summary>
Public Class ConnectionWizardNEWTests

    ''' <summary>
    ''' Adds the columns in a fixed order: integers, then decimals, then texts, then booleans.
    ''' Rows.Add takes values in that order. The cached product table, for example, takes 8
    ''' integers, 5 decimals, 5 texts and 3 booleans, which makes 21 values per row. An empty name
    ''' list adds no columns of that kind.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "", Optional ByVal sBooleans As String = "") As DataTable
        ' An existing table is reused, so a call can add columns to it or just fetch it without
        ' throwing for a duplicate name.
        Dim tbl As DataTable = If(ds.Tables.Contains(sName), ds.Tables(sName), ds.Tables.Add(sName))
        ' The anonymous-type array fixes the order in which the four kinds are added.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    <Fact>
    Public Sub Wizard_PricesTheHandsetForTheChosenTariffAndShowsWhatTheCustomerPays()
        Dim dsServer As New DataSet("Server")
        ' Tariff 700 earns commission 10 from supplier 9.
        Table(dsServer, "tblProductCommission", "ProductID,SupplierID", "Commission").Rows.Add(700, 9, 10D)
        ' Only decimal columns, since the integer list is empty.
        Dim tblPrice As DataTable = Table(dsServer, "tblHandsetTariffPriceCommissionCashBack", "", "HandsetTariffPrice,HandsetTariffCommission,TariffCountryCommission,TariffCategoryCommission,TariffCategoryNonStaffCommission,TariffCountryNonStaffCommission,HandsetTariffNonStaffCommission,HandsetTariffCommissionForGP,TariffCountryCommissionForGP,HandsetTariffNonSaleStaffCommissionForGP,TariffCountryNonSaleStaffCommissionForGP,HandsetTariffCashBack,HandsetCountryCommission,HandsetCategoryCommission,HandsetCategoryNonStaffCommission,HandsetCountryNonStaffCommission,HandsetCountryCommissionForGP")
        Dim drPrice As DataRow = tblPrice.NewRow()
        ' Every column is set to 0 first, so no price or commission is DBNull; only the handset
        ' price differs.
        For Each c As DataColumn In tblPrice.Columns : drPrice(c) = 0D : Next
        drPrice("HandsetTariffPrice") = 49.99D
        tblPrice.Rows.Add(drPrice)
        ' Customer 42 is the row OnWizard adds to the sale's customer table.
        OnWizard(dsServer, 42, Sub(frm, drCustomer, oLog, lstMessages)
                                   ' The load puts the pages in the wizard's order and opens on the customer.
                                   Dim tcWizard As TabControl = CType(frm.Controls.Find("tcConectionWizard", True)(0), TabControl)
                                   Assert.Equal({"tpgCustomer", "tpgProduct", "tpgCreditCheck", "tpgBoltons", "tpgProofs"}, tcWizard.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray())
                                   Assert.Equal("tpgCustomer", tcWizard.SelectedTab.Name)
                                   frm.SaleCustomer = drCustomer
                                   frm.ServiceProviderID = 9
                                   frm.ConnectionDefinitionID = 12
                                   frm.ProductIDs = New Integer() {700}
                                   ' Stock item 5001 is cached as product 55, so the price lookup
                                   ' that follows asks for handset 55 with tariff 700.
                                   frm.TrackableItemIDs = New Integer() {5001}
                                   Application.DoEvents()
                                   ' The same lookup CallOf does in the pickers tests: the logged
                                   ' line holding the method name with a space on each side.
                                   Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" HandsetTariffPriceCommissionCashBackListRetail "))
                                   Assert.Contains("iHandsetID=55", sCall)
                                   Assert.Contains("iTariffID=700", sCall)
                                   ' The handset at the tariff's handset price 49.99 plus 20% VAT; the plan itself costs nothing up front.
                                   Assert.EndsWith("£59.99", frm.Controls.Find("lblDealValue", True)(0).Text)
                                   ' The tariff's e-business process (11, a port-in) is the one its port-in checks go by.
                                   Assert.Equal(11, CInt(GetType(callarel.frmSaleConectionWizardNEW).GetField("intTariffEbusinessProcessID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                               End Sub)
    End Sub

    ''' <summary>
    ''' A saved connection's handset loaded from its stock row as EditConnection loads it
    ''' (AddTrackableDetail, frmSaleConectionWizardNEW.31): the wizard holds it as the handset, so
    ''' what the customer pays counts it (200.00 plus 20% VAT).
    ''' </summary>
    <Fact>
    Public Sub Wizard_CountsAHandsetLoadedFromItsStockRowInWhatTheCustomerPays()
        Dim dsServer As New DataSet("Server")
        ' The two leading integer columns are TrackableItemID and TrackableFormatTypeID. The
        ' omitted argument skips decimals, leaving one text column, TrackableNo.
        Table(dsServer, "tblTrackableNumber", "TrackableItemID,TrackableFormatTypeID", , "TrackableNo").Rows.Add(5001, 1, "356000000000001")
        ' The handset has no price list of its own: it sells at its retail price.
        Table(dsServer, "tblProductPriceCommissionCashBack", "ProductID", "RetailPrice")
        OnWizard(dsServer, 42, Sub(frm, drCustomer, oLog, lstMessages)
                                   frm.SaleCustomer = drCustomer
                                   ' Messages from opening the wizard are dropped, so only this
                                   ' step's boxes count.
                                   lstMessages.Clear()
                                   Dim eFlags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                   ' Both private flags are set as an edit load sets them. Loading
                                   ' is switched off again before the deal value is worked out.
                                   GetType(callarel.frmSaleConectionWizardNEW).GetField("bIsEditConnection", eFlags).SetValue(frm, True)
                                   GetType(callarel.frmSaleConectionWizardNEW).GetField("bIsLoadingConnection", eFlags).SetValue(frm, True)
                                   ' Row 0 of the cached stock is item 5001, product 55.
                                   frm.AddTrackableDetail(cSession.dsCache.Tables("tblTrackableItem").Rows(0), 1)
                                   GetType(callarel.frmSaleConectionWizardNEW).GetField("bIsLoadingConnection", eFlags).SetValue(frm, False)
                                   ' CalculateDealValue is private, so it is called by reflection
                                   ' with no arguments.
                                   GetType(callarel.frmSaleConectionWizardNEW).GetMethod("CalculateDealValue", eFlags).Invoke(frm, Nothing)
                                   Application.DoEvents()
                                   Assert.Empty(lstMessages)
                                   ' The cached handset row has RetailPrice 200 and TaxRate 20, so
                                   ' the customer pays 200 × 1.2 = 240.00.
                                   Assert.EndsWith("£240.00", frm.Controls.Find("lblDealValue", True)(0).Text)
                               End Sub)
    End Sub

    ''' <summary>
    ''' The phone number box checked while another page is showing (txtPhoneNo_Validating): the
    ''' wizard goes back to the product page that holds the box.
    ''' </summary>
    <Fact>
    Public Sub Wizard_GoesBackToTheProductPageWhenThePhoneNumberIsCheckedFromAnother()
        OnWizard(New DataSet("Server"), 42, Sub(frm, drCustomer, oLog, lstMessages)
                                                Dim tcWizard As TabControl = CType(frm.Controls.Find("tcConectionWizard", True)(0), TabControl)
                                                ' The wizard opens on the customer page.
                                                Assert.Equal("tpgCustomer", tcWizard.SelectedTab.Name)
                                                ' Cancel starts False, so a True afterwards was set
                                                ' by the handler.
                                                Dim oArgs As New System.ComponentModel.CancelEventArgs
                                                ' The private handler is called with the phone box
                                                ' as sender while the customer page is showing.
                                                GetType(callarel.frmSaleConectionWizardNEW).GetMethod("txtPhoneNo_Validating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm.Controls.Find("txtPhoneNo", True)(0), oArgs})
                                                Assert.True(oArgs.Cancel)
                                                Assert.Equal("tpgProduct", tcWizard.SelectedTab.Name)
                                            End Sub)
    End Sub

    ''' <summary>
    ''' On the shipped data, the customer's proofs as ProofList answers them (Acme's passport) are
    ''' listed on the Proofs page with their category, notes and valid-till date (no box of a column
    ''' the answer lacks).
    ''' </summary>
    <Fact>
    Public Sub Wizard_ListsTheCustomersProofsOnTheShippedData()
        ' ShippedData() supplies the server's data, and customer 1 is used.
        OnWizard(ShippedData(), 1, Sub(frm, drCustomer, oLog, lstMessages)
                                       frm.SaleCustomer = drCustomer
                                       ' The proofs of earlier connections are shown as the user asks for them.
                                       CType(frm.Controls.Find("chkProofShowPrevious", True)(0), CheckBox).Checked = True
                                       Application.DoEvents()
                                       ' The trailing space keeps iCustomerID=1 from also matching
                                       ' a longer ID that begins with 1.
                                       Assert.Contains("ProofList iConnectionID=0 iCustomerID=1 ", oLog.ToString)
                                       ' No message box text may mention tblProof.
                                       Assert.DoesNotContain(lstMessages, Function(m) m.Contains("tblProof"))
                                       ' Single throws unless the grid holds exactly one proof.
                                       Dim oRow As DataGridViewRow = CType(frm.Controls.Find("dgvProof", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow).Single()
                                       ' FormattedValue is compared, so the check covers how the
                                       ' cells are shown, not only the values behind them.
                                       Assert.Equal({"Identity", "Description:Passport" & Environment.NewLine & "Notes:Seen in...", "01/Dec/2031"}, {oRow.Cells("ProofCategory").FormattedValue, oRow.Cells("Name").FormattedValue, oRow.Cells("ProofValidTill").FormattedValue})
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Two tariff options ticked, one of them of the type that the connection definition allows at
    ''' most once (a tariff option, type 4): the connection passes that rule.
    ''' </summary>
    <Fact>
    Public Sub Wizard_CountsOnlyTheTickedOptionsOfTheRuledType()
        OnWizard(New DataSet("Server"), 42, Sub(frm, drCustomer, oLog, lstMessages)
                                                ' Product 801 is of type 4 and product 802 of type
                                                ' 6, both in class 30 on network 21.
                                                cSession.dsCache.Tables("tblProduct").Rows.Add(801, 4, 30, 0, 0, 0, 21, 1, 0D, 5D, 0D, 0D, 20D, "O801", "Data 1GB", "", "", "", True, False, False)
                                                cSession.dsCache.Tables("tblProduct").Rows.Add(802, 6, 30, 0, 0, 0, 21, 1, 0D, 5D, 0D, 0D, 20D, "S802", "Voicemail", "", "", "", True, False, False)
                                                ' Class 30 is registered as product type 4.
                                                cSession.dsCache.Tables("tblProductClass").Rows.Add(30, 0, 4)
                                                ' Component 3 of definition 12 sets multiplicity 2
                                                ' on product type 4 for supplier 9.
                                                cSession.dsCache.Tables("tblConnectionDefinitionComponent").Rows.Add(3, 12, 4, 2, 9, True)
                                                frm.SaleCustomer = drCustomer
                                                frm.ServiceProviderID = 9
                                                frm.ConnectionDefinitionID = 12
                                                Application.DoEvents()
                                                Dim chkOptions As CheckedListBox = CType(frm.Controls.Find("chkTariffOptions", True)(0), CheckedListBox)
                                                ' The list is refilled with just these two ticked
                                                ' items, so the check below sees only them.
                                                chkOptions.Items.Clear()
                                                chkOptions.Items.Add(New callarel.cListItems("Data 1GB", 801))
                                                chkOptions.Items.Add(New callarel.cListItems("Voicemail", 802))
                                                chkOptions.SetItemChecked(0, True)
                                                chkOptions.SetItemChecked(1, True)
                                                ' Product type 4 and an empty message. The array is
                                                ' kept in a variable so that oArgs(1) can serve as
                                                ' the failure message after the call.
                                                Dim oArgs As Object() = {4, ""}
                                                ' Of the two ticked options only 801 is of type 4,
                                                ' so one item counts against the rule and the check
                                                ' returns True.
                                                Assert.True(CBool(GetType(callarel.frmSaleConectionWizardNEW).GetMethod("ValidateMultiplicityProductsForProductType", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, oArgs)), CStr(oArgs(1)))
                                            End Sub)
    End Sub

    ''' <summary>
    ''' A proof the user ticks stays ticked when a name filter hides it and is cleared again.
    ''' </summary>
    <Fact>
    Public Sub Wizard_KeepsATickedProofThroughAFilterThatHidesIt()
        OnWizard(ShippedData(), 1, Sub(frm, drCustomer, oLog, lstMessages)
                                       frm.SaleCustomer = drCustomer
                                       CType(frm.Controls.Find("chkProofShowPrevious", True)(0), CheckBox).Checked = True
                                       Application.DoEvents()
                                       Dim dgvProof As DataGridView = CType(frm.Controls.Find("dgvProof", True)(0), DataGridView)
                                       Dim oRow As DataGridViewRow = dgvProof.Rows.Cast(Of DataGridViewRow).Single()
                                       ' EndEdit commits the tick from the cell into the bound
                                       ' row, so it lives in the data and not only in the grid.
                                       oRow.Cells("Select").Value = True
                                       CType(oRow.DataBoundItem, DataRowView).EndEdit()
                                       Dim txtFilter As TextBox = CType(frm.Controls.Find("txtProofNameFilter", True)(0), TextBox)
                                       ' The private click handler is called directly, with a null
                                       ' sender.
                                       Dim btnFilter As Reflection.MethodInfo = GetType(callarel.frmSaleConectionWizardNEW).GetMethod("btnProofFilter_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       txtFilter.Text = "Driving"
                                       btnFilter.Invoke(frm, {Nothing, EventArgs.Empty})
                                       Application.DoEvents()
                                       ' The filter hides the only proof, which leaves the grid
                                       ' empty.
                                       Assert.Empty(dgvProof.Rows)
                                       txtFilter.Text = ""
                                       btnFilter.Invoke(frm, {Nothing, EventArgs.Empty})
                                       Application.DoEvents()
                                       ' Once the filter is cleared, the same single proof returns
                                       ' still ticked.
                                       Assert.True(CBool(dgvProof.Rows.Cast(Of DataGridViewRow).Single().Cells("Select").Value))
                                   End Sub)
    End Sub

    ''' <summary>
    ''' A connection definition with no product classes (ListServiceItem, frmSaleConectionWizardNEW.7):
    ''' the add-on lists are filled empty, the insurance offering only "<<None>>".
    ''' </summary>
    <Fact>
    Public Sub Wizard_OffersNoAddOnsForADefinitionWithoutProductClasses()
        OnWizard(New DataSet("Server"), 42, Sub(frm, drCustomer, oLog, lstMessages)
                                                ' Removes every class link, so definition 12 has no
                                                ' product classes.
                                                cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass").Rows.Clear()
                                                ' ListServiceItem is private and takes the
                                                ' connection definition ID, here 12.
                                                GetType(callarel.frmSaleConectionWizardNEW).GetMethod("ListServiceItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {12})
                                                Application.DoEvents()
                                                ' The insurance list keeps only its "<<None>>"
                                                ' entry.
                                                Assert.Equal({"<<None>>"}, CType(frm.Controls.Find("cmbInsurance", True)(0), ComboBox).Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
                                            End Sub)
    End Sub

    ''' <summary>
    ''' The wizard as the retail screen opens it for a customer, on a stand-in holding dsServer, signed in
    ''' as frmLogin leaves the session: oSteps gets the wizard, the row of customer iCustomerID, the stand-in's log
    ''' and the message boxes shown.
    ''' </summary>
    Private Shared Sub OnWizard(ByVal dsServer As DataSet, ByVal iCustomerID As Integer, ByVal oSteps As Action(Of callarel.frmSaleConectionWizardNEW, DataRow, StringWriter, List(Of String)))
        Dim lstMessages As New List(Of String)
        ' The server reads this temp file, which Finally deletes.
        Dim sDataFile As String = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The server is given the folder its own assembly runs from.
        Dim oServer As New CalritroServices.Server(sDataFile, {Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)})
        ' Port 0 lets the system pick a free port, which is read and released for the server.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Dim oLog As New StringWriter
        ' Redirected before Start, so every server line goes to oLog.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        ' Every 100 ms this timer closes open message box forms and records their text. It reads
        ' the private field msgbox_text when there is one, otherwise the form's Text, so the
        ' wizard never waits on a dialog.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        lstMessages.Add(CStr(If(oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(oBox), oBox.Text)))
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
            ' Site 1 matches the SiteID of the cached stock row 5001.
            cSession.LogedInSiteID = 1
            ' The deal value label is built with this symbol, which the tests expect at the end of
            ' the label.
            cSession.CurrencySymbol = "£"
            cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
            Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
            cSession.SystemSettings = New DataSet
            ' Settings and employee functions are created as empty tables, so lookups in them find
            ' nothing.
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", , , "bIsOverride")
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID,EBusinessProcessID,PaymentTermID,HandsetOption,NetworkID,ConnectionTypeID", "DealerPrice,RetailPrice,CostPrice,CashBack,TaxRate", "ProductCode,Name,Make,Model,Networksupplierproductcode", "bHasSupplier,bTrackable,bprepay")
            ' Tariff 700: product type 2, class 20, e-business process 11, network 21, connection
            ' type 1, tax rate 20, no prices.
            cSession.dsCache.Tables("tblProduct").Rows.Add(700, 2, 20, 11, 0, 0, 21, 1, 0D, 0D, 0D, 0D, 20D, "T700", "Unlimited 24m", "", "", "", True, False, False)
            ' Handset 55: product type 1, class 10, dealer price 150, retail price 200, cost 150,
            ' tax rate 20, trackable.
            cSession.dsCache.Tables("tblProduct").Rows.Add(55, 1, 10, 0, 0, 0, 21, 1, 150D, 200D, 150D, 0D, 20D, "H55", "Phone X", "Acme", "X", "", True, True, False)
            Table(cSession.dsCache, "tblProductClass", "ProductClassID,ConnectionDuration,ProductTypeID").Rows.Add(20, 24, 2)
            cSession.dsCache.Tables("tblProductClass").Rows.Add(10, 0, 1)
            Dim tblStock As DataTable = Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ProductClassID,SupplierID,SiteID", "ActualCost", "Format1")
            ' The Format1 column is tagged with format type 1, as the tracking row for class 10
            ' below expects.
            tblStock.Columns("Format1").ExtendedProperties("TrackableFormatTypeID") = 1
            ' Stock item 5001 is handset 55 of class 10 from supplier 9 at site 1, cost 150.
            tblStock.Rows.Add(5001, 55, 10, 9, 1, 150D, "356000000000001")
            Table(cSession.dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatTypeID,TrackableFormatID").Rows.Add(10, 1, 1)
            ' Definition 12 is for network 21, service provider 9 and connection type 1, with all
            ' mandatory flags off.
            Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID,ServiceProviderID,ConnectionTypeID,ConnectionCategoryID,IdentityProof,BillingProof", , "Name", "bPrePay,bCreditCheckMandatory,bConnectionRefFormatMandatory,bAlternateRefFormatMandatory,bCustomerMandatory").Rows.Add(12, 21, 9, 1, 1, 0, 0, "EE new 24m", False, False, False, False, False)
            ' Components 1 and 2 put product types 1 and 2 on definition 12. The class rows below
            ' link them to classes 10 and 20, the handset and the tariff.
            Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID,ProductTypeID,MultiplicityID,SupplierID", , , "bCommissionPaidByServiceProvider").Rows.Add(1, 12, 1, 2, 9, True)
            cSession.dsCache.Tables("tblConnectionDefinitionComponent").Rows.Add(2, 12, 2, 4, 9, True)
            Table(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ConnectionDefinitionComponentID,ProductClassID,ConnectionDefinitionID").Rows.Add(1, 10, 12)
            cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass").Rows.Add(2, 20, 12)
            Table(cSession.dsCache, "tblProductBarcode", "ProductID")
            cSession.CompanyData = New DataSet
            ' SearchCustomerFirst is False, and the company postcode is the one the customer tests
            ' use.
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "postcode", "SearchCustomerFirst").Rows.Add(1, "AB1 2CD", False)
            cSession.ChannelList = New DataSet
            ' bValidateMandatoryFields is off for channel 1.
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , , "bValidateMandatoryFields").Rows.Add(1, False)

            ' As the retail screen opens it (frmRetailNew.16 ShowConnectionWizardScreen), for a customer.
            Dim dsSale As New DataSet
            Dim dtConnection As DataTable = Table(dsSale, "tblConnection", "ConnectionID,NetworkID,ConnectionDefinitionID,TariffEbusinessProcessID")
            Dim dtComponent As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,ProductTypeID,TrackableItemID,CommissionProviderID", "Cost,Price,Commission,CashBack")
            ' One customer row, numbered iCustomerID; its row is what the steps receive as
            ' drCustomer.
            Dim dtCustomer As DataTable = Table(dsSale, "tblCustomerSearch", "CustomerID,CustomerTypeID", , "LastName", "bMarkAsVatExempt")
            dtCustomer.Rows.Add(iCustomerID, 1, "Jones", False)
            ' The proof table has ProofID and ConnectionID columns, while the remaining tables are
            ' passed empty. The arguments include iCustomerID, "Sales" and 0.
            Using frm As New callarel.frmSaleConectionWizardNEW(dtConnection, dtComponent, New DataTable, New DataTable, Table(dsSale, "tblProofConnection", "ProofID,ConnectionID"), New DataTable, 0, iCustomerID, "Sales", False, Nothing, True)
                frm.Show()
                ' Lets the load finish before the steps run.
                Application.DoEvents()
                oSteps(frm, dtCustomer.Rows(0), oLog, lstMessages)
                ' Closed inside the Using, so its closing code runs while the server is still up.
                frm.Close()
            End Using
        Finally
            ' The timer is disposed first, so it stops closing boxes before the session is torn
            ' down.
            oTimer.Dispose()
            oServer.Stop()
            ' Console goes back to real standard output, with AutoFlush.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' Clears what the wizard reads from the session, so the next test starts without this
            ' cache or server path.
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

End Class
