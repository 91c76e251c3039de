Partial Public Class frmUserRightsValidate

    ''' <summary>
    ''' Function IDs of the rights the retail sale screen checks by name (seeing the commission of
    ''' a placed sale; INVENTED number, the same as callarel's mCommon.enumFunctionTask).
    ''' </summary>
    Public Enum enumFunctionTask
        perViewPlaceSaleCommission = 1177
    End Enum
End Class
