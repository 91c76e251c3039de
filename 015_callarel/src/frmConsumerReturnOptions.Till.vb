Option Compare Text

''' <summary>
''' The rest of the consumer return options (frmConsumerReturnOptions): the codes its pieces name
''' under other versions' names, and the shared stock, tax and commission helpers the return
''' screens (this one and frmConsumerReturn) call. Numbers marked INVENTED are stated nowhere in the
''' code: they need the real server's numbers.
''' </summary>
Partial Public Class frmConsumerReturnOptions

    ''' <summary>Codes of the server's look-up tables, as the return pieces name them.</summary>
    Friend Class tblLookup
        ''' <summary>tblChannel.TaxRuleID: 1 tax on the unrounded line, 2 on the rounded figures (as the connection screens test them).</summary>
        Public Enum TaxRule
            Line = 1
            Order = 2
        End Enum
        ''' <summary>Where a returned item goes: the return pool (quarantine) or back in stock.</summary>
        Public Enum tblILItemStatus
            Quarantine = ItemStatus.ReturnPool
            Instock = ItemStatus.InStock
        End Enum
        ''' <summary>The stock state an item delivered on a sale order is returned from: sold.</summary>
        Public Enum TransactionType
            SalesOrderDeliveryReceipt = ItemStatus.Sold
        End Enum
    End Class

    ''' <summary>The component kinds a connection's products are told apart by (tblProduct.ProductTypeID):
    ''' handsets, connection plans (tariffs) and tariff changes (upgrades).</summary>
    Private Class clsCommonComponents
        Public Enum ProductCategory
            Handset = ProductType.Handset
            Tariff = ProductType.Connection
            Upgrade = ProductType.Tariff
        End Enum
    End Class

    ''' <summary>The direct (retail) sale channel.</summary>
    Private Enum gChannel
        Direct = SaleOrderChannel.Retail
    End Enum

    ''' <summary>The permission level the restocking fee override is checked at.</summary>
    Private Enum AuthLevel
        Change = 2
    End Enum

    ''' <summary>Where the returned goods are sent (the destination list's order: supplier, then site; INVENTED numbers).</summary>
    Private Enum enumReturnAddressType
        ReturnToSupplier = 1
        ReturnToSite = 2
    End Enum

    ''' <summary>
    ''' Moves a quantity of a product (and its trackable item) at the site's location from one stock
    ''' state to another: the location's inventory row (added when the site has none) loses the
    ''' quantity in the old state's column and gains it in the new state's (QtyInStock, QtyReserved,
    ''' QtyReturnPool), and the move is audited against the sale order (InventoryAuditAdd, object type
    ''' 6). Intangible items hold no stock and are left alone.
    ''' </summary>
    Public Shared Function UpdateInventory(ByVal iLocationID As Integer, ByVal iQuantity As Integer, ByVal iProductID As Integer, ByVal iTrackableItemID As Integer, _
                                           ByVal iSiteID As Integer, ByVal iSaleOrderID As Integer, ByVal iOldStatusID As Integer, ByVal iNewStatusID As Integer, _
                                           ByVal bIntangible As Boolean, ByVal bIsConnectable As Boolean, ByRef dtInventory As DataTable, ByRef dtInventoryAudit As DataTable, _
                                           ByRef dtInventoryAuditDetail As DataTable, ByRef dtInventoryContainer As DataTable, ByVal iContainerID As Integer, ByVal bBinBulkShown As Boolean) As Boolean
        If bIntangible Then Return True
        If dtInventory IsNot Nothing Then
            Dim sFilter As String = "SiteID=" & iSiteID & " AND ProductID=" & iProductID & If(iLocationID > 0, " AND LocationID=" & iLocationID, " AND LocationID IS NULL")
            Dim drInventory() As DataRow = dtInventory.Select(sFilter)
            Dim drRow As DataRow
            If drInventory.Length > 0 Then
                drRow = drInventory(0)
            Else
                drRow = dtInventory.NewRow()
                drRow("SiteID") = iSiteID
                drRow("ProductID") = iProductID
                If iLocationID > 0 Then drRow("LocationID") = iLocationID
                dtInventory.Rows.Add(drRow)
            End If
            AddToStockColumn(drRow, iOldStatusID, -iQuantity)
            AddToStockColumn(drRow, iNewStatusID, iQuantity)
        End If
        Return InventoryAuditAdd(iProductID, If(iLocationID > 0, iLocationID, 0), iQuantity, 6, iSaleOrderID, iOldStatusID, iNewStatusID, dtInventoryAudit, dtInventoryAuditDetail, iTrackableItemID, iContainerID, bBinBulkShown)
    End Function

    Private Shared Sub AddToStockColumn(ByVal drInventory As DataRow, ByVal iStatusID As Integer, ByVal iQuantity As Integer)
        Dim sColumn As String
        Select Case iStatusID
            Case ItemStatus.InStock : sColumn = "QtyInStock"
            Case ItemStatus.Reserved : sColumn = "QtyReserved"
            Case ItemStatus.ReturnPool : sColumn = "QtyReturnPool"
            Case Else : Exit Sub
        End Select
        If Not drInventory.Table.Columns.Contains(sColumn) Then Exit Sub
        drInventory(sColumn) = If(IsDBNull(drInventory(sColumn)), 0, CInt(drInventory(sColumn))) + iQuantity
    End Sub

    ''' <summary>The tax on a price at a rate in percent, rounded to 2 places away from zero.</summary>
    Public Shared Function CalculateTax(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal
        Return Math.Round(dPrice * dRate / 100D, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' The commission provider an exchanged connected item is paid through: the original
    ''' component's provider (0 when it has none).
    ''' </summary>
    Private Function GetServiceProviderForConnectedItems(ByVal drOriginalConnectionComponent() As DataRow, ByVal iTrackableItemID As Integer, ByVal iProductID As Integer) As Integer
        If drOriginalConnectionComponent Is Nothing Then Return 0
        For Each dr As DataRow In drOriginalConnectionComponent
            If dr.Table.Columns.Contains("CommissionProviderID") AndAlso Not IsDBNull(dr("CommissionProviderID")) Then Return CInt(dr("CommissionProviderID"))
        Next
        Return 0
    End Function

    ''' <summary>An exchange on a line not yet returned: the item is returned first, then exchanged on that return line.</summary>
    Private Function ExchangeItemNew() As Boolean
        Return ReturnItemNew() AndAlso ExchangeItemExisting()
    End Function

End Class
