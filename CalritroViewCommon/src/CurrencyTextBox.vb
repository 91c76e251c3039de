Option Compare Text

Imports System.Globalization

''' <summary>
''' A text box for money: it takes only a number (digits, one decimal separator, a leading minus)
''' and shows it rounded to RoundingValue places when the user leaves it. Text holds the number
''' alone, as the forms parse it (CDec, Decimal.Parse, Val); the currency Symbol is shown beside
''' it. Amount is the number.
''' </summary>
Public Class CurrencyTextBox
    Inherits TextBox

    Private mSymbol As String
    Private mRoundingValue As Integer = 2
    Private WithEvents lblSymbol As New Label

    Public Sub New()
        MyBase.New()
        lblSymbol.AutoSize = True
        lblSymbol.Dock = DockStyle.Right
        lblSymbol.Cursor = Cursors.IBeam
        Me.Controls.Add(lblSymbol)
        ShowSymbol()
        ' A new box holds an amount of nothing, as the forms parse its text from the start.
        Me.Text = FormatAmount(0D)
    End Sub

    ''' <summary>
    ''' The symbol shown before the amount; the session's currency symbol until one is set.
    ''' </summary>
    Public Property Symbol() As String
        Get
            If mSymbol Is Nothing Then Return If(cSession.CurrencySymbol, "")
            Return mSymbol
        End Get
        Set(ByVal value As String)
            mSymbol = value
            ShowSymbol()
        End Set
    End Property

    ''' <summary>
    ''' The number of decimal places the amount is shown with.
    ''' </summary>
    Public Property RoundingValue() As Integer
        Get
            Return mRoundingValue
        End Get
        Set(ByVal value As Integer)
            mRoundingValue = value
        End Set
    End Property

    ''' <summary>
    ''' The number in the text (a symbol or group separators in it are passed over); 0 when there
    ''' is none. Setting a different amount, or any amount into an empty box, shows it rounded;
    ''' setting the amount it already holds changes nothing, so two boxes that clear each other
    ''' on TextChanged (frmAdjustment) do not undo the user's typing.
    ''' </summary>
    Public Property Amount() As Decimal
        Get
            Return ParseAmount(Me.Text)
        End Get
        Set(ByVal value As Decimal)
            If value <> Amount OrElse Me.Text.Trim() = "" Then Me.Text = FormatAmount(value)
        End Set
    End Property

    Private Function ParseAmount(ByVal sText As String) As Decimal
        If sText Is Nothing Then Return 0D
        If Symbol.Trim() <> "" Then sText = sText.Replace(Symbol.Trim(), "")
        sText = sText.Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, "").Trim()
        Dim dAmount As Decimal
        If Decimal.TryParse(sText, NumberStyles.Number, CultureInfo.CurrentCulture, dAmount) Then Return dAmount
        Return 0D
    End Function

    Private Function FormatAmount(ByVal dAmount As Decimal) As String
        Return Math.Round(dAmount, mRoundingValue, MidpointRounding.AwayFromZero).ToString("F" & mRoundingValue, CultureInfo.CurrentCulture)
    End Function

    Private Sub ShowSymbol()
        lblSymbol.Text = Symbol
        lblSymbol.Visible = (Symbol.Trim() <> "")
        lblSymbol.BackColor = Me.BackColor
        lblSymbol.ForeColor = Me.ForeColor
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        If lblSymbol IsNot Nothing Then lblSymbol.BackColor = Me.BackColor
        MyBase.OnBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
        If lblSymbol IsNot Nothing Then lblSymbol.ForeColor = Me.ForeColor
        MyBase.OnForeColorChanged(e)
    End Sub

    ''' <summary>
    ''' The symbol sits at the side the text keeps clear: the left for right-aligned amounts.
    ''' </summary>
    Protected Overrides Sub OnTextAlignChanged(ByVal e As EventArgs)
        If lblSymbol IsNot Nothing Then lblSymbol.Dock = If(Me.TextAlign = HorizontalAlignment.Right, DockStyle.Left, DockStyle.Right)
        MyBase.OnTextAlignChanged(e)
    End Sub

    Private Sub lblSymbol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblSymbol.Click
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Refuses every key but digits, one decimal separator, a minus at the start and the
    ''' editing keys.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim sDecimal As String = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        Dim sKept As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength)
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then
        ElseIf e.KeyChar.ToString() = sDecimal AndAlso Not sKept.Contains(sDecimal) Then
        ElseIf e.KeyChar = "-"c AndAlso Not sKept.Contains("-") AndAlso Me.SelectionStart = 0 Then
        Else
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' When the user leaves the box, a number in it is shown again rounded; the box keeps its
    ''' Modified state for the forms that ask about an edit not yet applied.
    ''' </summary>
    Protected Overrides Sub OnValidated(ByVal e As EventArgs)
        If Me.Text.Trim() <> "" AndAlso Not Me.ReadOnly Then
            Dim bModified As Boolean = Me.Modified
            Dim sFormatted As String = FormatAmount(ParseAmount(Me.Text))
            If sFormatted <> Me.Text Then Me.Text = sFormatted
            Me.Modified = bModified
        End If
        MyBase.OnValidated(e)
    End Sub
End Class
