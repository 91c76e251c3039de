Option Compare Text

''' <summary>
''' Fulfilment sale rules (tblFulfilmentSaleRule.FulfilmentSaleRuleID).
''' </summary>
Public Enum EnumFulfilmentSaleRule
    FromMobile = 1
    FromPremisesOrNoLifts = 2
    pickUpFromStore = 3
    pickUpFromStoreFromSpecificSite = 4
End Enum

''' <summary>
''' A sale order's fulfilment supplier order status (FulfillmentSupplierOrderStatusID); a null
''' status is read as NotApplicable.
''' </summary>
Public Enum EnumFulfillmentSupplerOrderStatus
    NotApplicable = 0
    Pending = 1
End Enum

''' <summary>
''' The sale channels of fulfilment orders that come after mCommon.SaleOrderChannel's.
''' </summary>
Public Enum EnumChannel
    PickUpFromStore = 8
    VirtualStore = 9
    ''' <summary>The retailer-supplier channel dealer returns are credited through.</summary>
    RetailerSupplier = 10
End Enum

''' <summary>
''' Codes of the server's tables that the repair and return screens compare with.
''' </summary>
Public Class cEnums

    Public Enum ConnectionStatus
        Disconnected = 4
    End Enum

    Public Enum ItemStatus
        ReservedLoan = 10
    End Enum

    Public Enum ProducType
        Handset = 1
        Sim = 2
    End Enum

    ''' <summary>The charges a customer replacement puts on a repair order (wsRepairOrderAPI.iCharge): the replacement sold (ReplacedItem) and the original taken back (Model).</summary>
    Public Enum RepairChargeTypes
        CustomerItemReplaced = 2
        CustomerItemReplacedLabour = 3
    End Enum

    Public Enum SaleOrderTypes
        [Return] = 2
    End Enum

    ''' <summary>
    ''' Employee functions (user rights) of the repair screens.
    ''' </summary>
    Public Enum UserRight
        CheckOutWithoutPayment = 1101
        IssueLoanPhoneWithoutDeposit = 1102
        VATExemption = 1103
    End Enum
End Class

''' <summary>
''' Reference data types (the DataType of the utility service's ReferenceData) that the
''' presenters and models ask for.
''' </summary>
Public Enum ReferenceDataType
    PriceBookCategory = 81
    AccountManager = 93
    DealerCategory = 94
    Employee = 96
End Enum

''' <summary>
''' Employee functions (menu rights) of the product set-up screens, as CheckUserRight takes them.
''' </summary>
Public Enum MenuIDs
    PRODUCT_SETUP = 201
    PRODUCT_MANUFACTURER_SETUP = 202
    MENU_PRODUCT_CATEGORY_SETUP = 203
    PRODUCT_DEPARTMENT_SETUP = 204
End Enum
