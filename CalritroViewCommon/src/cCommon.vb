Option Compare Text

''' <summary>
''' Stock and sale codes that the despatch and connection screens compare with stored IDs. The
''' values are those the same screens also write as plain numbers (frmDespatchNSimple,
''' frmDespatchRangeSelect, frmSaleConnectionWizardEE).
''' </summary>
Public Class cCommon

    ''' <summary>tblTrackableItem.ItemStatusID; a despatched item is written as 3.</summary>
    Public Enum ItemStatusEnum
        InStock = 1
        Reserved = 2
        Despatched = 3
    End Enum

    ''' <summary>The audit's object type: the sale order (6) a movement belongs to.</summary>
    Public Enum InventoryTransactionType
        SoldForService = 6
    End Enum

    ''' <summary>The stock state an audited quantity moves from and to (1 free, 3 reserved).</summary>
    Public Enum InventoryTransactionLocations
        Inventory = 1
        InventoryReserved = 3
    End Enum

    ''' <summary>How a despatch line takes its items: by quantity or by loading the trackable batch.</summary>
    Public Enum TrackableItemDespatch
        NonTrackable = 1
        Batch = 2
    End Enum

    ''' <summary>The scan mode TrackableItemList is asked with.</summary>
    Public Enum ScanModeEnum
        ScanForSale = 1
    End Enum

    ''' <summary>tblSaleOrder.SaleOrderTypeID.</summary>
    Public Enum SaleOrderTypeEnum
        Customer = 3
    End Enum

    ''' <summary>The setting type GetEbusinessProcessAdditionalSettings is asked for.</summary>
    Public Enum EBusinessProcessAddtionalSettingType
        AdvanceFeeItems = 1
        CreditLimitAmount = 3
    End Enum
End Class
