''' <summary>
''' Function IDs (tblFunction) of the till's screens.
''' </summary>
Partial Public Class UserRights
    ''' <summary>Reprinting a sale's cash back voucher (frmSaleReprint).</summary>
    Public Const CashBackVoucherReprint As Integer = 1151
End Class
