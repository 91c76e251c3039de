' Declares only a delegate type that takes a row number and returns an Integer.
Imports System.Windows.Forms

Public Class iconColumn

    Public Delegate Function delegateGetIconIndexForRow(ByVal row As Integer) As Integer

End Class
