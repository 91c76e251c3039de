Partial Public Class frmETopupProgress

    ''' <summary>tblProduct.ProductTypeID of an e-top-up voucher (21, as the retail sale filters them).</summary>
    Private Enum ProductType
        eTopup = 21
    End Enum

    ''' <summary>The e-business process of the e-top-up system (10, Payzone, as the retail sale tests it).</summary>
    Private Enum eBusinessProcess
        Payzone = 10
    End Enum

End Class
