''' <summary>
''' A text box for a whole number (a quantity, a number of days): it takes digits and the
''' editing keys only.
''' </summary>
Public Class IntegerTextBox
    Inherits TextBox

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub
End Class
