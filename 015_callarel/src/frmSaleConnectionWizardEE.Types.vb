' The nested types frmSaleConnectionWizardEE's pieces use and the first commit leaves out,
' in the shapes the sibling wizards (Vodafone, NEW, MVNO) hold them.
Partial Public Class frmSaleConnectionWizardEE

    ''' <summary>
    ''' Tab indexes of tcConectionWizard in the order the form adds them (customer, proofs,
    ''' credit check, product, bolt-ons). The tpg* names that ValidateTabMandetoryFields reads
    ''' stand for the same tabs; tabs this wizard does not have get indexes past the last one.
    ''' </summary>
    Public Enum TabPages
        tpCustomer = 0
        tpProofs = 1
        tpCreditCheck = 2
        tpProduct = 3
        tpBoltons = 4
        tpgCustomer = tpCustomer
        tpgProduct = tpProduct
        tpgConDetails = 5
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
    End Structure

End Class
