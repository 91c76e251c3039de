''' <summary>
''' Application exception for a record that others still refer to (mCommon.GetCustomException);
''' the second overload keeps the cause.
''' </summary>
Public Class ReferenceException
    Inherits ApplicationException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class
