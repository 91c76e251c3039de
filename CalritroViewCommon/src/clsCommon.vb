Option Compare Text

''' <summary>
''' Shared codes of the user controls. enumAccessType is the access level VerifyUserRight checks
''' a right for; 2 is the level the screens pass as a plain number to change or act.
''' </summary>
Public Class clsCommon

    Public Enum enumAccessType
        CanView = 1
        CanModify = 2
    End Enum
End Class
