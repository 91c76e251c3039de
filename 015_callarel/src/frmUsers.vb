''' <summary>
''' The user rights the supplier return note's item grid checks (frmUserRightsValidate's function
''' and permission numbers). Invented numbers: they need the real server's.
''' </summary>
Public Class frmUsers

    Public Enum enumUserRights
        CanEditRAForReturnNote = 1124
    End Enum

    Public Enum enumUserRightsType
        Right_ContentProtection = 0
    End Enum

End Class
