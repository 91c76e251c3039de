' Declares the card payment form; its Load handler runs no code.
Option Compare Text

Public Class frmCommonCardPayment


    Private Sub frmCommonCardPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
