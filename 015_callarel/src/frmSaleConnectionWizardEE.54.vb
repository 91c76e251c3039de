' Names five tab pages of this form, numbered from zero in declared order.
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region "Enum"
    Public Enum TabPagesNew
        tpgProduct
        tpgCustomer
        tpgCreditCheck
        tpgBoltons
        tpgProofs
    End Enum
#End Region

End Class
