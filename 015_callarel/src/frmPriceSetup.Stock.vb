Partial Public Class frmPriceSetup

    ''' <summary>The price history frmCommissionHistory lists for each history link.</summary>
    Private Enum TypeID As Short
        frmSupplier = 1
        frmSellingPrice = 2
        frmHandSet = 3
        frmTariff = 4
        frmCashback = 5
    End Enum

End Class
