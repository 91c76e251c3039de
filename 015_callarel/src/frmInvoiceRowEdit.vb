' Edits the invoice line that is currently selected in the owning invoice form's detail grid, and
' all string comparisons in the file ignore case. The caller sets the write-only properties before
' the form loads: the exchange rate, the symbol, the mBFC flag and the tax rule. Load uses these
' to label the amount fields. When mBFC is set, Load also shows the cost multiplied by the rate.
' On OK the input is checked, and price, discount, tax and total are computed and written as
' formatted strings into the owner's grid row. The exchange columns are filled, the owner's
' setTotals(False) is called and the dialog closes.
Option Compare Text

Imports Calritro.View.Common

Public Class frmInvoiceRowEdit

    ''' <summary>
    ''' Rate that links grid amounts to mSymbol amounts: OK divides by it when mBFC is set and
    ''' multiplies by it otherwise.
    ''' </summary>
    Dim mExRate As Decimal

    WriteOnly Property ExRate() As Decimal
        Set(ByVal Value As Decimal)
            mExRate = Value
        End Set
    End Property

    Dim mSymbol As String = ""
    WriteOnly Property Symbol() As String
        Set(ByVal Value As String)
            mSymbol = Value
        End Set
    End Property

    Dim mBFC As Boolean = False
    WriteOnly Property ISFC() As Boolean
        Set(ByVal Value As Boolean)
            mBFC = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to rule 2. Only 1 and 2 are handled; any other value leaves vat at zero and does
    ''' not write the Total cell.
    ''' </summary>
    Dim TaxRuleID As Integer = 2
    WriteOnly Property TaxRule() As Integer
        Set(ByVal Value As Integer)
            TaxRuleID = Value
        End Set
    End Property


    ''' <summary>
    ''' Wired to txtDescription despite its name; it does nothing.
    ''' </summary>
    Private Sub txtInvoiceRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Wired to txtPrice despite its name.
    ''' </summary>
    Private Sub txtCustomerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        checkNumeric(txtPrice)
    End Sub

    Private Sub lblPoNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPoNumber.Click

    End Sub

    ''' <summary>
    ''' Validates the inputs, then recomputes every money cell of the owner's current row; any
    ''' exception is shown and the dialog stays open.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If txtDescription.Text.Trim = "" Then
                MsgBox("please enter a valid description", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' A zero quantity is rejected.
            If NumericUpDown1.Value = 0 Then
                MsgBox("please enter a valid quantity", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' Blocks only when both price and cost are zero or less, and shows a message only if
            ' the price is not numeric; price "0" with cost "0" exits silently.
            If Val(txtPrice.Text) <= 0 And Val(txtCost.Text) <= 0 Then
                If Not IsNumeric(txtPrice.Text) Then
                    MsgBox("please enter a valid price", MsgBoxStyle.Information, "salestar connect")
                    txtPrice.Text = 0
                End If
                Exit Sub
            End If
            ' An empty or non-numeric discount gives Val 0 and fails IsNumeric, so it is reset to
            ' 0 and OK stops.
            If Val(txtDis.Text.Trim) <= 0 Then
                If Not IsNumeric(txtDis.Text) Then
                    MsgBox("Please enter a valid discount value.Other wise leave as zero", MsgBoxStyle.Information, "salestar connect")
                    txtDis.Text = 0
                    Exit Sub
                End If
            End If

            If Not IsNumeric(txtCost.Text) Then
                MsgBox("please enter a valid cost", MsgBoxStyle.Information, "salestar connect")
                txtCost.Text = 0
                Exit Sub
            End If

            ' A non-numeric tax rate is silently taken as 0, while a negative one is rejected
            ' below.
            If Not IsNumeric(txtVat.Text.Trim) Then
                txtVat.Text = 0
            End If

            If Val(txtVat.Text) < 0 Then
                MsgBox("Please enter a valid " + sVATText + " percentage value.Other wise leave as zero", MsgBoxStyle.Information, "salestar connect")
                txtVat.Text = 0
                Exit Sub
            End If
            If txtDis.Text.Trim = "" Then txtDis.Text = 0
            If txtVat.Text.Trim = "" Then txtVat.Text = 0


            ' The owner must be a frmInvoice whose grid has a current cell; that row receives
            ' every write below.
            With CType(CType(Me.SalestarOwner, frmInvoice).dgvDetail, DataGridView)
                .Rows(.CurrentCell.RowIndex).Cells("Qty").Value = Me.NumericUpDown1.Value
                .Rows(.CurrentCell.RowIndex).Cells("TotalTax").Value = CDec(txtVat.Text.Trim)
                ' Price keeps the currency symbol with two decimals, while ActualPrice holds the
                ' bare number with eight decimals for later arithmetic.
                .Rows(.CurrentCell.RowIndex).Cells("Price").Value = (Format(Double.Parse(txtPrice.Text.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), cSession.CurrencySymbol & "##0.#0"))
                .Rows(.CurrentCell.RowIndex).Cells("ActualPrice").Value = (Format(Double.Parse(txtPrice.Text.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), "##0.#0000000"))
                ' The unit price is read back from the ActualPrice string, so it carries that
                ' eight-decimal rounding.
                Dim priceproduct As Double = .Rows(.CurrentCell.RowIndex).Cells("ActualPrice").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "")
                Dim vat As Double

                .Rows(.CurrentCell.RowIndex).Cells("discount").Value = (Format(Double.Parse(txtDis.Text.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), cSession.CurrencySymbol & "##0.#0"))
                Dim discountvalue As Double
                discountvalue = Double.Parse(txtDis.Text.Replace(cSession.CurrencySymbol, "").Replace(" ", ""))
                ' Rule 1 gives tax per unit as (price − discount) × rate / 100; for example, price
                ' 100, discount 10 and rate 20 give 18.
                If TaxRuleID = 1 Then
                    vat = (((priceproduct - discountvalue) * .Rows(.CurrentCell.RowIndex).Cells("TotalTax").Value) / 100)

                Else
                    If TaxRuleID = 2 Then
                        ' Rule 2 takes the per-unit tax from GetUnitVAT, passing price, rate and
                        ' discount.
                        vat = GetUnitVAT(priceproduct, CType(.Rows(.CurrentCell.RowIndex).Cells("TotalTax").Value, Decimal), discountvalue, 0)
                    End If
                End If

                .Rows(.CurrentCell.RowIndex).Cells("Vat").Value = (Format(vat, cSession.CurrencySymbol & "##0.#0"))
                ' Tag keeps the unformatted tax so callers need not parse the display string.
                .Rows(.CurrentCell.RowIndex).Cells("Vat").Tag = vat
                If TaxRuleID = 1 Then
                    ' Continuing the rule 1 example with quantity 2: (100 − 10 + 18) × 2 = 216.
                    .Rows(.CurrentCell.RowIndex).Cells("Total").Value = Format(((priceproduct - discountvalue + vat) * Me.NumericUpDown1.Value), cSession.CurrencySymbol & "##0.#0")
                Else
                    If TaxRuleID = 2 Then
                        ' Under rule 2, price and discount are first rounded to two decimals away
                        ' from zero.
                        .Rows(.CurrentCell.RowIndex).Cells("Total").Value = Format(((Math.Round(priceproduct, 2, MidpointRounding.AwayFromZero) - Math.Round(discountvalue, 2, MidpointRounding.AwayFromZero) + vat) * Me.NumericUpDown1.Value), cSession.CurrencySymbol & "##0.#0")
                    End If
                End If

                ' Here the entered amounts are in mSymbol currency. The exchange columns must copy
                ' them before the local cells are divided by the rate, or they would receive
                ' already-converted values.
                If mBFC Then
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangePrice").Value = Format(Double.Parse(.Rows(.CurrentCell.RowIndex).Cells("Price").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), " " + mSymbol + "###0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeDiscount").Value = Format(Double.Parse(.Rows(.CurrentCell.RowIndex).Cells("discount").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), " " + mSymbol + "###0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeTax").Value = Format(Double.Parse(.Rows(.CurrentCell.RowIndex).Cells("Vat").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), " " + mSymbol + "###0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeTotal").Value = Format(Double.Parse(.Rows(.CurrentCell.RowIndex).Cells("Total").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "")), " " + mSymbol + "###0.#0")
                    ' For example, an entered price of 50 at rate 2 leaves ExchangePrice at 50.00
                    ' with mSymbol and Price at 25 with eight decimals.
                    .Rows(.CurrentCell.RowIndex).Cells("Price").Value = (Format(.Rows(.CurrentCell.RowIndex).Cells("Price").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") / mExRate, cSession.CurrencySymbol & "###0.#0000000"))
                    .Rows(.CurrentCell.RowIndex).Cells("ActualPrice").Value = (Format(.Rows(.CurrentCell.RowIndex).Cells("ActualPrice").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") / mExRate, cSession.CurrencySymbol & "###0.#0000000"))
                    .Rows(.CurrentCell.RowIndex).Cells("discount").Value = (Format(.Rows(.CurrentCell.RowIndex).Cells("discount").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") / mExRate, cSession.CurrencySymbol & "###0.#0000000"))
                    .Rows(.CurrentCell.RowIndex).Cells("Vat").Value = (Format(.Rows(.CurrentCell.RowIndex).Cells("Vat").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") / mExRate, cSession.CurrencySymbol & "###0.#0000000"))
                    .Rows(.CurrentCell.RowIndex).Cells("Total").Value = (Format(.Rows(.CurrentCell.RowIndex).Cells("Total").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") / mExRate, cSession.CurrencySymbol & "###0.#0000000"))
                    ' Load multiplied the cost by the rate for display, so dividing here restores
                    ' the grid's own currency.
                    .Rows(.CurrentCell.RowIndex).Cells("AverageCost").Value = (Format(CDbl(txtCost.Text) / mExRate, "###0.#0000000"))
                Else
                    ' Without mBFC, local amounts stay as entered and each exchange column is the
                    ' local value times the rate; a price of 25 at rate 2 shows 50.00.
                    .Rows(.CurrentCell.RowIndex).Cells("AverageCost").Value = txtCost.Text
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangePrice").Value = Format(.Rows(.CurrentCell.RowIndex).Cells("Price").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") * mExRate, " " + mSymbol + "###0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeDiscount").Value = Format(.Rows(.CurrentCell.RowIndex).Cells("discount").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") * mExRate, " " + mSymbol + "###0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeTax").Value = Format(.Rows(.CurrentCell.RowIndex).Cells("Vat").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") * mExRate, " " + mSymbol + "###0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeTotal").Value = Format(.Rows(.CurrentCell.RowIndex).Cells("Total").Value.Replace(cSession.CurrencySymbol, "").Replace(" ", "") * mExRate, " " + mSymbol + "###0.#0")
                End If
                .Rows(.CurrentCell.RowIndex).Cells("Description").Value = txtDescription.Text
                ' A restocking fee that is not numeric after the symbol is stripped is reset to
                ' zero in both currencies.
                If Not IsNumeric(.Rows(.CurrentCell.RowIndex).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, "").Replace(" ", "")) Then
                    .Rows(.CurrentCell.RowIndex).Cells("RestockingFee").Value = Format(0, cSession.CurrencySymbol & "##0.#0")
                    .Rows(.CurrentCell.RowIndex).Cells("ExchangeRestockingFee").Value = Format(0, " " + mSymbol & "##0.#0")
                End If
            End With

            ' The owner's totals are refreshed after the row changes; the dialog closes only when
            ' every step above succeeded.
            CType(Me.SalestarOwner, frmInvoice).setTotals(False)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The form opens at a fixed position, and the three symbol labels follow the currency the
    ''' fields are entered in.
    ''' </summary>
    Private Sub frmInvoiceRowEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 200
        Me.Left = 300
        Label4.Text = sVATText + " :"
        If Me.mBFC Then
            lblSymbol1.Text = mSymbol
            lblSymbol2.Text = mSymbol
            lblSymbol3.Text = mSymbol
            ' txtCost must already hold a number here, because this CDbl has no fallback and sits
            ' outside any Try.
            txtCost.Text = Format(CDbl(txtCost.Text) * Me.mExRate, "###0.##")
        Else
            lblSymbol1.Text = cSession.CurrencySymbol
            lblSymbol2.Text = cSession.CurrencySymbol
            lblSymbol3.Text = cSession.CurrencySymbol
        End If
    End Sub

    Private Sub txtVat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVat.TextChanged
        checkNumeric(txtVat)
    End Sub

    Private Sub txtDis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDis.TextChanged
        checkNumeric(txtDis)
    End Sub
End Class
