''' <summary>
''' Declares a class whose body defines no members, fields or behavior.
''' </summary>
Public Class frmProduct

End Class
