Option Compare Text

Partial Public Module mCommon

    ''' <summary>
    ''' Permission levels asked of frmUserRightsValidate.VerifyUserRight (frmDealsandMatrix.7).
    ''' GrantedAllScope is 2, the level every other check of the same function (79) passes; the
    ''' real server's numbers for the other levels are not stated by the code.
    ''' </summary>
    Public Enum cEnumPermissionScope
        GrantedAllScope = 2
    End Enum

End Module
