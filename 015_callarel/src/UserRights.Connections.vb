Option Compare Text

' Function IDs and permission levels (as frmUserRightsValidate.VerifyUserRight and CheckUserRight
' take them) of the connection wizards' overrides, under the names frmSaleConnectionWizardEE uses.
' The numbers are the ones the sibling wizards check for the same override: 1056 with permission 2
' (agreement reference override, frmB2BConnecting.10.vb / frmSaleConnectionWizardMVNO.26.vb), 1024
' (identity proof count override, frmSaleConnectionWizardMVNO.26.vb), 1166 (handset/tariff
' restriction override, frmSaleConectionWizardNEW.3.vb).

Partial Public Class UserRights
    ''' <summary>Completing a connection whose agreement reference does not match.</summary>
    Public Const eConnectionThatDoesNotMatch As Integer = 1056
End Class

Public Enum UserRightsType
    eOverRight = 2
End Enum

Public Enum MODULEID
    ''' <summary>The connection wizard's overrides (fewer identity proofs than the tariff asks).</summary>
    CONNECTION = 1024
End Enum

Public Enum USERTASKRIGHT
    OVERRIDE = 2
End Enum

Partial Public Class enumUserRights
    Public Class Submodules
        Public Const OverrideHandsetTariffRestrictions As Integer = 1166
    End Class

    Public Class States
        Public Const Access As Integer = 2
    End Class
End Class

''' <summary>Rights the wizards' stock scan checks. INVENTED function ID: needs the real server's number.</summary>
Public Class UserRight
    ''' <summary>Selling stock older than the stock age threshold.</summary>
    Public Const SALES_STOCKAGE_WARNING As Integer = 1168
End Class

Public Enum UserRightAccess
    View = 1
End Enum
