''' <summary>
''' The money text box under the name callarel's forms give it. It is
''' Calritro.View.UserControls.CurrencyTextBox, itself Calritro.View.Common.CurrencyTextBox, so a
''' field of any of the three names takes it (frmReceiveInternal declares the UserControls one
''' and makes this one).
''' </summary>
Public Class CurrencyTextBox
    Inherits Calritro.View.UserControls.CurrencyTextBox
End Class
