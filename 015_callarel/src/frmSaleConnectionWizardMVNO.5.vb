' Collects the products, customer and related data a caller passes into the connection sale
' wizard, and checks and prices a tariff against any handset and SIM already chosen. Text compare
' mode makes string comparisons in this file case-insensitive. The ProductIDs setter does most of
' the work. For each product ID it makes sure a connection definition exists, checks suppliers and
' the handset-tariff matrix, and adds the product. For tariffs it enforces process consistency and
' credit-check connection limits, then re-prices the handset and SIM through a web service. The
' Product objects held in the Tags of cmbPhoneSearch, cmbTariffSearch and txtSelectedSIM are the
' shared state these steps read and replace.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.cMain
Imports Calritro.View.Common.Common
Imports Calritro.View.Presenter.ConnectionPresenter
Imports Calritro.Reports.Activation
Imports System.Math
Imports Calritro.View.Customer

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    ''' <summary>
    ''' Adds a list of products to the sale, if it is done before loading the screen then we will go for product selection else open service provider screen based on previously selected TariffProductIDS Array
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1D, Optional ByVal dPrice As Decimal = -1D, Optional ByVal dCashBack As Decimal = -1D, Optional ByVal iSPID As Integer = 0, Optional ByVal bDealItem As Boolean = False, Optional ByVal dCost As Decimal = -1D, Optional ByVal NonSaleStaffCommission As Decimal = -1D, Optional ByVal dCommissionForGP As Decimal = -1D, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1D, Optional ByVal pProduct As Product = Nothing) As Integer()
        Set(ByVal Value As Integer())
            ' The deal flag is kept on the form and also decides, further down, whether the
            ' caller's price and cash back win over the values from the price matrix.
            mbDealItem = bDealItem
            ' The stored array feeds both the loop and the step after it. An empty array skips
            ' both, so no service provider screen is shown and no service items are listed.
            iProductIDs = Value

            ' Any failed check leaves the whole property at once. Later IDs in the array are then
            ' not processed and ListServiceItem is never reached.
            For Each iProductID As Integer In iProductIDs
                ' The supplier and matrix checks run only while not loading an existing
                ' connection. Product adding and the tariff steps below still run during loading.
                If bIsLoadingConnection = False Then
                    ' With no connection definition yet, the service provider screen picks one for
                    ' this product. The result goes through the ConnectionDefinitionID property,
                    ' so details are loaded when it is positive, and a result of 0 aborts the
                    ' whole set.
                    If iConnectionDefinitionID = 0 Then
                        ConnectionDefinitionID = ShowServiceProviderScreen(iProductID, iSPID)
                        If (iConnectionDefinitionID = 0) Then Exit Property
                        SetReferenceLebels(iConnectionDefinitionID)
                    End If

                    ' The product must have a supplier for the current service provider. Only this
                    ' failure clears rtnValPropProductIDs; the other early exits below leave it as
                    ' it was.
                    If Not IsHasProductSupplier(iProductID, iServiceProviderID) Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_Tariff_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                        rtnValPropProductIDs = False
                        Exit Property
                    End If

                    ' A handset that is already chosen is checked against this tariff in order.
                    ' Its commission provider is looked up and stored on it, then its supplier,
                    ' its supplier's validity for the service provider and the handset-tariff
                    ' matrix entry must all pass.
                    If Not cmbPhoneSearch.Tag Is Nothing Then
                        Dim pTemproduct As Product = DirectCast(cmbPhoneSearch.Tag, Product)
                        With pTemproduct
                            .pCommissionProviderID = GetCommissionProvider(.pProductID, .pTrackableItemID)
                            If Not IsHasProductSupplier(.pProductID, .pCommissionProviderID) Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                                Exit Property
                            End If
                            If Not IsProductSupplierValid(.pTrackableItemID, iServiceProviderID, .pProductTypeID) Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "calritro connect")
                                Exit Property
                            End If

                            If IsHandsetTariffInMatrix(.pProductID, iProductID, iNetworkID, iServiceProviderID) = False Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                                Exit Property
                            End If
                            ' In edit mode the caller's cost replaces the handset cost. The
                            ' changed Product is written back to the Tag so later steps see the
                            ' new commission provider and cost.
                            If bIsEditConnection Then .pCost = dCost
                            cmbPhoneSearch.Tag = pTemproduct
                        End With

                    End If
                End If


                ' A caller-supplied product with a trackable item ID above 0 is used as it is.
                ' Otherwise AddProduct creates it from the caller's commission, price and cash
                ' back values.
                Dim oProduct As Product
                If pProduct.pTrackableItemID > 0 Then
                    oProduct = pProduct
                Else
                    oProduct = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1D, -1D, -1D, -1D)
                End If

                ' Only tariff and tariff-option products go through the steps below. Every product
                ' type still reaches the handset filter after the Select.
                Select Case oProduct.pProductTypeID
                    Case cConstant.ProductType.cTariff, cConstant.ProductType.cTariffOption ' tariff or tariff option promotion
                        '-----Set Tariff Part of DB-----

                        If bIsEditConnection Then oProduct.pCost = dCost

                        ' A sale may not mix integrated processes. The first existing row with a
                        ' nonzero TariffEbusinessProcessID must match this product, so an existing
                        ' 11 and a new 13 is refused, while a product with process 0 or a manual
                        ' sale skips the check.
                        If dtConnection.Rows.Count > 0 AndAlso oProduct.pEBusinessProcessID <> 0 AndAlso bIsManualSale = False AndAlso dtConnection.Columns.Contains("TariffEbusinessProcessID") Then


                            Dim tmparrRows() As DataRow = dtConnection.Select("TariffEbusinessProcessID <> 0 ")

                            If tmparrRows.Length > 0 Then
                                Dim TEP As Integer = CInt(tmparrRows(0)("TariffEbusinessProcessID"))

                                If TEP <> oProduct.pEBusinessProcessID Then
                                    MessageBox.Show("Cannot include integrated connections of different networks in the same sale order.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Property
                                End If
                            End If
                        End If


                        ' The cached product row's HandsetOption, with DBNull read as -1, is saved
                        ' in EnumHandsetOption. A SIM-only tariff clears any chosen handset and
                        ' IMEI with a message, but processing continues rather than stopping.
                        If checkOffers = False Then
                            Dim DrHandsetOption As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & oProduct.pProductID)
                            If DrHandsetOption.Length > 0 Then
                                Dim intHandsetOption As Integer = IIf(IsDBNull(DrHandsetOption(0)("HandsetOption")), -1, DrHandsetOption(0)("HandsetOption"))
                                If intHandsetOption = HandsetOption.SimOnly AndAlso (cmbPhoneSearch.Tag IsNot Nothing) Then
                                    MessageBox.Show("Sim only tariff cannot have a handset.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    cmbPhoneSearch.Tag = Nothing
                                    strIMEI = ""
                                End If
                                EnumHandsetOption = intHandsetOption
                            End If
                        End If


                        ' For new, non-manual process-13 connections, the count of existing
                        ' process-13 connection rows is compared with the credit check's
                        ' NumberOfConnection, where DBNull counts as 0. The set is refused only
                        ' when the two are equal: allowed 2 with 2 existing rows stops here, and a
                        ' DBNull limit with no existing rows stops too.
                        If dtCreditCheck IsNot Nothing AndAlso oProduct.pEBusinessProcessID = 13 AndAlso bIsManualSale = False Then
                            'limit the number of connections to the number allowed by the credit check
                            If Not bIsEditConnection Then
                                Dim tmparrRowsCreditCheck() As DataRow = dtCreditCheck.Select("EBusinessProcessID = 13")
                                If tmparrRowsCreditCheck.Length > 0 Then
                                    Dim NoOfConnection As Integer = Convert.ToInt32(IIf(IsDBNull(tmparrRowsCreditCheck(0)("NumberOfConnection")), 0, tmparrRowsCreditCheck(0)("NumberOfConnection")))
                                    Dim tmparrRowsConnection() As DataRow = dtConnection.Select("TariffEbusinessProcessID = 13")
                                    If tmparrRowsConnection.Length = NoOfConnection Then
                                        MessageBox.Show("You can select only " + NoOfConnection.ToString() + " connections for the succeeded credit check.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Property
                                    End If
                                End If
                            End If
                        End If

                        ' The tariff is placed on its Tag before the next limit check, so that
                        ' check can clear it again on failure.
                        cmbTariffSearch.Tag = oProduct

                        'check for connection limit
                        If (intTariffEbusinessProcessID = 11 OrElse intTariffEbusinessProcessID = 13) And bIsEditConnection = False Then

                            If strVendorTransactionID.Length > 0 Then
                                If Not dtCreditCheck Is Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                                    Dim drCreditRow As DataRow() = dtCreditCheck.Select("EbusinessProcessID=" & intTariffEbusinessProcessID)
                                    If drCreditRow IsNot Nothing AndAlso drCreditRow.Length > 0 Then
                                        Dim intCreditCheckStatusID As Integer = IIf(IsDBNull(drCreditRow(0)("CreditCheckStatusID")), 0, drCreditRow(0)("CreditCheckStatusID"))
                                        Dim intNumberOfConnection As Integer = 0
                                        Dim inConnectionCount As Integer = 0
                                        intNumberOfConnection = IIf(IsDBNull(drCreditRow(0)("NumberOfConnection")), 1, drCreditRow(0)("NumberOfConnection"))
                                        'only allow the succeeded number of connections for this particular credit check
                                        inConnectionCount = If(dtConnection.Columns.Contains("TariffEbusinessProcessID"), dtConnection.Select("TariffEbusinessProcessID=" & intTariffEbusinessProcessID).Length, 0)
                                        ' The count is of the connections already added for this
                                        ' process. The check is skipped
                                        ' when manual credit check without connect is ticked or
                                        ' the status ID is 0 or below.
                                        If chkManualCreditCheckWithoutConnect.Checked = False And ((intCreditCheckStatusID > 0) And (inConnectionCount >= intNumberOfConnection)) Then
                                            MsgBox("Only '" & IIf(IsDBNull(drCreditRow(0)("NumberOfConnection")), 1, drCreditRow(0)("NumberOfConnection")) & "' connections are allowed for this sale. Create a new sale order for additional connections. ", MsgBoxStyle.Information, "calritro connect")
                                            cmbTariffSearch.Tag = Nothing
                                            strSerialNo = ""
                                            Exit Property
                                        End If

                                    End If

                                End If

                            End If
                        End If
                        '----------
                        If intTariffEbusinessProcessID = 13 Then
                            ' Process 13 makes the credit card, existing mobile and existing
                            ' customer sections of the customer panel visible.
                            UcCustomerPanel2.HideCreditCard = False
                            UcCustomerPanel2.HideExistingMobile = False
                            UcCustomerPanel2.HideExistingCustomer = False
                        End If

                        '-------------- SET HANSET PART OF DB------------
                        If Not bIsLoadingConnection Then
                            ' When a handset is chosen, both the tariff and the handset are
                            ' re-priced from the price service. The call passes the site, handset,
                            ' tariff, service provider and the handset's supplier.
                            If Not cmbPhoneSearch.Tag Is Nothing Then
                                ' A dtTrackableItem row for the handset's trackable item must
                                ' exist, because its first row's SupplierID is read directly.
                                Dim iSupplierID As Integer = dtTrackableItem.Select("TrackableItemID=" & DirectCast(cmbPhoneSearch.Tag, Product).pTrackableItemID)(0)("SupplierID")
                                Dim bSendExistingCustomer As Boolean = False
                                ' The existing-customer flag is sent only for connection type 1
                                ' when the bPrePay column of the current connection definition is
                                ' false.
                                Dim bIsRenew As Boolean = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)("bPrePay")
                                If iConnectionTypeID = 1 AndAlso Not bIsRenew Then
                                    bSendExistingCustomer = True
                                End If


                                ' Only the first row of the
                                ' tblHandsetTariffPriceCommissionCashBack table is used. With no
                                ' rows, neither the tariff nor the handset is re-added and their
                                ' Tags keep their earlier products.
                                Dim tbl As DataTable = Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(cSession.LogedInSiteID, DirectCast(cmbPhoneSearch.Tag, Product).pProductID, oProduct.pProductID, iServiceProviderID, iSupplierID, bSendExistingCustomer, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                                If tbl.Rows.Count > 0 Then
                                    With tbl.Rows(0)
                                        ' Tariff commission falls back in order: handset-tariff,
                                        ' then tariff country, then tariff category, then 0. For
                                        ' example, a DBNull handset-tariff value with a country
                                        ' value of 5 gives 5. The non-staff commission follows the
                                        ' same order, but each level is chosen by whether the
                                        ' staff commission column is DBNull.
                                        dCommission = IIf(IsDBNull(.Item("HandsetTariffCommission")), IIf(IsDBNull(.Item("TariffCountryCommission")), IIf(IsDBNull(.Item("TariffCategoryCommission")), 0, .Item("TariffCategoryCommission")), .Item("TariffCountryCommission")), .Item("HandsetTariffCommission"))
                                        NonSaleStaffCommission = IIf(IsDBNull(.Item("HandsetTariffCommission")), IIf(IsDBNull(.Item("TariffCountryCommission")), IIf(IsDBNull(.Item("TariffCategoryCommission")) OrElse IsDBNull(.Item("TariffCategoryNonStaffCommission")), 0, .Item("TariffCategoryNonStaffCommission")), .Item("TariffCountryNonStaffCommission")), .Item("HandsetTariffNonStaffCommission"))
                                        ' GP commissions have two levels, handset-tariff then
                                        ' tariff country, with 0 when both are DBNull.
                                        dCommissionForGP = IIf(IsDBNull(.Item("HandsetTariffCommissionForGP")), IIf(IsDBNull(.Item("TariffCountryCommissionForGP")), 0, .Item("TariffCountryCommissionForGP")), .Item("HandsetTariffCommissionForGP"))
                                        dNonsaleStaffCommissionForGP = IIf(IsDBNull(.Item("HandsetTariffNonSaleStaffCommissionForGP")), IIf(IsDBNull(.Item("TariffCountryNonSaleStaffCommissionForGP")), 0, .Item("TariffCountryNonSaleStaffCommissionForGP")), .Item("HandsetTariffNonSaleStaffCommissionForGP"))

                                        ' Deal items keep the caller's cash back. Otherwise
                                        ' HandsetTariffCashBack is used, with -1 when it is
                                        ' DBNull.
                                        If bDealItem Then
                                            dCashBack = dCashBack
                                        Else
                                            dCashBack = IIf(IsDBNull(.Item("HandsetTariffCashBack")), -1, .Item("HandsetTariffCashBack"))
                                        End If

                                        ' The tariff is re-added with price 0 and the matrix
                                        ' commissions, and its Tag now holds the new product.
                                        oProduct = AddProduct(oProduct.pProductID, iServiceProviderID, dCommission, 0, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1D, -1D, -1D, -1D)
                                        cmbTariffSearch.Tag = oProduct
                                        ' Deal items keep the caller's price. Otherwise
                                        ' HandsetTariffPrice is used, with -1 when it is DBNull;
                                        ' this value becomes the handset price below.
                                        If bDealItem Then
                                            dPrice = dPrice
                                        Else
                                            dPrice = IIf(IsDBNull(tbl.Rows(0).Item("HandsetTariffPrice")), -1, tbl.Rows(0).Item("HandsetTariffPrice"))
                                        End If
                                        ' The same variables are reused for handset commissions,
                                        ' taken from the country columns first and the category
                                        ' columns second. The later SIM step reads
                                        ' NonSaleStaffCommission as set here.
                                        dCommission = IIf(IsDBNull(.Item("HandsetCountryCommission")), IIf(IsDBNull(.Item("HandsetCategoryCommission")), 0, .Item("HandsetCategoryCommission")), .Item("HandsetCountryCommission"))
                                        NonSaleStaffCommission = IIf(IsDBNull(.Item("HandsetCountryCommission")), IIf(IsDBNull(.Item("HandsetCategoryCommission")), 0, .Item("HandsetCategoryNonStaffCommission")), .Item("HandsetCountryNonStaffCommission"))
                                        dCommissionForGP = IIf(IsDBNull(.Item("HandsetCountryCommissionForGP")), 0, .Item("HandsetCountryCommissionForGP"))
                                        dNonsaleStaffCommissionForGP = IIf(IsDBNull(.Item("HandsetCountryCommissionForGP")), IIf(IsDBNull(.Item("HandsetCategoryCommission")), 0, .Item("HandsetCategoryNonStaffCommission")), .Item("HandsetCountryNonStaffCommission"))
                                    End With

                                    ' The handset is re-added with its own commission, cash back
                                    ' and subsidy values. Its price is the matrix price, or the
                                    ' handset's current price when that is -1; for example -1 with
                                    ' a current price of 120 keeps 120.
                                    If pProduct.pTrackableItemID > 0 Then
                                        oProduct = pProduct
                                    Else
                                        oProduct = DirectCast(cmbPhoneSearch.Tag, Product)
                                        oProduct = AddTrackableItem(DirectCast(cmbPhoneSearch.Tag, Product).pTrackableItemID, iServiceProviderID, oProduct.pCommission, IIf(dPrice = -1, oProduct.pPrice, dPrice), oProduct.pCashBack, oProduct.pNonSaleStaffCommission, oProduct.pCommissionForGP, oProduct.pNonSaleStaffCommissionForGP, oProduct.pCustomerHandsetSubsidyRuleID, oProduct.pSubsidyMargin)
                                    End If
                                    cmbPhoneSearch.Tag = oProduct
                                End If
                            End If

                            ' A SIM whose commission provider ID is 0 is re-added with whatever
                            ' NonSaleStaffCommission holds now. That is the handset value if the
                            ' handset was just re-priced, and the caller's argument otherwise.
                            If Not txtSelectedSIM.Tag Is Nothing AndAlso DirectCast(txtSelectedSIM.Tag, Product).pCommissionProviderID = 0 Then
                                If pProduct.pTrackableItemID > 0 Then
                                    oProduct = pProduct
                                Else
                                    oProduct = AddTrackableItem(DirectCast(txtSelectedSIM.Tag, Product).pTrackableItemID, iServiceProviderID, -1D, -1D, -1D, NonSaleStaffCommission, -1D, -1D, -1, -1D)
                                End If
                                txtSelectedSIM.Tag = oProduct

                            End If

                        End If
                        ' GP and deal value are recalculated after every tariff or tariff-option
                        ' product, including while loading.
                        CalculateGP()
                        CalculateDealValue()

                End Select

                'Apply filtering on product based on new connection definition

                If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
                    ' When no handset is selected (SelectedValue -1), the handset list is rebuilt
                    ' from dtProduct with restrictions removed and then filtered by the current
                    ' connection definition.
                    If cmbPhoneSearch.SelectedValue = -1 Then
                        Me.FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    End If
                End If
            Next
            ' After the loop, a still-missing connection definition is asked for using the first
            ' product and provider 0. This writes the field directly, so
            ' SetConnectionDefinitionDetail is not called here, and ListServiceItem runs even if
            ' the result is 0.
            If iProductIDs.Length > 0 Then
                If iConnectionDefinitionID = 0 Then
                    iConnectionDefinitionID = ShowServiceProviderScreen(iProductIDs(0), 0)
                End If
                ListServiceItem(iConnectionDefinitionID)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every value is stored, but connection definition details are loaded only for IDs above 0. A
    ''' value of 0 leaves the wizard with no definition, which makes the ProductIDs setter ask
    ''' again.
    ''' </summary>
    Public WriteOnly Property ConnectionDefinitionID() As Integer

        Set(ByVal Value As Integer)
            iConnectionDefinitionID = Value
            If iConnectionDefinitionID > 0 Then
                SetConnectionDefinitionDetail(iConnectionDefinitionID)
            End If
        End Set
    End Property

    Public Property IntTrackableItemID() As Integer
        Get
            Return intpTrackableItemID
        End Get
        Set(ByVal Value As Integer)
            intpTrackableItemID = Value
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

    Public WriteOnly Property MatchedAdvancePaymentItem() As DataRow
        Set(ByVal Value As DataRow)
            drMatchedAdvancePaymentItem = Value
        End Set
    End Property

    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal Value As DataRow)
            ' A row sets the customer ID, with DBNull read as 0, and fills the customer panel with
            ' the proof data. The panel layout then depends on bMoreInfo: the full editable panel
            ' with the View button enabled, or the summary view with the Edit button enabled.
            ' Nothing clears the ID back to 0.
            drSaleCustomer = Value
            If Not drSaleCustomer Is Nothing Then
                Dim iPrevCustID As Integer = iCustomerID
                iCustomerID = IIf(IsDBNull(drSaleCustomer("CustomerID")), 0, drSaleCustomer("CustomerID"))
                UcCustomerPanel2.SetCustomer(drSaleCustomer, dtProofConnection)
                InitializeProofOnSetCustomer()

                If bMoreInfo Then
                    pnlCustomerView.Visible = False
                    pnlCustomerSearch.Visible = False
                    UcCustomerPanel2.Visible = True
                    pnlEditSearch.Visible = True
                    btnEditCustomer.Enabled = False
                    btnViewCustomer.Enabled = True
                    btnSearchCustomer.Enabled = True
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
        Set(ByVal Value As String)
            strCreditClass = Value
        End Set
    End Property

    ''' <summary>
    ''' An omitted Price is the Decimal default of 0. A Nothing serial is stored but skips
    ''' PopulateSimDetails, while an empty string still runs it.
    ''' </summary>
    Public WriteOnly Property SetSIMSerial(Optional ByVal Price As Decimal = Nothing) As String
        Set(ByVal Value As String)
            strSerialNo = Value
            If Not Value Is Nothing Then
                PopulateSimDetails(True, Price, True)
            End If
        End Set
    End Property

    Public WriteOnly Property SetNonConnectableTrackableItem() As DataSet
        Set(ByVal Value As DataSet)
            mdsNonConnectableTrackableItem = Value
        End Set
    End Property

    ''' <summary>
    ''' The ProductIDs setter reads this flag to skip the process-mixing check and the first
    ''' credit-check limit for manual sales.
    ''' </summary>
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
    ''' Reads and writes the customer panel's flag directly; the form keeps no field of its own for
    ''' it.
    ''' </summary>
    Public Property HideExistingMobileNo() As Boolean
        Get
            Return UcCustomerPanel2.HideExistingMobile
        End Get
        Set(ByVal Value As Boolean)
            UcCustomerPanel2.HideExistingMobile = Value
        End Set
    End Property

    Public Property CallGetPrice() As Boolean
        Get
            Return bCallGetPrice
        End Get
        Set(ByVal Value As Boolean)
            bCallGetPrice = Value
        End Set
    End Property
    Public Property IsCreditCheckSuccess() As Boolean
        Get
            Return mboolCreditCheckSucsess
        End Get
        Set(ByVal Value As Boolean)
            mboolCreditCheckSucsess = Value
        End Set
    End Property
    ''' <summary>
    ''' This is intEBusinessProcessID, a separate field from the intTariffEbusinessProcessID that
    ''' the ProductIDs setter uses for its connection limit.
    ''' </summary>
    Public Property EBusinessProcessID() As Integer
        Get
            Return intEBusinessProcessID
        End Get
        Set(ByVal Value As Integer)
            intEBusinessProcessID = Value
        End Set
    End Property

    Public WriteOnly Property CustomerBankData() As DataSet
        Set(ByVal Value As DataSet)

            ' The bank dataset field is updated before the customer panel is asked to refresh its
            ' bank details.
            mdsBank = Value
            UcCustomerPanel2.SetCustomerBankdetails()
        End Set
    End Property

End Class
