''' <summary>
''' The money text box under the name callarel's receiving forms give it; it is
''' Calritro.View.Common.CurrencyTextBox.
''' </summary>
Public Class CurrencyTextBox
    Inherits Calritro.View.Common.CurrencyTextBox
End Class
