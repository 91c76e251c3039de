Option Compare Text

''' <summary>
''' Codes the stock transfer screen names that no file states. INVENTED numbers: they need the
''' real server's.
''' </summary>
Partial Public Class frmStockTransfer

    ''' <summary>Shows the exception text with an error message (ShowError) when set.</summary>
    Private gblnDebug As Boolean = False

    ''' <summary>tblSystemSetting.SystemSettingID: the default delivery (T-Point) supplier's e-business process.</summary>
    Private Enum SystemSettingIDs
        ePointDefault = 402
    End Enum

    ''' <summary>The e-business process type of the delivery suppliers (EBusinessProcessListWithSupplierType).</summary>
    Private Enum BusinessProcessType
        AccessDelivery = 18
    End Enum

End Class
