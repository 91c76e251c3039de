Namespace wsi

    ' The supplier web order's response codes (tblSupWebParameters.SupRespondStatus) that make the
    ' purchase order screen send again: no answer yet, or the supplier's service timed out, as
    ' mCommon.SupplierRespondStatus numbers it.
    Partial Public Class SupplierRespond
        Public Enum enmErrorType As Short
            None = 0
            ServiceTimeOut = mCommon.SupplierRespondStatus.SupplierNotRespond
        End Enum
    End Class

End Namespace
