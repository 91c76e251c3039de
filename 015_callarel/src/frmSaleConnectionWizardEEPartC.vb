' Handles the property entry points of the sale connection wizard form. Setting ProductIDs drives
' the main flow, while most other properties only store values in form-level fields that other
' parts of the form read. For each product ID, the ProductIDs setter makes sure a connection
' definition and service provider are chosen and validates any handset held in cmbPhoneSearch.Tag.
' It then adds the product through AddProduct, and for product types 2 and 3 it checks earlier
' connections and credit-check rows before refetching prices. The chosen tariff, handset and SIM
' live in the Tag properties of cmbTariffSearch, cmbPhoneSearch and txtSelectedSIM, so later steps
' read what earlier steps stored there. SaleCustomer loads a customer row into UcCustomerPanel2
' and switches the visible panels according to bMoreInfo.
Option Compare Text
Imports System.Drawing.Printing

Imports System.Data.DataRow
Imports System.Drawing.Color
Imports System.Data.DataView
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Each failed check leaves with Exit Property, so IDs earlier in the array stay added and the
    ''' closing ListServiceItem call is skipped. The optional amounts default to -1 and reach the
    ''' first AddProduct call unchanged. The handset repricing branch overwrites them with web
    ''' service values before the products are added again.
    ''' </summary>
    Public WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal iSPID As Integer = 0, Optional ByVal bDealItem As Boolean = False, Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1) As Integer()
        Set(ByVal Value As Integer())
            mbDealItem = bDealItem
            ' The field is assigned before the loop because the loop and the closing block both
            ' read iProductIDs rather than Value.
            iProductIDs = Value
            Dim drPrice As DataRow
            Dim dtPrice As DataTable
            Dim oProduct As Product
            Dim iProductID As Integer
            Dim oHandset As Product
            Dim drConnections As DataRow()
            Dim iEBusinessProcessID As Integer
            Dim drProduct As DataRow()
            Dim iHandsetOption As Integer
            Dim drCreditCheck As DataRow()
            Dim drConnectionRows As DataRow()
            Dim iNumberOfConnection As Integer
            Dim drCreditCheckRows As DataRow()
            Dim iConnectionCount As Integer
            Dim iAllowedConnections As Integer
            Dim iCreditCheckStatusID As Integer
            Dim bIsPayMonthly As Boolean
            Dim bPrePay As Boolean
            Dim iSupplierID As Integer

            For Each iProductID In iProductIDs
                ' While a connection is being reloaded, all supplier, handset and matrix checks
                ' are skipped and the product is added directly.
                If Not bIsLoadingConnection Then
                    If iConnectionDefinitionID = 0 Then
                        ' Assigning through the property also runs SetConnectionDefinitionDetail
                        ' when the result is above 0. A result of 0 ends the setter before
                        ' anything is added.
                        ConnectionDefinitionID = ShowServiceProviderScreen(iProductID, iSPID)
                        If iConnectionDefinitionID = 0 Then
                            Exit Property
                        End If
                        SetReferenceLebels(iConnectionDefinitionID)
                    End If
                    ' iServiceProviderID is read after the definition step above, so the tariff is
                    ' checked against the provider that step chose.
                    If Not IsHasProductSupplier(iProductID, iServiceProviderID) Then
                        mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_Tariff_NoSupplier"), MsgBoxStyle.Information, "salestar connect")
                        Exit Property
                    End If
                    If cmbPhoneSearch.Tag IsNot Nothing Then
                        oHandset = CType(cmbPhoneSearch.Tag, Product)
                        ' The commission provider is recalculated from the handset's product and
                        ' trackable item before the supplier checks use it.
                        oHandset.pCommissionProviderID = GetCommissionProvider(oHandset.pProductID, oHandset.pTrackableItemID)
                        If Not IsHasProductSupplier(oHandset.pProductID, oHandset.pCommissionProviderID) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "salestar connect")
                            ' Clearing the definition ID makes the next call open the service
                            ' provider screen again, because of the test at the top of the loop.
                            iConnectionDefinitionID = 0
                            Exit Property
                        End If
                        If Not IsProductSupplierValid(oHandset.pTrackableItemID, iServiceProviderID, oHandset.pProductTypeID) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "salestar connect")
                            iConnectionDefinitionID = 0
                            Exit Property
                        End If
                        If Not IsHandsetTariffInMatrix(oHandset.pProductID, iProductID, iNetworkID, iServiceProviderID) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "salestar connect")
                            iConnectionDefinitionID = 0
                            Exit Property
                        End If
                        ' In edit mode the handset keeps the caller's cost instead of the cost
                        ' already stored on it.
                        If bIsEditConnection Then oHandset.pCost = dCost
                        cmbPhoneSearch.Tag = oHandset
                    End If
                End If
                ' The product type returned by AddProduct decides whether the tariff checks and
                ' repricing below run.
                oProduct = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)
                Select Case oProduct.pProductTypeID
                    Case 2, 3
                        If bIsEditConnection Then oProduct.pCost = dCost
                        ' All four conditions must hold. The column test keeps Select from failing
                        ' on a table without TariffEbusinessProcessID. Only the first row with a
                        ' non-zero process is compared: if that row has process 5 and the new
                        ' product has 7, the tariff is rejected.
                        If dtConnection.Rows.Count > 0 AndAlso oProduct.pEBusinessProcessID <> 0 AndAlso Not bIsManualSale AndAlso dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                            drConnections = dtConnection.Select("TariffEbusinessProcessID <> 0 ")
                            If drConnections.Length > 0 Then
                                iEBusinessProcessID = CInt(drConnections(0)("TariffEbusinessProcessID"))
                                If Not (iEBusinessProcessID = oProduct.pEBusinessProcessID) Then
                                    MessageBox.Show("Cannot include integrated connections of different networks in the same sale order.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Property
                                End If
                            End If
                        End If
                        If Not checkOffers Then
                            drProduct = Calritro.View.Common.cSession.dsCache.Tables("tblProduct").Select("ProductID=" & CStr(oProduct.pProductID))
                            If drProduct.Length > 0 Then
                                ' A null HandsetOption becomes -1. EnumHandsetOption is set for
                                ' every matching cached row. When the option is 1, a selected
                                ' handset is dropped together with strIMEI.
                                iHandsetOption = CInt(IIf(IsDBNull(drProduct(0)("HandsetOption")), -1, drProduct(0)("HandsetOption")))
                                If iHandsetOption = 1 AndAlso cmbPhoneSearch.Tag IsNot Nothing Then
                                    MessageBox.Show("Sim only tariff cannot have a handset.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    cmbPhoneSearch.Tag = Nothing
                                    strIMEI = ""
                                End If
                                EnumHandsetOption = CType(iHandsetOption, HandsetOption)
                            End If
                        End If
                        ' Only when a connection is being added, not edited, are existing
                        ' connections for EE_EBUSINESS_PROCESS_ID counted against
                        ' txtNumberOfConnectionsRequired. For example, with "2" in that box and
                        ' two such rows already present, the tariff is refused and btnOK is
                        ' disabled. The message shows NumberOfConnection from the credit-check
                        ' row.
                        If dtCreditCheck IsNot Nothing AndAlso oProduct.pEBusinessProcessID = EE_EBUSINESS_PROCESS_ID AndAlso Not bIsManualSale Then
                            If Not bIsEditConnection Then
                                drCreditCheck = dtCreditCheck.Select("EBusinessProcessID = " & EE_EBUSINESS_PROCESS_ID.ToString())
                                If drCreditCheck.Length > 0 Then
                                    iNumberOfConnection = Convert.ToInt32(IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), 0, drCreditCheck(0)("NumberOfConnection")))
                                    drConnectionRows = dtConnection.Select("TariffEbusinessProcessID =  " & EE_EBUSINESS_PROCESS_ID.ToString())
                                    If drConnectionRows.Length >= CInt(txtNumberOfConnectionsRequired.Text) Then
                                        MessageBox.Show("You can select only " & iNumberOfConnection.ToString() & " connections for the succeeded credit check.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        btnOK.Enabled = False
                                        Exit Property
                                    End If
                                End If
                            End If
                        End If
                        ' The tag is set before the allowance check below so that a rejection
                        ' there can clear it again.
                        cmbTariffSearch.Tag = oProduct
                        ' The limit only applies once a vendor transaction ID exists. It is keyed
                        ' on the field intTariffEbusinessProcessID, not on the process ID of the
                        ' product just added.
                        If (intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13 OrElse intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID) And Not bIsEditConnection Then
                            If strVendorTransactionID.Length > 0 Then
                                If dtCreditCheck IsNot Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                                    drCreditCheckRows = dtCreditCheck.Select("EbusinessProcessID=" & CStr(intTariffEbusinessProcessID))
                                    If drCreditCheckRows IsNot Nothing AndAlso drCreditCheckRows.Length > 0 Then
                                        iCreditCheckStatusID = CInt(IIf(IsDBNull(drCreditCheckRows(0)("CreditCheckStatusID")), 0, drCreditCheckRows(0)("CreditCheckStatusID")))
                                        iAllowedConnections = 0
                                        iConnectionCount = 0
                                        ' A null NumberOfConnection allows one connection. The
                                        ' count is the number of connections already added for
                                        ' this process. For example, an allowance of 2 with two
                                        ' such connections and a status above 0 rejects the tariff. A
                                        ' status of 0 never blocks it.
                                        iAllowedConnections = CInt(IIf(IsDBNull(drCreditCheckRows(0)("NumberOfConnection")), 1, drCreditCheckRows(0)("NumberOfConnection")))
                                        ' Without the TariffEbusinessProcessID column the count is
                                        ' 0.
                                        iConnectionCount = If(dtConnection.Columns.Contains("TariffEbusinessProcessID"), dtConnection.Select("TariffEbusinessProcessID=" & CStr(intTariffEbusinessProcessID)).Length, 0)
                                        If iCreditCheckStatusID > 0 And iConnectionCount >= iAllowedConnections Then
                                            mCommon.MsgBox("Only '" & IIf(IsDBNull(drCreditCheckRows(0)("NumberOfConnection")), 1, drCreditCheckRows(0)("NumberOfConnection")) & "' connections are allowed for this sale. Create a new sale order for additional connections. ", MsgBoxStyle.Information, "salestar connect")
                                            cmbTariffSearch.Tag = Nothing
                                            strSerialNo = ""
                                            Exit Property
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' For EE_EBUSINESS_PROCESS_ID the credit card, existing mobile and
                        ' existing customer sections of the panel are shown.
                        If intTariffEbusinessProcessID = EE_EBUSINESS_PROCESS_ID Then
                            UcCustomerPanel2.HideCreditCard = False
                            UcCustomerPanel2.HideExistingMobile = False
                            UcCustomerPanel2.HideExistingCustomer = False
                        End If
                        ' Repricing runs only when a connection is not being reloaded and a
                        ' handset is selected. Otherwise the caller's amounts from the first
                        ' AddProduct call stand.
                        If Not bIsLoadingConnection Then
                            If cmbPhoneSearch.Tag IsNot Nothing Then
                                ' The supplier is taken from the first dtTrackableItem row for the
                                ' selected handset's trackable item.
                                iSupplierID = CInt(dtTrackableItem.Select("TrackableItemID=" & CStr(CType(cmbPhoneSearch.Tag, Product).pTrackableItemID))(0)("SupplierID"))
                                bIsPayMonthly = False
                                bPrePay = CBool(dtConnectionDefinition.Select("ConnectionDefinitionID=" & CStr(iConnectionDefinitionID))(0)("bPrePay"))
                                ' For example, connection type 1 with bPrePay False gives pay
                                ' monthly; a prepay definition or any other connection type gives
                                ' False.
                                If iConnectionTypeID = 1 AndAlso Not bPrePay Then
                                    bIsPayMonthly = True
                                End If
                                ' Only the first row of tblHandsetTariffPriceCommissionCashBack is
                                ' used. It is fetched for the logged-in site, handset, tariff,
                                ' provider, supplier, pay-monthly flag and dealer code.
                                dtPrice = Calritro.View.Common.Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(Calritro.View.Common.cSession.LogedInSiteID, CType(cmbPhoneSearch.Tag, Product).pProductID, oProduct.pProductID, iServiceProviderID, iSupplierID, bIsPayMonthly, Calritro.View.Common.cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                                If dtPrice.Rows.Count > 0 Then
                                    drPrice = dtPrice.Rows(0)
                                    ' The tariff commission takes the first non-null of the
                                    ' handset-tariff, country and category levels, else 0. For
                                    ' example, a null handset-tariff value and a country value of
                                    ' 12.50 give 12.50.
                                    dCommission = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommission")), IIf(IsDBNull(drPrice("TariffCountryCommission")), IIf(IsDBNull(drPrice("TariffCategoryCommission")), 0, drPrice("TariffCategoryCommission")), drPrice("TariffCountryCommission")), drPrice("HandsetTariffCommission")))
                                    ' This uses the same order of levels, and the level is chosen
                                    ' by whether the non-staff commission column is null.
                                    NonSaleStaffCommission = CDec(IIf(IsDBNull(drPrice("HandsetTariffNonStaffCommission")), IIf(IsDBNull(drPrice("TariffCountryNonStaffCommission")), IIf(IsDBNull(drPrice("TariffCategoryNonStaffCommission")), 0, drPrice("TariffCategoryNonStaffCommission")), drPrice("TariffCountryNonStaffCommission")), drPrice("HandsetTariffNonStaffCommission")))
                                    ' The GP commissions fall back through only the handset-tariff
                                    ' and country levels before defaulting to 0.
                                    dCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommissionForGP")), IIf(IsDBNull(drPrice("TariffCountryCommissionForGP")), 0, drPrice("TariffCountryCommissionForGP")), drPrice("HandsetTariffCommissionForGP")))
                                    dNonsaleStaffCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetTariffNonSaleStaffCommissionForGP")), IIf(IsDBNull(drPrice("TariffCountryNonSaleStaffCommissionForGP")), 0, drPrice("TariffCountryNonSaleStaffCommissionForGP")), drPrice("HandsetTariffNonSaleStaffCommissionForGP")))
                                    ' Deal items keep the caller's cash back. Otherwise a null
                                    ' HandsetTariffCashBack becomes -1.
                                    If bDealItem Then
                                        dCashBack = dCashBack
                                    Else
                                        dCashBack = CDec(IIf(IsDBNull(drPrice("HandsetTariffCashBack")), -1, drPrice("HandsetTariffCashBack")))
                                    End If
                                    ' The tariff is added again with price 0 and the fetched
                                    ' commissions, and it replaces the tag set earlier.
                                    oProduct = AddProduct(oProduct.pProductID, iServiceProviderID, dCommission, 0, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)
                                    cmbTariffSearch.Tag = oProduct
                                    If bDealItem Then
                                        dPrice = dPrice
                                    Else
                                        ' This price is applied to the handset below, not to the
                                        ' tariff. Deal items keep the caller's price, and a null
                                        ' HandsetTariffPrice becomes -1.
                                        dPrice = CDec(IIf(IsDBNull(dtPrice.Rows(0)("HandsetTariffPrice")), -1, dtPrice.Rows(0)("HandsetTariffPrice")))
                                    End If
                                    ' The handset commission falls back from the country level to
                                    ' the category level, then to 0.
                                    dCommission = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommission")), IIf(IsDBNull(drPrice("HandsetCategoryCommission")), 0, drPrice("HandsetCategoryCommission")), drPrice("HandsetCountryCommission")))
                                    NonSaleStaffCommission = CDec(IIf(IsDBNull(drPrice("HandsetCountryNonStaffCommission")), IIf(IsDBNull(drPrice("HandsetCategoryNonStaffCommission")), 0, drPrice("HandsetCategoryNonStaffCommission")), drPrice("HandsetCountryNonStaffCommission")))
                                    dCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommissionForGP")), 0, drPrice("HandsetCountryCommissionForGP")))
                                    dNonsaleStaffCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommissionForGP")), IIf(IsDBNull(drPrice("HandsetCategoryCommission")), 0, drPrice("HandsetCategoryNonStaffCommission")), drPrice("HandsetCountryNonStaffCommission")))
                                    ' The handset is added again as a trackable item with the
                                    ' fetched price and commission, and the result replaces the
                                    ' handset tag.
                                    oProduct = AddTrackableItem(CType(cmbPhoneSearch.Tag, Product).pTrackableItemID, iServiceProviderID, dCommission, dPrice, -1, NonSaleStaffCommission, -1, -1, -1, -1)
                                    cmbPhoneSearch.Tag = oProduct
                                End If
                            End If
                            ' A SIM without a commission provider is added again under
                            ' iServiceProviderID. It receives NonSaleStaffCommission as it stands
                            ' at this point, which is the handset value when repricing ran and the
                            ' caller's value otherwise.
                            If txtSelectedSIM.Tag IsNot Nothing AndAlso CType(txtSelectedSIM.Tag, Product).pCommissionProviderID = 0 Then
                                oProduct = AddTrackableItem(CType(txtSelectedSIM.Tag, Product).pTrackableItemID, iServiceProviderID, -1, -1, -1, NonSaleStaffCommission, -1, -1, -1, -1)
                                txtSelectedSIM.Tag = oProduct
                            End If
                        End If
                        ' CalculateGP runs after the tags hold the final tariff, handset and SIM
                        ' objects.
                        CalculateGP()
                End Select
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                    ' For every product, whatever its type, when no handset is chosen the handset
                    ' list is filtered again from dtProduct with its handset restriction removed.
                    If cmbPhoneSearch.SelectedValue = -1 Then FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If
            Next
            ' The definition ID can still be 0 here only when every product was loaded without the
            ' checks. In that case the provider screen opens for the first ID with provider 0.
            If iProductIDs.Length > 0 Then
                If iConnectionDefinitionID = 0 Then iConnectionDefinitionID = ShowServiceProviderScreen(iProductIDs(0), 0)
                ListServiceItem(iConnectionDefinitionID)
            End If
        End Set
    End Property

    Public Property IntTrackableItemID() As Integer
        Get
            Return intpTrackableItemID
        End Get
        Set(ByVal value As Integer)
            intpTrackableItemID = value
        End Set
    End Property

    ''' <summary>
    ''' Values of 0 or below are stored without loading any definition detail.
    ''' </summary>
    Public WriteOnly Property ConnectionDefinitionID() As Integer
        Set(ByVal Value As Integer)
            iConnectionDefinitionID = Value
            If iConnectionDefinitionID > 0 Then
                SetConnectionDefinitionDetail(iConnectionDefinitionID)
            End If
        End Set
    End Property

    Public WriteOnly Property MatchedAddress() As DataRow
        Set(ByVal Value As DataRow)
            drMacthedAddress = Value
        End Set
    End Property

    Public WriteOnly Property MatchedDepositItem() As DataRow
        Set(ByVal Value As DataRow)
            drMatchedDepItem = Value
        End Set
    End Property

    Public WriteOnly Property MatchedEuItem() As DataRow
        Set(ByVal Value As DataRow)
            drMatchedEuItem = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing resets iCustomerID to 0 and leaves the panels as they are. A non-null row fills the
    ''' customer panel with dtProofConnection, then sets up proofs and rebuilds the HTML after the
    ''' panel layout is chosen.
    ''' </summary>
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal Value As DataRow)
            drSaleCustomer = Value
            If drSaleCustomer IsNot Nothing Then
                Dim iOldCustomerID As Integer = iCustomerID
                UcCustomerPanel2.SetCustomer(drSaleCustomer, dtProofConnection)
                ' A null CustomerID becomes 0.
                iCustomerID = IIf(IsDBNull(drSaleCustomer("CustomerID")), 0, drSaleCustomer("CustomerID"))
                InitializeProofOnSetCustomer()
                ' With bMoreInfo the editable customer panel is shown and several of its sections
                ' are hidden, including the credit card section for upgrades. Otherwise the
                ' read-only view is shown and editing is enabled.
                If bMoreInfo = True Then
                    pnlCustomerView.Visible = False
                    pnlCustomerSearch.Visible = False
                    UcCustomerPanel2.Visible = True
                    pnlEditSearch.Visible = True
                    btnEditCustomer.Enabled = False
                    btnViewCustomer.Enabled = True
                    btnSearchCustomer.Enabled = True
                    UcCustomerPanel2.HideExistingCustomer = True
                    If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                        UcCustomerPanel2.HideCreditCard = True
                        UcCustomerPanel2.ShowOwnsCreditCard = False
                    End If
                    UcCustomerPanel2.HideExistingMobile = True
                    UcCustomerPanel2.HideMaritialStatus = True
                    UcCustomerPanel2.HideNetworkReference = True
                    UcCustomerPanel2.HideEmploymentType = True
                Else
                    pnlCustomerView.Visible = True
                    pnlCustomerSearch.Visible = False
                    UcCustomerPanel2.Visible = False
                    pnlEditSearch.Visible = True
                    btnEditCustomer.Enabled = True
                    btnViewCustomer.Enabled = False
                    btnSearchCustomer.Enabled = True
                End If
                CreateHTML()
            Else
                iCustomerID = 0
            End If
        End Set
    End Property

    Public WriteOnly Property SelectedTrackableItemIDs() As Integer()
        Set(ByVal Value As Integer())
            iSelectedTrackableItemIDs = Value
        End Set
    End Property

    ''' <summary>
    ''' Property to get the tariff and options for Simfree
    ''' </summary>
    Public Property TariffAndOption() As DataSet
        Get
            Return dsTariffAndOptions
        End Get
        Set(ByVal Value As DataSet)
            dsTariffAndOptions = Value

        End Set
    End Property
    Public Property CreditClass() As String
        Get
            Return strCreditClass
        End Get
        Set(ByVal value As String)
            strCreditClass = value
        End Set
    End Property
#Region "Essential cover - sale connection changes"
    ''' <summary>
    ''' A serial of Nothing is stored without populating SIM details. Otherwise Price is passed to
    ''' PopulateSimDetails.
    ''' </summary>
    Public WriteOnly Property SetSIMSerial(Optional ByVal Price As Decimal = 0) As String
        Set(ByVal Value As String)
            strSerialNo = Value
            If Value IsNot Nothing Then
                PopulateSimDetails(True, Price, True)
            End If
        End Set
    End Property
#End Region

    Public WriteOnly Property SetNonConnectableTrackableItem() As DataSet
        Set(ByVal value As DataSet)
            mdsNonConnectableTrackableItem = value
        End Set
    End Property
    Public Property IsManualSale() As Boolean
        Get
            Return bIsManualSale
        End Get
        Set(ByVal value As Boolean)
            bIsManualSale = value
        End Set
    End Property
    Public Property TMobileProofID() As String
        Get
            Return strTMobileProofID
        End Get
        Set(ByVal value As String)
            strTMobileProofID = value
        End Set
    End Property
    Public Property UpgradeNetworkID() As Integer
        Get
            Return iUpgradeNetworkID
        End Get
        Set(ByVal value As Integer)
            iUpgradeNetworkID = value
        End Set
    End Property

    ''' <summary>
    ''' No field of its own backs this property; it reads and writes the customer panel's flag
    ''' directly.
    ''' </summary>
    Public Property HideExistingMobileNo() As Boolean
        Get
            Return UcCustomerPanel2.HideExistingMobile
        End Get
        Set(ByVal value As Boolean)
            UcCustomerPanel2.HideExistingMobile = value
        End Set
    End Property
    Public Property CallGetPrice() As Boolean
        Get
            Return bCallGetPrice
        End Get
        Set(ByVal value As Boolean)
            bCallGetPrice = value
        End Set
    End Property
    Public Property IsCreditCheckSuccess() As Boolean
        Get
            Return mboolCreditCheckSucsess
        End Get
        Set(ByVal value As Boolean)
            mboolCreditCheckSucsess = value
        End Set
    End Property
    Public Property EBusinessProcessID() As Integer
        Get
            Return intEBusinessProcessID
        End Get
        Set(ByVal value As Integer)
            intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID
        End Set
    End Property
    ''' <summary>
    ''' The field is assigned before SetCustomerBankdetails is called on every set.
    ''' </summary>
    Public WriteOnly Property CustomerBankData() As DataSet
        Set(ByVal value As DataSet)
            mdsBank = value
            UcCustomerPanel2.SetCustomerBankdetails()
        End Set
    End Property




End Class
