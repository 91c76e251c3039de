' Builds its controls in code and shows the line's price, converted by ExchangeRate and grossed up
' by VAT when the box is ticked. On OK it validates the three boxes and reverses that conversion
' into a base-currency net price. mdUnitPrice is the fixed starting point: ShowPrice always
' recomputes from it, so ticking VAT or setting the rate overwrites a price the user has typed.
' The caller sets ExchangeRate after construction and before showing the form, then reads dPrice
' and iQty only after DialogResult.OK.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Edits a sale line's unit price, discount and quantity (the deal details' Edit button): the price
''' is shown in the exchange rate's currency, with VAT when the VAT box is ticked. OK hands back the
''' unit price less the discount in base currency without VAT (dPrice) and the quantity (iQty).
''' </summary>
Public Class frmSaleItemEdit
    Inherits frmBase

    Friend WithEvents Label1 As Label
    Friend WithEvents txtPrice As TextBox
    Friend WithEvents chkVat As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDiscount As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtQty As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    Private ReadOnly miProductID As Integer
    Private ReadOnly mdVatRate As Decimal
    ''' <summary>
    ''' With the default of 1 the price is shown unconverted until ExchangeRate is set.
    ''' </summary>
    Private mdExchangeRate As Decimal = 1
    ''' <summary>
    ''' This value is never changed after construction, so every redraw starts from the original
    ''' base-currency net price.
    ''' </summary>
    Private mdUnitPrice As Decimal

    ''' <summary>The edited unit price (base currency, without VAT, less the discount).</summary>
    Public dPrice As Decimal
    ''' <summary>The edited quantity.</summary>
    Public iQty As Integer

    Public Sub New(ByVal iProductID As Integer, ByVal dDiscount As Decimal, ByVal drSaleLine As DataRow, ByVal dUnitPrice As Decimal, ByVal dCashBack As Decimal, _
                   ByVal dVatAmount As Decimal, ByVal dVatRate As Decimal, ByVal iQuantity As Integer, Optional ByVal iTrackableItemID As Integer = 0, _
                   Optional ByVal iEmployeeID As Integer = 0, Optional ByVal bAllowPriceEdit As Boolean = True, Optional ByVal dCost As Decimal = 0, _
                   Optional ByVal dRestockingFee As Decimal = 0, Optional ByVal ePriceType As mCommon.PriceType = mCommon.PriceType.Consumer)
        MyBase.New()
        miProductID = iProductID
        mdVatRate = dVatRate
        mdUnitPrice = dUnitPrice
        ' Both fields are preset to the incoming values, so after Cancel they still hold the line
        ' as it was.
        dPrice = dUnitPrice
        iQty = iQuantity
        Me.Text = mCommon.TranslateText("Edit Item", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(300, 150)
        Label1 = New Label With {.Text = mCommon.TranslateText("Price:", ""), .Left = 12, .Top = 15, .Width = 80}
        ' The first text is the raw unit price, unconverted and without VAT, until ExchangeRate is
        ' set or the VAT box is toggled.
        txtPrice = New TextBox With {.Left = 100, .Top = 12, .Width = 90, .Text = Format(dUnitPrice, "#0.00"), .Enabled = bAllowPriceEdit}
        chkVat = New CheckBox With {.Text = mCommon.TranslateText("Inc. VAT", ""), .Left = 200, .Top = 12, .Width = 90}
        Label2 = New Label With {.Text = mCommon.TranslateText("Discount:", ""), .Left = 12, .Top = 43, .Width = 80}
        txtDiscount = New TextBox With {.Left = 100, .Top = 40, .Width = 90, .Text = Format(dDiscount, "#0.00")}
        Label3 = New Label With {.Text = mCommon.TranslateText("Quantity:", ""), .Left = 12, .Top = 71, .Width = 80}
        txtQty = New TextBox With {.Left = 100, .Top = 68, .Width = 60, .Text = CStr(iQuantity)}
        btnOK = New Button With {.Text = mCommon.TranslateText("OK", ""), .Left = 126, .Top = 112, .Width = 78}
        btnCancel = New Button With {.Text = mCommon.TranslateText("Cancel", ""), .Left = 210, .Top = 112, .Width = 78, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Label1, txtPrice, chkVat, Label2, txtDiscount, Label3, txtQty, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>The rate the price is shown in (1: the base currency).</summary>
    Public Property ExchangeRate() As Decimal
        Get
            Return mdExchangeRate
        End Get
        Set(ByVal value As Decimal)
            ' A zero or negative rate becomes 1, which also keeps the division by the rate in
            ' btnOK_Click away from zero.
            mdExchangeRate = If(value <= 0, 1, value)
            ShowPrice()
        End Set
    End Property

    Private Sub chkVat_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVat.CheckedChanged
        ShowPrice()
    End Sub

    ''' <summary>The unit price in the shown currency, with VAT when the box is ticked.</summary>
    Private Sub ShowPrice()
        ' Example: unit price 10, rate 1.2 and VAT 20 ticked gives 12 + 2.4 = 14.40.
        Dim dShown As Decimal = mdUnitPrice * mdExchangeRate
        If chkVat.Checked Then dShown += dShown * mdVatRate / 100D
        txtPrice.Text = Format(Math.Round(dShown, 2, MidpointRounding.AwayFromZero), "#0.00")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim dShown, dDiscount As Decimal
        Dim iQuantity As Integer
        ' The price is parsed with the current culture and must not be negative.
        If Not Decimal.TryParse(txtPrice.Text, dShown) OrElse dShown < 0 Then
            MessageBox.Show(mCommon.TranslateText("Please enter a valid price.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' A blank discount stays 0. The discount is checked against the shown price, so it is in
        ' the same currency and on the same VAT basis.
        If txtDiscount.Visible AndAlso txtDiscount.Text.Trim <> "" Then
            If Not Decimal.TryParse(txtDiscount.Text, dDiscount) OrElse dDiscount < 0 OrElse dDiscount > dShown Then
                MessageBox.Show(mCommon.TranslateText("Please enter a valid discount.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        If Not Integer.TryParse(txtQty.Text, iQuantity) OrElse iQuantity < 1 Then
            MessageBox.Show(mCommon.TranslateText("Please enter a valid quantity.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Example: shown 14.40 with discount 2.40 and VAT 20 ticked gives 12 / 1.2 = 10, and at
        ' rate 1.2 dPrice = 8.333…; the result is left unrounded.
        Dim dNet As Decimal = dShown - dDiscount
        If chkVat.Checked Then dNet = dNet / (1D + mdVatRate / 100D)
        dPrice = dNet / mdExchangeRate
        iQty = iQuantity
        ' Setting DialogResult on a modal form closes it.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
