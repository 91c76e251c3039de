Option Compare Text

''' <summary>
''' Function IDs that the sale dialogs hand to mCommon.EmployeeAccessPermited.
''' </summary>
Public Class cEmployeeAccessType
    ''' <summary>
    ''' May see the gross profit of a sale (the function callarel's sale screens check as 79).
    ''' </summary>
    Public Const cSPViewGP As Integer = 79
End Class
