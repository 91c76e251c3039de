Option Compare Text

' Names of user rights (function IDs and permission levels, as frmUserRightsValidate.VerifyUserRight
' takes them) that the dealers area's forms check. Function 1089 is the dealer screen's operations:
' permission 2 deletes a dealer (as frmDealer.6.vb checks it), 4 approves one.

''' <summary>Screens, as function IDs. Other areas add theirs in a file of their own.</summary>
Partial Public Class enumForm
    Public Const Form_Dealer As Integer = 1089
End Class

''' <summary>Permission levels of a right. Other areas add theirs in a file of their own.</summary>
Partial Public Class enumUserRights
    Public Const Edit As Integer = 1
    Public Const Delete As Integer = 2
End Class

''' <summary>Function IDs of operations secured by function.</summary>
Public Enum eFunctionBasedOperationSecurityParameters
    Dealer = 1089
End Enum

''' <summary>The access level a set-up screen's right is checked at.</summary>
Public Enum UserAccessLevelEnum
    ViewOnly = 1
    AllowAddEdit = 2
End Enum

''' <summary>Values the screens share.</summary>
Partial Public Class clsSharedVariables
    ''' <summary>The action of a button, as the permission level of its right.</summary>
    Public Enum EnumButtonActions
        Edit = 1
        Delete = 2
    End Enum
End Class
