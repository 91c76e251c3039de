' The nested types frmSaleConnectionWizardEE's pieces use and the first commit leaves out,
' in the shapes the sibling wizards (Vodafone, NEW, MVNO) hold them.
Partial Public Class frmSaleConnectionWizardEE

    ''' <summary>
    ''' Tab indexes of tcConectionWizard in the order the form adds them (customer, proofs,
    ''' credit check, product, bolt-ons). The tpg* names that ValidateTabMandetoryFields reads
    ''' stand for the tabs holding what each checks: tpgConDetails the handset, tariff, SIM and
    ''' numbers (the product tab), tpgProduct the tariff options and services (the bolt-ons, where
    ''' SetErrorTabByProductType sends them); tabs this wizard does not have get indexes past the last one.
    ''' </summary>
    Public Enum TabPages
        tpCustomer = 0
        tpProofs = 1
        tpCreditCheck = 2
        tpProduct = 3
        tpBoltons = 4
        tpgCustomer = tpCustomer
        tpgProduct = tpBoltons
        tpgConDetails = tpProduct
        tpgConDetails1 = 6
        tpgDepItem = 7
        tpgAdditional = 8
    End Enum

    ''' <summary>All, which the form asks for on load, loads both lists.</summary>
    Private Enum ProductSearchTypes
        Tariffs = 1
        Devices = 2
        Both = 3
        All = Both
    End Enum

    Private Enum HandsetOption
        OptionalSelection = 0
        SimOnly = 1
        HandsetRequired = 2
        HandsetOptional = 3
    End Enum

    Private Enum MultipleAddressState
        NoState = 0
        Previous = 1
        Current = 2
    End Enum

    Public Structure Product
        Public pProductID As Integer
        Public pProductCode As String
        Public pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer
        Public pCommissionProviderID As Integer
        Public pTrackableFormatNumber As DataRow
        Public pCommission As Decimal
        Public pCashBack As Decimal
        Public pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer
        Public pMake As String
        Public pModel As String
        Public pDealItemID As Integer
        Public pDealerPrice As Decimal
        Public pNonSaleStaffCommission As Decimal
        Public pCommissionForGP As Decimal
        Public pNonSaleStaffCommissionForGP As Decimal
        Public pCustomerHandsetSubsidyRuleID As Integer
        Public pSubsidyMargin As Decimal
        Public pHandsetSubsidyCommissionForGP As Decimal
        Public pFOCAmountForSale As Decimal
        Public pTaxRate As Decimal
        Public pUpgradePremiumForSale As Decimal
        Public pActualCost As Decimal
        Public pUseActualCost As Boolean
        ''' <summary>Set once the FOC amount for sale has been worked out for the handset (CalculateGP).</summary>
        Public pIsFOCAmtForSaleCalculated As Boolean
    End Structure

    ' The codes below stand where the pieces name them under this wizard's own names. Where a
    ' sibling wizard uses the same code by number, the number is taken from there (noted at each);
    ' the rest are INVENTED and need the real server's numbers.

    ''' <summary>IsRegisterwith3Network's argument: the tariff's bPrePay (0 contract, 1 prepay).</summary>
    Private Enum NetworkType
        HC3 = 0
        STSPP = 1
    End Enum

    ''' <summary>tblConnection.ConnectionStatusID of a connection not yet made (as frmB2BConnecting stores it).</summary>
    Private Enum ConnectionStatuses
        PENDING = 3
    End Enum

    ''' <summary>The address fields always checked when the customer's address is.</summary>
    Private Enum enuCustomerMandatoryFields
        HouseNumber = Calritro.View.UserControls.eCustomerFieldID.AddressLine1
        Street = Calritro.View.UserControls.eCustomerFieldID.AddressLine2
    End Enum

    ''' <summary>TrackableFormatTypeID of the trackable formats (1 IMEI, 2 serial, 3 phone number, 5 PIN, as the sibling wizards read them).</summary>
    Private Enum ItemTrackingTypesEnum
        IMEI = 1
        MakeModelSerialNo = 2
        MobilePhoneNumber = 3
        PIN = 5
    End Enum

    ''' <summary>Connection types of special numbers. INVENTED values: need the real server's numbers.</summary>
    Private Enum enumSaleConnectionTypes
        HomeZone = 101
        TourOfDuty = 102
    End Enum

    ''' <summary>INVENTED value: needs the real server's number.</summary>
    Private Enum successTypeConst
        TemporarySuccess = 2
    End Enum

    ''' <summary>E-business processes of the T-Mobile and Orange tariffs (11 and 13, as the porting check of .12.vb takes them).</summary>
    Private Enum EBusinessProcess
        T_MOBILE = 11
        ORANGE = 13
    End Enum

    ''' <summary>Function ID of the gross profit feature. INVENTED: needs the real server's number.</summary>
    Private Enum FeatureEnum
        CalculateGPWithhandsetTariffPrice = 1167
    End Enum

    ''' <summary>Customer fields of the network's mandatory list that the panel has no box for. INVENTED IDs (past the panel's eCustomerFieldID).</summary>
    Private Class ucCustomerFields
        Public Enum ECustomerFields
            LNActionDate = 101
            FirstLineTenancyDate = 102
            SecoundLineTenancyDate = 103
            MainAccountSerachKey = 104
            IsAddressVerified = 105
        End Enum
    End Class

    ''' <summary>Connection types of this wizard (the numbers of mCommon.ConnectionTypes where the names match; the rest INVENTED).</summary>
    Public Enum ConnectionTypes
        ALL = mCommon.ConnectionTypes.ALL
        NEW_ = mCommon.ConnectionTypes.NEW_
        PREPAY = mCommon.ConnectionTypes.PREPAY
        UPGRADE = mCommon.ConnectionTypes.UPGRADE
        MIGRATE = mCommon.ConnectionTypes.MIGRATE
        UPGRADE_ = UPGRADE
        MIGRATION_ = MIGRATE
        My_Number = 5
        CHANGE_HANDSET = 6
        NEW_BUY = 7
        TOPUP = 8
        PORT_DUAL_FUEL_IN_ = 9
    End Enum

    ''' <summary>
    ''' The code a sharer tariff's network plan code carries after the plan's own code (a sharer
    ''' connection's plan "ABC" is the local tariff "ABC" + PlanGroupCode). INVENTED value: needs the
    ''' real network's code.
    ''' </summary>
    Private Const PlanGroupCode As String = "SHR"

End Class
