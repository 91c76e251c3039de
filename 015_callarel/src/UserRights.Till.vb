''' <summary>
''' Function IDs (tblFunction) of the till's screens.
''' </summary>
Partial Public Class UserRights
    ''' <summary>Reprinting a sale's cash back voucher (frmSaleReprint).</summary>
    Public Const CashBackVoucherReprint As Integer = 1151
End Class

''' <summary>
''' Function IDs of the retail sale screen's (frmRetailNew) rights: picking up a new stock item, and
''' one younger than the days system setting allows. INVENTED numbers: they need the real server's.
''' </summary>
Partial Public Class UserRights
    Public Const AllowPickupNewStockItem As Integer = 1181
    Public Const AllowPickupNewStockItemAfterXDays As Integer = 1182
End Class

''' <summary>
''' Permission levels and rights the retail sale screen (frmRetailNew) checks by these names: editing
''' (Edit_250), changing a cash back payment term, selling beyond the quantity in stock (a company
''' parameter, function ID INVENTED).
''' </summary>
Partial Public Class enumUserRights
    Public Const Edit_250 As Integer = 2
    Public Const EditChangeCashBackPaymentTerms As Integer = 2

    Public Class CompanyParameters
        Public Const Selling_Beyond_QtyInStock As Integer = 1183
    End Class
End Class

''' <summary>Authorising a card payment by hand at the payment screen (INVENTED number).</summary>
Partial Public Class UserRights
    Public Const ManualAuthenticationForEftpos As Integer = 1184
End Class

''' <summary>Overriding the restocking fee of a consumer return (INVENTED number).</summary>
Partial Public Class Rights
    Public Const OverrideRestockingFee As Integer = 1188
End Class
