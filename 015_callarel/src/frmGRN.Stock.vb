Partial Public Class frmGRN

    ''' <summary>
    ''' The values iCurrentMode takes (ChangeMode: 1 no GRN yet, 2 edit, 3 new, 4 open).
    ''' </summary>
    Private Enum ModeType
        Add = 1
        Edit = 2
        NewMode = 3
        Open = 4
    End Enum

    ''' <summary>
    ''' The site's default goods-receive location (no product container), or -1 when none is set.
    ''' </summary>
    Private Function SiteDefaultLocationID() As Integer
        Return GetSiteDefaultLocationID(0)
    End Function

    ''' <summary>
    ''' Books one received unit of a trackable product (its number already added to Table1) on the
    ''' product's GRN line at the given location, keeping the line's price.
    ''' </summary>
    Private Function ReceiveTrackableItem(ByVal ProductID As Integer, ByVal LocationID As Integer) As Boolean
        Return ReceiveNonTrackableItem(1, -1, LocationID, ProductID)
    End Function

    ''' <summary>
    ''' Shows the delivery with its VAT and the GRN's grand total: the received goods' net value and
    ''' tax (mdReceivedValue, mdTax) plus the delivery charge and its VAT.
    ''' </summary>
    Private Sub ShowGRNTotals()
        Dim dDelivery As Decimal = CDec(Val(txtDeliveryCharge.Text)) + CDec(Val(TxtDeliveryVat.Text))
        TxtTotalDelivery.Text = Format(Decimal.Round(dDelivery, 2, MidpointRounding.AwayFromZero), "#0.00")
        Dim dTotal As Decimal = Decimal.Round(mdReceivedValue + mdTax + dDelivery, 2, MidpointRounding.AwayFromZero)
        lblReceivedValue.Text = Format(dTotal, cSession.CurrencySymbol & "#0.00")
        txtTotalAmount.Text = Format(dTotal, "#0.00")
    End Sub

    ''' <summary>A new delivery charge brings its VAT at the default delivery rate (setting 1064).</summary>
    Private Sub txtDeliveryCharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeliveryCharge.TextChanged
        TxtDeliveryVat.Text = Format(Decimal.Round(CDec(Val(txtDeliveryCharge.Text)) * dDefaultDeliveryVatRate / 100, 2, MidpointRounding.AwayFromZero), "#0.00")
        ShowGRNTotals()
    End Sub

    ''' <summary>Delivery VAT typed by a user with the right to edit VAT.</summary>
    Private Sub TxtDeliveryVat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDeliveryVat.TextChanged
        ShowGRNTotals()
    End Sub

    ''' <summary>The goods' tax as CalculateTotal shows it, or as a user with the right to edit VAT types it.</summary>
    Private Sub TxtTotalTax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTotalTax.TextChanged
        mdTax = CDec(Val(TxtTotalTax.Text))
        lblTotalTax.Text = Format(Decimal.Round(mdTax, 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
        ShowGRNTotals()
    End Sub

    ''' <summary>Set by frmPOQuickAdd's OK: the order header for a receive without a purchase order is made.</summary>
    Public WriteOnly Property POQuickAddOkPress() As Boolean
        Set(ByVal value As Boolean)
            bPOQuickAddOkPress = value
        End Set
    End Property

End Class
