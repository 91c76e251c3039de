' Spreads a kit fund discount amount across the tangible sale order lines and keeps each line's
' tax, each line's total and the order header in step with it. ClearKitFundDiscount runs first and
' wipes any earlier allocation from the lines and the header. It also resets the running allocated
' sum, so the allocation starts from zero. The allocator then fills lines, largest total first,
' until the amount is used up. Both methods rebuild a line's tax and total with the same formula,
' and order totals and gross profit are recalculated only when the caller asks.
Imports Calritro.BLL
Imports Calritro.CardTransaction

Partial Public Class frmRetailNew
    Inherits frmBase


#Region "Other Functions"

    ''' <summary>
    ''' Greedy allocation: a line can take at most its unit price less its unit discount, times its
    ''' quantity, and any leftover passes to the next line. For example, 60 against line A (price
    ''' 30, discount 5, qty 2, capacity 50) and line B (price 20, no discount, qty 1, capacity 20)
    ''' gives A 50 (25 a unit) and B 10 (10 a unit), and later lines get nothing.
    ''' </summary>
    Private Sub AllocateLineDiscountFromTotalKitFund(ByVal dDecKitFundDiscountAmount As Decimal, ByVal bCalculateTotals As Boolean)
        Try

            'First remove all the allocated kit fund discounts from the lines
            ClearKitFundDiscount()

            ' A zero or negative amount leaves every line cleared and the header zeroed, and
            ' totals are recalculated when requested.
            If dDecKitFundDiscountAmount > 0 Then

                Dim dDecKitFundDiscountAvailable As Decimal = dDecKitFundDiscountAmount

                'Then allocate from the total to the lines ordered by line total highest first
                Dim drSaleOrderDetailArray() As DataRow = dtSaleOrderDetail.Select("bIsIntangible=0", "Total Desc", DataViewRowState.CurrentRows)
                ' Lines are ranked by their Total after the clear, which includes tax and
                ' restocking fee, while the capacity computed below leaves out both.
                For k As Integer = 0 To drSaleOrderDetailArray.Length - 1

                    Dim drDetail As DataRow = drSaleOrderDetailArray(k)
                    ' Once the amount is spent, the remaining lines are skipped and keep their
                    ' cleared values.
                    If dDecKitFundDiscountAvailable > 0 Then

                        'Calculate the maximum discount allowed for a line
                        Dim dMaximumDiscount As Decimal = 0
                        Dim iQty As Integer = 0
                        Dim dCurrentDiscount As Decimal = 0
                        Dim dLineTotal As Decimal = 0

                        ' A null price, quantity or discount counts as zero, so such a line has
                        ' little or no capacity.
                        dMaximumDiscount = IIf(IsDBNull(drDetail("SellingPrice")), 0, drDetail("SellingPrice"))
                        iQty = IIf(IsDBNull(drDetail("Quantity")), 0, drDetail("Quantity"))
                        dCurrentDiscount = IIf(IsDBNull(drDetail("DiscountAmount")), 0, drDetail("DiscountAmount"))

                        dMaximumDiscount = Math.Round(dMaximumDiscount, 2, MidpointRounding.AwayFromZero)
                        ' The rounded discount is written back to the row in both branches below,
                        ' so the tax and total that follow use the two-decimal value.
                        dCurrentDiscount = Math.Round(dCurrentDiscount, 2, MidpointRounding.AwayFromZero)

                        dLineTotal = Math.Round(((dMaximumDiscount - dCurrentDiscount) * iQty), 2, MidpointRounding.AwayFromZero)

                        ' The line that exhausts the amount takes the whole remainder, and its
                        ' unit figure is that remainder split over the quantity without rounding.
                        If dLineTotal > dDecKitFundDiscountAvailable Then
                            drDetail("TotalCashBackRedemptionDiscount") = dDecKitFundDiscountAvailable
                            drDetail("UnitCashBackRedemptionDiscount") = dDecKitFundDiscountAvailable / iQty
                            ' This field adds up from the zero that ClearKitFundDiscount set.
                            dDecKitFundDiscountAmountAllocated = dDecKitFundDiscountAmountAllocated + dDecKitFundDiscountAvailable
                            dDecKitFundDiscountAvailable = 0
                            drDetail("DiscountAmount") = dCurrentDiscount
                        Else
                            drDetail("TotalCashBackRedemptionDiscount") = dLineTotal
                            drDetail("UnitCashBackRedemptionDiscount") = If(iQty = 0, 0D, dLineTotal / iQty)
                            dDecKitFundDiscountAvailable = dDecKitFundDiscountAvailable - dLineTotal
                            dDecKitFundDiscountAmountAllocated = dDecKitFundDiscountAmountAllocated + dLineTotal
                            drDetail("DiscountAmount") = dCurrentDiscount
                        End If

                        ' A VAT-exempt order for a known customer carries no tax on the line.
                        ' Otherwise unit VAT is computed on the price net of both the ordinary
                        ' discount and the kit fund unit discount.
                        If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                            drDetail("TotalTax") = 0
                        Else
                            drDetail("TotalTax") = mCommon.GetUnitVAT(drDetail("SellingPrice") - (drDetail("DiscountAmount") + IIf(IsDBNull(drDetail("UnitCashBackRedemptionDiscount")), 0, drDetail("UnitCashBackRedemptionDiscount"))), drDetail("TaxRate"), 0, 0)
                        End If

                        ' The unit amount is the rounded price less the rounded discounts and
                        ' rounded restocking fee, plus the unrounded unit tax, and it is
                        ' multiplied by quantity.
                        drDetail("Total") = (Math.Round(drDetail("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drDetail("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(drDetail("UnitCashBackRedemptionDiscount")), 0, drDetail("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(drDetail("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drDetail("TotalTax")) * drDetail("Quantity")
                        ' The grid and edit-price routines run after each line that receives an
                        ' allocation, with mdIniPrice reset before validation.
                        CalculateGridLineTotal()
                        InitializeEditProduct()

                        mdIniPrice = 0
                        OnEditPriceValidated()

                    End If

                Next

                ' The header records the allocated sum, which is less than requested when the
                ' tangible lines can absorb less than requested.
                dtSaleOrder.Rows(0)("TotalCashBackRedemptionDiscount") = dDecKitFundDiscountAmountAllocated
                If dDecKitFundDiscountAmount <> 0 Then
                    dtSaleOrder.Rows(0)("TotalInvoicedCashBackRedemptionDiscount") = dDecKitFundDiscountAmountAllocated
                    dtSaleOrder.Rows(0)("UtilizedKitFundDiscountFromPreviousKitFund") = dDecKitFundDiscountAmountAllocated
                    ' The kit fund balance is set back to the initial balance instead of being
                    ' reduced by the allocation.
                    dtSaleOrder.Rows(0)("KitFundBalance") = iIntitialKitFndBalance
                    dtSaleOrder.Rows(0)("bAllocateKitFundDiscountFromPreBalance") = True
                End If

                'Calculate totals
                If bCalculateTotals Then
                    CalculateTotal()
                    CalculateGP()

                End If

            ElseIf bCalculateTotals Then
                ' When there is nothing to allocate, totals are still refreshed on request so the
                ' cleared lines show up in them.
                CalculateTotal()
                CalculateGP()
            End If

        Catch ex As Exception
            ' Errors are shown to the user and swallowed, and rows changed before the failure keep
            ' their new values.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the kit fund allocation on every current line, intangible ones included, and on the
    ''' order header. Each line's tax and total are rebuilt without any kit fund discount.
    ''' </summary>
    Private Sub ClearKitFundDiscount()
        Try

            Dim row As DataRow

            For Each row In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                row("TotalCashBackRedemptionDiscount") = 0
                row("UnitCashBackRedemptionDiscount") = 0

                If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                    row("TotalTax") = 0
                Else
                    row("TotalTax") = mCommon.GetUnitVAT(row("SellingPrice") - (row("DiscountAmount") + IIf(IsDBNull(row("UnitCashBackRedemptionDiscount")), 0, row("UnitCashBackRedemptionDiscount"))), row("TaxRate"), 0, 0)
                End If

                row("Total") = (Math.Round(row("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(row("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(row("UnitCashBackRedemptionDiscount")), 0, row("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(row("RestockingFee"), 2, MidpointRounding.AwayFromZero) + row("TotalTax")) * row("Quantity")
            Next

            dtSaleOrder.Rows(0)("TotalCashBackRedemptionDiscount") = 0
            dtSaleOrder.Rows(0)("TotalInvoicedCashBackRedemptionDiscount") = 0
            dtSaleOrder.Rows(0)("UtilizedKitFundDiscountFromPreviousKitFund") = 0
            dtSaleOrder.Rows(0)("KitFundBalance") = iIntitialKitFndBalance
            dtSaleOrder.Rows(0)("bAllocateKitFundDiscountFromPreBalance") = False
            ' Resetting the running sum lets the allocator add to it from zero.
            dDecKitFundDiscountAmountAllocated = 0

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

End Class
