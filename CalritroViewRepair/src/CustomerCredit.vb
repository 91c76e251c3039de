Imports Calritro.View.Common.mCommon

''' <summary>
''' The credit a repair order issues to the customer account: the amount, whose key presses are passed on
''' (ctxtRefundAmountKeyUp) to the repair order that totals it.
''' </summary>
Public Class CustomerCredit
    Inherits UserControl

    Public Event ctxtRefundAmountKeyUp As EventHandler
    Public WithEvents ctxtRefundAmount As New Calritro.View.Common.CurrencyTextBox With {.Location = New Point(120, 6), .Width = 120}

    Public Sub New()
        Size = New Size(636, 34)
        Controls.Add(New Label With {.Text = TranslateText("Credit amount", ""), .AutoSize = True, .Location = New Point(6, 9)})
        Controls.Add(ctxtRefundAmount)
    End Sub

    Private Sub ctxtRefundAmount_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ctxtRefundAmount.KeyUp
        RaiseEvent ctxtRefundAmountKeyUp(sender, e)
    End Sub
End Class
