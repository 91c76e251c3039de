' Drives sale, connection-wizard and deal screens one step at a time by reflection: Member fetches
' a private or public instance member by name, and each test invokes methods or reads and sets
' fields directly instead of clicking through. Tests fill the shared cSession data from
' ShippedData, often the same five product and definition tables, and clear it in Finally, so no
' test leaves cached data for the next. Tests that need the server bracket their work with
' ChannelSaleTests.SignedIn and SignedOut, passing the data file between them. Many also start
' AnswerMessages with a list they then assert on, and dispose its timer at the end. Membership of
' the named xUnit collection keeps these tests from running in parallel with others in it.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common

''' <summary>
''' The connection jobs' own steps on the stand-in's shipped data: a product of the sale cache
''' priced on a channel sale, the connection view search's look for open screens under the tabbed
''' main window, the NEW wizard's definition for a network, its connection handed to the sale and a port-in's credit check,
''' the fulfilment sale's load, a new tariff's product class, a deal's contract handset.
''' </summary>
<Collection("Sign-in settings")>
Public Class ConnectionJobsTests

    ''' <summary>
    ''' Looks up public and non-public instance members only, so static members are not found; (0)
    ''' takes the first match, so a missing name throws and an overloaded name gives whichever comes
    ''' first.
    ''' </summary>
    Private Shared Function Member(ByVal oType As Type, ByVal sName As String) As Reflection.MemberInfo
        Return oType.GetMember(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)(0)
    End Function

    <Fact>
    Public Sub AScannedProductOfTheSaleCacheIsSoldAtItsRetailPrice()
        ' The sale form takes its empty table shapes from dsSaleEmptyCache; only the columns the
        ' pricing writes to are given.
        cSession.dsSaleEmptyCache = New DataSet
        cSession.dsSaleEmptyCache.Tables.Add("tblSaleOrder").Columns.Add("SaleOrderID", GetType(Integer))
        cSession.dsSaleEmptyCache.Tables("tblSaleOrder").Columns.Add("Total", GetType(Decimal))
        With cSession.dsSaleEmptyCache.Tables.Add("tblSaleOrderDetail").Columns
            .Add("SaleOrderDetailID", GetType(Integer))
            .Add("ProductID", GetType(Integer))
            .Add("DealID", GetType(Integer))
            .Add("Quantity", GetType(Integer))
            .Add("SellingPrice", GetType(Decimal))
            .Add("Total", GetType(Decimal))
        End With
        ' The charger as the sale cache holds it (SaleInitialDataByteList's tblProduct: RetailPrice 10.00).
        Dim drCharger As DataRow = ShippedData().Tables("tblProduct").Select("ProductCode='CHG1'")(0)
        Try
            Using oForm As New callarel.frmSaleBase
                ' NewSaleOrder sets up the sale's detail table before a product can be added to
                ' it.
                CType(Member(GetType(callarel.frmSaleBase), "NewSaleOrder"), Reflection.MethodInfo).Invoke(oForm, Nothing)
                ' Assigning the selection adds the row as a sale line; the asserts show the first
                ' index, 2, acting as the quantity, 2 × 10.00 = 20.00.
                oForm.SelectedProducts(2, 0, 0) = New DataRow() {drCharger}
                Dim dtLines As DataTable = CType(CType(Member(GetType(callarel.frmSaleBase), "dtSaleOrderDetail"), Reflection.FieldInfo).GetValue(oForm), DataTable)
                Assert.Equal(10D, CDec(dtLines.Rows(0)("SellingPrice")))
                Assert.Equal(20D, CDec(dtLines.Rows(0)("Total")))
            End Using
        Finally
            ' Cleared even when an assert fails, so later tests start with no sale cache.
            cSession.dsSaleEmptyCache = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub TheConnectionViewSearchLooksForOpenScreensUpToTheTabbedMainWindow()
        ' Opened from the main window: its owner is the tabbed main window, a plain Form, which owns
        ' the connection view already open.
        Using oMain As New Form, oView As New Form, frm As New callarel.frmConnectionViewSearch
            ' FormLoaded finds open screens by Name, so the name is what makes the view count as
            ' open.
            oView.Name = "frmConnectionView"
            oView.Owner = oMain
            ' The search is given the main form as owner; the view is owned by that same form.
            frm.SalestarOwner = oMain
            Dim oFormLoaded As Reflection.MethodInfo = CType(Member(GetType(callarel.frmConnectionViewSearch), "FormLoaded"), Reflection.MethodInfo)
            ' True for the view owned by the main form, False for a name that no owned form
            ' carries.
            Assert.True(CBool(oFormLoaded.Invoke(frm, New Object() {"frmConnectionView"})))
            Assert.False(CBool(oFormLoaded.Invoke(frm, New Object() {"frmConnectionViewHistory"})))
        End Using
    End Sub

    <Fact>
    Public Sub TheNewWizardOnANetworkFindsItsDefinitionAndTariffs()
        ' The sale cache as SaleInitialDataByteList gives it from the shipped data.
        Dim dsServer As DataSet = ShippedData()
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            ' Merge copies each table with its rows into the cache that the wizard looks up.
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Try
            ' The sale's connection table as SaleOrderDataList(-1) gives it to the till.
            Dim dtConnection As DataTable = dsServer.Tables("tblConnection").Clone()
            ' As frmNetworkSelection opens it for Network Two, whose default service provider is 1.
            Using frm As New callarel.frmSaleConectionWizardNEW(2, callarel.mCommon.ConnectionTypes.NEW_, dtConnection, New DataTable, New DataTable, New DataTable, New DataTable, New DataTable, 0, 0, 0, "", 1, False, Nothing, True, Nothing, 0, Nothing)
                ' With network 2 and service provider 1 passed to the constructor, the definition
                ' chosen is ID 2.
                CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "GetConnectionDefinitionOnNWSelection"), Reflection.MethodInfo).Invoke(frm, Nothing)
                Assert.Equal(2, CInt(CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "iConnectionDefinitionID"), Reflection.FieldInfo).GetValue(frm)))
                ' GetProductsByType(2) gives a DataSet whose first table lists the tariffs by
                ' Name.
                Dim dsTariffs As DataSet = CType(CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "GetProductsByType"), Reflection.MethodInfo).Invoke(frm, New Object() {2}), DataSet)
                Assert.Contains("Network Two 24m tariff", dsTariffs.Tables(0).Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr("Name"))))
                ' OK hands the connection on the chosen tariff to the sale's table.
                frm.Controls.Find("cmbTariffSearch", True)(0).Tag = New callarel.frmSaleConectionWizardNEW.Product With {.pProductID = 46}
                CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "SetConnectionData"), Reflection.MethodInfo).Invoke(frm, Nothing)
                Assert.Equal(46, CInt(dtConnection.Rows(0)("MainTariffID")))
            End Using
        Finally
            cSession.dsCache = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub TheVodafoneWizardListsItsNetworksTariffsBehindABlankChoice()
        Dim dsServer As DataSet = ShippedData()
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Dim lstMessages As New List(Of String)
        ' Disposed in Finally so the timer stops with the test.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmSaleConnectionWizardVodafone(New DataTable("tblConnection"), New DataTable, New DataTable, New DataTable, New DataTable, New DataTable, 0, 0)
                frm.NetworkID = 1
                Dim oFill As Reflection.MethodInfo = CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "FillOtherProductToProductSerach"), Reflection.MethodInfo)
                ' The parameter's enum type is read from the method itself, so the value 1 is
                ' passed as that enum without naming the type.
                oFill.Invoke(frm, New Object() {[Enum].ToObject(oFill.GetParameters()(0).ParameterType, 1)})
                Dim cmbTariff As ComboBox = CType(frm.Controls.Find("cmbTariffSearch", True)(0), ComboBox)
                Dim dvTariffs As DataView = CType(cmbTariff.DataSource, DataView)
                ' Names are sorted so the check does not depend on list order; the empty name is
                ' the blank row that heads the choice.
                Assert.Equal({"", "Standard 12m tariff", "Standard 24m tariff"}, dvTariffs.Cast(Of DataRowView).Select(Function(drv) CStr(drv("Name"))).OrderBy(Function(s) s).ToArray())
                Assert.Empty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub TheVodafoneWizardCountsATickedOptionAndTakesNoInsuranceWhereItsDefinitionOffersNone()
        Dim dsServer As DataSet = ShippedData()
        ' Signed in on the stand-in, which prices the definition's option and service as they are listed.
        Dim sDataFile As String = Nothing
        ' The log is sent to a throwaway StringWriter; sDataFile comes back filled for SignedOut.
        ChannelSaleTests.SignedIn(ChannelSaleTests.StartServer(Nothing, New StringWriter, sDataFile), 1, 0D)
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' A cloned component table gives the wizard the columns for the components it records.
            Using frm As New callarel.frmSaleConnectionWizardVodafone(New DataTable("tblConnection"), dsServer.Tables("tblConnectionComponent").Clone(), New DataTable, New DataTable, New DataTable, New DataTable, 0, 0)
                frm.NetworkID = 1
                ' Definition 1's services and insurance, as the wizard lists them once its definition is known.
                CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "ListServiceItem"), Reflection.MethodInfo).Invoke(frm, New Object() {1})
                ' ValidateInsurance passes when the definition lists no insurance to choose.
                Assert.True(CBool(CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "ValidateInsurance"), Reflection.MethodInfo).Invoke(frm, Nothing)))
                ' Its tariff option (Extra 5GB data) ticked counts once as a tariff option (product type 4) in the definition's check.
                CType(frm.Controls.Find("chkTariffOptions", True)(0), CheckedListBox).SetItemChecked(0, True)
                ' IsProductInConnection(4) returns how many chosen products are of type 4.
                Assert.Equal(1, CInt(CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "IsProductInConnection"), Reflection.MethodInfo).Invoke(frm, New Object() {4})))
                Assert.Empty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
            ChannelSaleTests.SignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub TheVodafoneWizardsGrossProfitCountsTheTickedOptionAndNotTheUntickedService()
        Dim dsServer As DataSet = ShippedData()
        Dim sDataFile As String = Nothing
        ChannelSaleTests.SignedIn(ChannelSaleTests.StartServer(Nothing, New StringWriter, sDataFile), 1, 0D)
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmSaleConnectionWizardVodafone(New DataTable("tblConnection"), dsServer.Tables("tblConnectionComponent").Clone(), New DataTable, New DataTable, New DataTable, New DataTable, 0, 0)
                frm.NetworkID = 1
                CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "ListServiceItem"), Reflection.MethodInfo).Invoke(frm, New Object() {1})
                ' Extra 5GB data (5.00, no cost) ticked; Visual voicemail (2.00) left unticked.
                CType(frm.Controls.Find("chkTariffOptions", True)(0), CheckedListBox).SetItemChecked(0, True)
                CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "CalculateGP"), Reflection.MethodInfo).Invoke(frm, Nothing)
                ' The label is sGPText followed by the profit: 5.00 for the ticked option less no
                ' cost gives 5, and the unticked 2.00 service adds nothing.
                Assert.Equal(callarel.mCommon.sGPText & "5", frm.Controls.Find("lblGP", True)(0).Text)
                Assert.Empty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
            ChannelSaleTests.SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The Vodafone wizard adds its Standard 24m tariff while the server cannot be reached: the
    ''' failed price and commission look-up is shown (GetProductPriceCommissionCashBack).
    ''' </summary>
    <Fact>
    Public Sub TheVodafoneWizardShowsThatItsPriceLookUpFailed()
        Dim dsServer As DataSet = ShippedData()
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        cSession.SystemSettings = New DataSet
        ' An empty settings table, so reads of system settings find the table and no rows.
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        ' No server listens on port 1.
        Common.oWS = New ws.wsMain With {.Url = "http://127.0.0.1:1/calritroservices/wsMain.asmx"}
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmSaleConnectionWizardVodafone(New DataTable("tblConnection"), dsServer.Tables("tblConnectionComponent").Clone(), New DataTable, New DataTable, New DataTable, New DataTable, 0, 0)
                ' AddProduct for tariff 45 with -1 in each price and commission slot; it still
                ' returns a Product for 45 once the look-up fails.
                Dim oTariff As Object = CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "AddProduct"), Reflection.MethodInfo).Invoke(frm, New Object() {45, 0, -1D, -1D, -1D, False, -1D, -1D, -1D, -1, -1D, -1D, -1D, -1D})
                Assert.Equal(45, CType(oTariff, callarel.frmSaleConnectionWizardVodafone.Product).pProductID)
                ' The failed look-up shows at least one message.
                Assert.NotEmpty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            ' Clears the service and settings set above so later tests do not reach the closed
            ' port.
            Common.oWS = Nothing
            cSession.SystemSettings = Nothing
            cSession.dsCache = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub TheVodafoneWizardTakesTheInsuranceOfACustomerWithNoBankAddress()
        ' A customer whose bank name and account were typed, but not the bank's branch or address.
        Dim dtCustomer As New DataTable("tblCustomer")
        ' The customer columns the wizard reads; all are untyped, so they hold strings.
        For Each sColumn As String In {"CustomerID", "Title", "FirstName", "LastName", "Street", "Town", "addressline3", "State", "PostCode", "AccountHolder", "AccountNumber", "BankSortCode", "BankName", "BranchName", "Bankpostcode", "BankAddressline1", "BankAddressline2", "BankAddressline3", "BankAddressline4", "BankCity", "BankState", "IsValidated"}
            dtCustomer.Columns.Add(sColumn)
        Next
        ' Rows.Add fills the first thirteen columns, so the branch and bank address columns stay
        ' DBNull.
        Dim drCustomer As DataRow = dtCustomer.Rows.Add(1, "Mrs", "Ann", "Acme", "1 High St", "Leeds", "", "", "LS1 1AA", "A Acme", "12345678", "20-00-00", "Demo Bank")
        drCustomer("IsValidated") = False
        Dim dsServer As DataSet = ShippedData()
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Try
            Using frm As New callarel.frmSaleConnectionWizardVodafone(New DataTable("tblConnection"), New DataTable, New DataTable, New DataTable, New DataTable, New DataTable, 0, 0)
                frm.SaleCustomer = drCustomer
                ' The selected device's Tag gives the wizard the handset product, 48.
                frm.Controls.Find("txtSelectedDevice", True)(0).Tag = New callarel.frmSaleConnectionWizardVodafone.Product With {.pProductID = 48, .pName = "Contract handset"}
                ' As the wizard takes the insurance chosen in its list (frmSaleConnectionWizardVodafone.22.vb).
                Dim oInsurance As callarel.cWCS = CType(CType(Member(GetType(callarel.frmSaleConnectionWizardVodafone), "SetInsuranceData"), Reflection.MethodInfo).Invoke(frm, New Object() {1, 60, 1}), callarel.cWCS)
                Assert.NotNull(oInsurance)
                Assert.Equal("Demo Bank", oInsurance.BankName)
                ' A bank address left as DBNull comes through as an empty string.
                Assert.Equal("", oInsurance.BankAddress1)
            End Using
        Finally
            cSession.dsCache = Nothing
        End Try
    End Sub

    ''' <summary>Signed in on the stand-in serving dsServed (data.xml when Nothing), with the cache, empty sale tables and channels of dsServer that the deal screen reads; gives the served file.</summary>
    Private Shared Function DealSignedIn(ByVal dsServer As DataSet, ByVal dsServed As DataSet) As String
        Dim sDataFile As String = Nothing
        ' Passing dsServed on to StartServer; Nothing serves the default file.
        ChannelSaleTests.SignedIn(ChannelSaleTests.StartServer(dsServed, New StringWriter, sDataFile), 1, 0D)
        cSession.dsCache = New DataSet
        ' Only three cache tables are merged here, fewer than the wizard tests use.
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        cSession.dsSaleEmptyCache = New DataSet
        ' Clones give the empty connection and component shapes the deal screen builds on.
        cSession.dsSaleEmptyCache.Merge(dsServer.Tables("tblConnection").Clone())
        cSession.dsSaleEmptyCache.Merge(dsServer.Tables("tblConnectionComponent").Clone())
        cSession.ChannelList = New DataSet
        cSession.ChannelList.Merge(dsServer.Tables("tblChannel"))
        Return sDataFile
    End Function

    ''' <summary>
    ''' Undoes DealSignedIn: clears the three session sets, then signs out and passes on the data
    ''' file.
    ''' </summary>
    Private Shared Sub DealSignedOut(ByVal sDataFile As String)
        cSession.dsCache = Nothing
        cSession.dsSaleEmptyCache = Nothing
        cSession.ChannelList = Nothing
        ChannelSaleTests.SignedOut(sDataFile)
    End Sub

    <Fact>
    Public Sub ADealTakesTheContractHandsetAtItsSellingPrice()
        Dim dsServer As DataSet = ShippedData()
        Dim sDataFile As String = DealSignedIn(dsServer, Nothing)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' As the deal screen's New opens it; HS-48 as its product search hands it back.
            Using frm As New callarel.frmDealsDetails(0)
                frm.Show()
                ' DoEvents lets the shown form finish loading before a product is handed in.
                Application.DoEvents()
                ' Setting the property adds product 48 as an item; its price is 200.
                frm.SelectedProductFromProduct = New Integer() {48}
                Assert.Empty(lstMessages)
                Dim dtItems As DataTable = CType(CType(Member(GetType(callarel.frmDealsDetails), "mdtSelectProduct"), Reflection.FieldInfo).GetValue(frm), DataTable)
                Assert.Equal(200D, CDec(dtItems.Rows(0)("Price")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            DealSignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub AStoredDealTakesAProductItHasNoItemFor()
        ' Deal 1 (its tariff and SIM) as saved without a connection, so the connection wizard hands its products to the stored deal.
        Dim dsServer As DataSet = ShippedData()
        ' Deal 1 is changed to have no connection definition, no commission, a start of today and
        ' no hot-deal flag.
        With dsServer.Tables("tblDeal1").Rows(0)
            .Item("ConnectionDefinitionID") = DBNull.Value
            .Item("TotalCommission") = 0D
            .Item("FromDate") = Date.Today
            .Item("bHotDeal") = False
        End With
        ' Removes the deal's item for product 48 from the served data.
        dsServer.Tables("tblDealItem").Select("ProductID = 48")(0).Delete()
        ' The edited data is also what the server serves, so the screen loads this version of deal
        ' 1.
        Dim sDataFile As String = DealSignedIn(dsServer, dsServer)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' As the deal list opens a stored deal, then the wizard hands back its items and the data option (52).
            Using frm As New callarel.frmDealsDetails(1)
                ' EditDeal loads the stored deal 1 before the form is shown.
                frm.EditDeal()
                frm.Show()
                Application.DoEvents()
                frm.SelectedProductIDs = New Integer() {45, 49, 52}
                Assert.Empty(lstMessages)
                Dim dtItems As DataTable = CType(CType(Member(GetType(callarel.frmDealsDetails), "mdtSelectProduct"), Reflection.FieldInfo).GetValue(frm), DataTable)
                ' Product 52 gets an item priced 5.
                Assert.Equal(5D, CDec(dtItems.Select("ProductID = 52")(0)("Price")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            DealSignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub TheDuplicateNumbersCloseButtonClosesTheForm()
        Using frm As New callarel.frmDuplicateNumbers
            frm.Show()
            Application.DoEvents()
            ' DoEvents after the click lets the close take effect before Visible is read.
            CType(frm.Controls.Find("btnClose", True)(0), Button).PerformClick()
            Application.DoEvents()
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ANewTariffTakesTheProductClassTheServerFindsForIt()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sClass As String = Nothing
        ' WhenOpen gives a timer that runs the handler on frmTariffView once it opens; the handler
        ' reads the first row's class and closes the view.
        Dim oView As Timer = WhenOpen("frmTariffView", Sub(frmView)
                                                            sClass = CStr(CType(frmView.Controls.Find("dgvDetails", True)(0), DataGridView).Rows(0).Cells("ProductClassName").Value)
                                                            frmView.Close()
                                                        End Sub)
        Try
            ' Signed in inside Try so SignedOut runs even when the start fails.
            ChannelSaleTests.SignedIn(ChannelSaleTests.StartServer(Nothing, oLog, sDataFile), 1, 0D)
            Using frm As New callarel.frmTariffAdd
                frm.Show()
                Application.DoEvents()
                CType(frm.Controls.Find("cmbNetwork", True)(0), ComboBox).SelectedValue = 2
                frm.Controls.Find("txtName", True)(0).Text = "Unlimited"
                ' Index 2 of the durations and index 1 of the contract types are ticked.
                CType(frm.Controls.Find("clstDuration", True)(0), CheckedListBox).SetItemChecked(2, True)
                CType(frm.Controls.Find("clstContractType", True)(0), CheckedListBox).SetItemChecked(1, True)
                CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                ' Network Two's new 24-month consumer tariff is of the class Tariffs.
                Assert.Equal("Tariffs", sClass)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oView.Dispose()
            oTimer.Dispose()
            ChannelSaleTests.SignedOut(sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub APortInOfTheNewWizardWithItsSimAndNoHandsetWritesItsCreditCheck()
        Dim dsServer As DataSet = ShippedData()
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Try
            ' Clone gives the credit check table's columns, empty, for the wizard to write the row
            ' into.
            Dim dtCreditCheck As DataTable = dsServer.Tables("tblCreditCheck45").Clone()
            Using frm As New callarel.frmSaleConectionWizardNEW(2, callarel.mCommon.ConnectionTypes.NEW_, dsServer.Tables("tblConnection").Clone(), New DataTable, New DataTable, New DataTable, New DataTable, New DataTable, 0, 0, 0, "", 1, False, dtCreditCheck, True, Nothing, 0, Nothing)
                CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "GetConnectionDefinitionOnNWSelection"), Reflection.MethodInfo).Invoke(frm, Nothing)
                ' Network Two's port-in tariff (e-business process 11) with the contract SIM picked and no handset, as OK writes it.
                CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "intTariffEbusinessProcessID"), Reflection.FieldInfo).SetValue(frm, 11)
                CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "strSerialNo"), Reflection.FieldInfo).SetValue(frm, "8944000000000004901")
                ' No credit check made yet: its status stands at 0, as the wizard's load lists it.
                Dim tblStatus As New DataTable
                tblStatus.Columns.Add("CreditCheckStatusID", GetType(Integer))
                tblStatus.Rows.Add(0)
                Dim cmbCreditStatus As ComboBox = CType(frm.Controls.Find("cmbCreditStatus", True)(0), ComboBox)
                ' A combo on no shown form has no BindingContext of its own, so one is given for
                ' the DataSource binding to supply a selected value.
                cmbCreditStatus.BindingContext = New BindingContext
                cmbCreditStatus.ValueMember = "CreditCheckStatusID"
                cmbCreditStatus.DataSource = tblStatus
                ' setCreditCheckTable writes the row that the assert reads.
                CType(Member(GetType(callarel.frmSaleConectionWizardNEW), "setCreditCheckTable"), Reflection.MethodInfo).Invoke(frm, Nothing)
                ' The SIM serial lands in iccid and, with no handset, imei is empty.
                Assert.Equal({"8944000000000004901", ""}, {CStr(dtCreditCheck.Rows(0)("iccid")), CStr(dtCreditCheck.Rows(0)("imei"))})
            End Using
        Finally
            ' Cleared even on failure so later tests start with no cache.
            cSession.dsCache = Nothing
        End Try
    End Sub

End Class
