Imports Calritro.View.Common.mCommon

''' <summary>
''' The loan item coming back from the customer: the deposit returned, its note and the location
''' the loan item goes back to.
''' </summary>
Public Class ReturnLoanItem
    Inherits UserControl

    Public WithEvents ucItemLocation As New ItemLocation With {.Location = New Point(2, 3), .Size = New Size(636, 30)}
    Public WithEvents ctxtDepositReturn As New Calritro.View.Common.CurrencyTextBox With {.Location = New Point(120, 38), .Width = 100}
    Public txtDepositText As New TextBox With {.Location = New Point(230, 38), .Width = 390}

    Public Sub New()
        Size = New Size(640, 66)
        Controls.AddRange(New Control() {ucItemLocation, New Label With {.Text = TranslateText("Deposit returned", ""), .AutoSize = True, .Location = New Point(6, 41)}, ctxtDepositReturn, txtDepositText})
    End Sub
End Class
