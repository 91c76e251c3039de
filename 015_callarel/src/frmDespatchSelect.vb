' Form that builds its controls on construction, with case-insensitive string comparisons
' throughout.
Option Compare Text
Option Explicit On
Option Strict On

Public Class frmDespatchSelect

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
