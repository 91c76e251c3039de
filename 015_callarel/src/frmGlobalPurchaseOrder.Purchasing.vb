Partial Public Class frmGlobalPurchaseOrder

    ''' <summary>
    ''' The grid columns that getHeaderIndex finds by name when a purchase or ASN file is read in.
    ''' </summary>
    Private Enum HeaderType
        ProductID
        SiteID
        PurchaseQty
        SupplierCost
        ASNStoreCode
        ASNFileKey
        ASNProductCode
        ASNOrderNumber
    End Enum

End Class
