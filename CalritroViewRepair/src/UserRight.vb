''' <summary>
''' Rights (frmUserRightsValidate.VerifyUserRight) of the repair screens, numbered on from the
''' repair rights in Common's cEnums.UserRight.
''' </summary>
Public Class UserRight
    Public Enum eRight
        ActionRepairCostApply = 1104
    End Enum
End Class
