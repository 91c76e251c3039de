''' <summary>
''' Application exception for duplicate keys; both constructors hand the message and any inner
''' exception unchanged to the base class.
''' </summary>
Public Class DuplicateKeyException
    Inherits ApplicationException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class
