Option Compare Text

Imports System.Globalization

''' <summary>
''' A text box for a number that is never negative, such as a quantity or a weight
''' (frmDespatchN shows the weight as "#0.00"): it takes digits, one decimal separator and the
''' editing keys only.
''' </summary>
Public Class NumericTextBox
    Inherits TextBox

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim sDecimal As String = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        Dim sKept As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength)
        If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then
        ElseIf e.KeyChar.ToString() = sDecimal AndAlso Not sKept.Contains(sDecimal) Then
        Else
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
