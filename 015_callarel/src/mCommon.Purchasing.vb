Option Compare Text

' Codes the purchasing, despatch and supplier return screens compare with. The numbers that are
' not taken from an enum already in the program are invented here: they need the real server's
' numbers.
Partial Public Module mCommon

    ''' <summary>How a sale line's tax is worked out (TaxRuleID of the channel's tax list).</summary>
    Public Enum TaxRules
        Inclusive = 1
        Exclusive = 2
    End Enum

    ''' <summary>The tax rule a channel with no TaxRuleID uses.</summary>
    Public Enum enumTaxRules
        NEW_2009_RATE = TaxRules.Inclusive
    End Enum

    ''' <summary>InvoiceTypeID of an invoice made on despatch.</summary>
    Public Enum InvoiceTypes
        Charge = 1
        Credit = 2
    End Enum

    ''' <summary>Object types the server numbers references by (GetNextReference).</summary>
    Public Enum DataObjects
        SalesOrder = ObjectType.Sale
        Invoice = ObjectType.Invoice
    End Enum

    ''' <summary>Sale channels (SaleChannelID) the despatch screen handles apart.</summary>
    Public Enum enumSaleChannelID
        ServicePro = 11
        CurryMobile = 12
        ScanAndSent = 13
    End Enum

    Public Enum SalesChannels
        ONLINE = SaleOrderChannel.Internet
        BELREVIO = 14
    End Enum

    Public Enum enumSaleChannelType
        SaleCenter = SaleOrderChannel.Retail
        Obfuscated = 15
    End Enum

    Public Enum enumSaleChannel
        Shelve_Sale = SaleOrderChannel.Retail
    End Enum

    ''' <summary>SaleOrderTypeID values the despatch screen tells apart.</summary>
    Public Enum enumSaleType
        Sale = SaleOrderType.Sale
        Register_Sale = SaleOrderType.PhysicalSale
        Internet = 7
        Click_Collect = 8
    End Enum

    Public Enum enumSaleOrderType
        Virtual = 9
    End Enum

    ''' <summary>DespatchStatusID.</summary>
    Public Enum enumDespatchStatus
        Outstanding = 1
        in_Progress = 2
        Complete = 3
        Closed = 4
    End Enum

    ''' <summary>What DespatchList returns: despatches of customer sales.</summary>
    Public Enum enumDespatchType
        Despatch = 1
    End Enum

    Public Enum enumObjectStatus
        All = -1
        ActiveOnly = 1
    End Enum

    ''' <summary>tblTrackableItem.ItemStatusID, as ItemStatus numbers it.</summary>
    Public Enum enumTrackableItemStatus
        InStock = ItemStatus.InStock
        Reserved = ItemStatus.Reserved
    End Enum

    ''' <summary>The product classes (ProductClassID) the despatched item selection tells apart.</summary>
    Public Enum PRODUCT_CLASS_ENUM
        Handset = 1
        Sim = 2
    End Enum

    ''' <summary>How a purchase order goes to its supplier (the supplier's sending method).</summary>
    Public Enum enumPOSupplierSendingMethod
        Print = 1
        Fax = 2
        Eorder = 3
        EDI1E = 4
        EDI2E = 5
        EDI3E = 6
    End Enum

    ''' <summary>Which suppliers' products a purchase order line search lists.</summary>
    Public Enum enumPOProductSearch
        AllSuppliers = 0
        PreferredSupplier = 1
    End Enum

    ''' <summary>The search a product lookup serves (FindProduct's SearchType).</summary>
    Public Enum enumFindProductType
        PO = 1
    End Enum

    ''' <summary>The supplier type of the e-business processes that supply stock (9, as the purchase order asks for them).</summary>
    Public Enum enumEBusinessProcessSupplierType
        InventoryCosting = 9
    End Enum

    ''' <summary>Tables the concurrency check keeps a last update for, as ObjectType numbers them.</summary>
    Public Enum enumSalestarTables
        tblSupplierReturn = ObjectType.SupplierReturn
    End Enum

    ''' <summary>Object types of the history screen.</summary>
    Public Enum CommonMessage
        SupplierReturnNote = ObjectType.SupplierReturn
    End Enum

    ''' <summary>Reference series (GetNextReference's object type).</summary>
    Public Enum ReferenceType
        SupplierReturnNote = ObjectType.SupplierReturn
    End Enum

    ''' <summary>Supplier return status (SupplierReturnStatusID) and how the note loads its items.</summary>
    Public Enum TStatus
        Open = 1
        ReceivedCreditNote = 12
    End Enum

    Public Enum TrackableMode
        STORENOW = 1
    End Enum

    ''' <summary>Invoice states of a despatch's invoices.</summary>
    Public Class MainStates
        Public Enum Invoice
            PendingPrint = 1
            PendingDespatch = 2
        End Enum
    End Class

    ''' <summary>Stock update types (ItemStatusID) of trackable items on a despatch.</summary>
    Public Class cConstStatus
        Public Enum enumStockupdateType
            Available = ItemStatus.InStock
            Reserved = ItemStatus.Reserved
        End Enum
    End Class

    ''' <summary>What a despatch is for (TypeOfDespatch).</summary>
    Public Class cEnumProduct
        Public Enum enumTransaction
            CustomerSales = 1
            StockTransfer = 2
        End Enum
    End Class

    ''' <summary>User rights (functions) and levels the purchasing and despatch screens check.</summary>
    Public Enum cEnumRightsAccessType
        emProceedOnAuth = 0
    End Enum

    Public Enum enumOptionType
        editReject = 1120
    End Enum

    Public Enum enumSubOptionType
        rejectable = 0
    End Enum

    Public Enum AllFunctions
        GPO_Distribute_trancefer_stock_intern = 1121
    End Enum

    Public Enum SalestarBaseRights
        View = 0
    End Enum

    Public Enum ActionTypeEnum
        despatchProductAboveStockAge = 1122
    End Enum

    Public Enum AccessRightEnum
        Decide = 0
    End Enum

End Module

''' <summary>System settings (SystemSettingID) of the despatch screens.</summary>
Public Module modVSOption
    Public Enum VSOption
        vso_StockAge = 301
        vso_EnforceBinBulk = 302
        vso_FullStockTaking = 303
    End Enum
End Module

''' <summary>System settings the purchase order details read (31: the e-business process of the supplier virtual sites order from).</summary>
Public Module mComSQL
    Public Enum enumSystemSettingID
        iVirtualPOSiteTpointSupplierID = 31
    End Enum
End Module

''' <summary>The stock-age right the advanced despatch checks.</summary>
Public Module modCommon
    Public Enum SecurityOptionEnum
        pm_orde_exceedstockageperm = 1122
    End Enum

    Public Enum DatabaseLevelEnum
        TransactionActivated = 0
    End Enum
End Module

Partial Public Class UserRights
    Public Const Use As Integer = 0
End Class

Partial Public Class Rights
    Public Const Despatch As Integer = 1123
End Class
