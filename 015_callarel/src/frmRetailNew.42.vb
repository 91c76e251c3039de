' Handles price, discount and quantity edits on the current retail sale line and writes them back
' into the sale order tables. The two validated handlers turn typed figures into base-currency,
' VAT-exclusive values held in shared fields such as dPrice and dDiscount, and may refill the
' discount box from a promotion. OnApplyPrice then copies those fields onto the matching detail
' row, adjusts for upgrade premiums and free-of-charge amounts, recomputes the line total and
' pushes the price to component and item rows. Each path finds its row through the CurrencyManager
' of dvSOD, so it acts on whichever line is current. ValidateQtyOnEditPrice gates quantities above
' stock, and InitializeAverageCost refreshes the cost panel once a price is applied.
Option Compare Text

Imports Salestar.PDFGenarator
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.mPrintModule
Imports BarTender
Imports System.Management

Partial Public Class frmRetailNew
    Inherits frmBase


#Region "Data Members"

#End Region

    ''' <summary>
    ''' ApplyPriceChanges decides whether anything is written; when it returns False no table
    ''' changes and no totals are recomputed.
    ''' </summary>
    Private Sub OnApplyPrice()

        Dim bIsQuantityValid, bDisplayMsg As Boolean
        bIsQuantityValid = ApplyPriceChanges()

        If (bIsQuantityValid) Then
            Dim cm As CurrencyManager
            cm = CType(BindingContext(dvSOD), CurrencyManager)

            Dim dr() As DataRow
            Dim iLoop, iPromDisc As Integer
            Dim dPromDisc As Decimal
            Try
                ' The detail row is matched by the current view row's SaleOrderDetailID; if none
                ' matches, the row edits are skipped but kit fund allocation, totals, GP and
                ' average cost below still run.
                dr = dtSaleOrderDetail.Select("SaleOrderDetailID=" & CType(cm.Current, DataRowView)("SaleOrderDetailID"))
                bIsQuantityValid = dr.Length > 0
                If bIsQuantityValid Then
                    ' A changed price re-queries the promotion for the new price and only
                    ' overwrites PromotionDiscount when one applies; an unchanged price instead
                    ' caps the stored promotion, null read as 0, at the typed discount, e.g.
                    ' promotion 15 and discount 10 leaves 10.
                    If dr(0)("SellingPrice") <> dPrice Then
                        iPromDisc = 0
                        GetPromotionDiscount(dr(0)("ProductID"), dPrice, dPromDisc, iPromDisc)
                        If iPromDisc > 0 Then
                            dr(0)("PromotionDiscount") = dPromDisc
                        End If
                    Else
                        Dim dPromotionDisc As Double = IIf(IsDBNull(dr(0)("PromotionDiscount")), 0, dr(0)("PromotionDiscount"))
                        If dDiscount < dPromotionDisc Then
                            dr(0)("PromotionDiscount") = dDiscount
                        End If
                    End If

                    dr(0)("DiscountAmount") = dDiscount

                    ' Upgrade premium is added only to a priced line with no FOC amount, judged
                    ' against the still-stored old price. Example: old price 100 and premium 20
                    ' give 120; a new price of 110 is kept as 110, while 130 exceeds 120 and
                    ' becomes 150, the premium added on top.
                    If dtSaleOrderDetail.Columns.Contains("UpgradePremiumForSale") Then
                        '//Item is not FOC
                        If Not dPrice = 0 Then
                            '//Item is gift so cannot apply Upgrade Premium
                            If Decimal.Parse(IIf(IsDBNull(dr(0)("FOCAmountForSale")), 0, dr(0)("FOCAmountForSale"))) = 0 Then
                                '// Incase we set the value in dr(0)("UpgradePremiumForSale") to zero
                                If (Decimal.Parse(IIf(IsDBNull(dr(0)("SellingPrice")), 0, dr(0)("SellingPrice")) + IIf(IsDBNull(dr(0)("UpgradePremiumForSale")), 0, dr(0)("UpgradePremiumForSale"))) >= dPrice) Then
                                    dr(0)("SellingPrice") = dPrice
                                Else
                                    dr(0)("SellingPrice") = dPrice + Decimal.Parse(IIf(IsDBNull(dr(0)("UpgradePremiumForSale")), 0, dr(0)("UpgradePremiumForSale")))
                                End If
                            End If
                        End If
                    End If
                    ' This block can overwrite the price set above. With no premium, a FOC amount
                    ' before margin that covers the price makes the line free; otherwise
                    ' FOCAmountForSale is subtracted, e.g. price 100 and FOCAmountForSale 30 give
                    ' 70. A zero price, or a table without the FOC column, stores dPrice as is.
                    If dtSaleOrderDetail.Columns.Contains("FOCAmountForSale") Then
                        ' FOC
                        If Not dPrice = 0 Then
                            If Decimal.Parse(IIf(IsDBNull(dr(0)("UpgradePremiumForSale")), 0, dr(0)("UpgradePremiumForSale"))) = 0 Then
                                If (Decimal.Parse(IIf(IsDBNull(dr(0)("FOCAmountBeforeDeductMargin")), 0, dr(0)("FOCAmountBeforeDeductMargin"))) >= dPrice) Then
                                    ' The line is only made free when a connection row exists for
                                    ' miConnectionID and iSaleOrderID and that table has
                                    ' FOCAmount, which then receives the pre-margin FOC amount;
                                    ' otherwise SellingPrice keeps what the premium block left.
                                    If dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID).Length > 0 Then

                                        Dim drConnection As DataRow
                                        drConnection = dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID)(0)

                                        If (dtConnection.Columns.Contains("FOCAmount")) Then
                                            dr(0)("SellingPrice") = 0
                                            drConnection("FOCAmount") = IIf(IsDBNull(dr(0)("FOCAmountBeforeDeductMargin")), 0, dr(0)("FOCAmountBeforeDeductMargin"))
                                        End If
                                    End If
                                Else
                                    dr(0)("SellingPrice") = dPrice - Decimal.Parse(IIf(IsDBNull(dr(0)("FOCAmountForSale")), 0, dr(0)("FOCAmountForSale")))
                                End If
                            End If
                        Else
                            dr(0)("SellingPrice") = dPrice
                        End If
                    Else
                        dr(0)("SellingPrice") = dPrice
                    End If
                    ' Tax is zeroed only for a chosen customer marked VAT exempt; with iCustomerID
                    ' 0 the line always takes dVAT.
                    If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                        dr(0)("TotalTax") = 0
                    Else
                        dr(0)("TotalTax") = dVAT
                    End If

                    dr(0)("Quantity") = iQty
                    ' Line total is the per-unit net times quantity, each deduction rounded half
                    ' away from zero to 2 places but tax used unrounded. Example: price 100,
                    ' discount 10, null cashback as 0, restocking fee 0, tax 18, quantity 2 gives
                    ' (100 - 10 - 0 - 0 + 18) * 2 = 216.
                    dr(0).Item("Total") = (Math.Round(dr(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(dr(0)("UnitCashBackRedemptionDiscount")), 0, dr(0)("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + dr(0)("TotalTax")) * dr(0)("Quantity")

                    ' Apply price to the components
                    If Not dtConnectionComponent Is Nothing Then
                        Dim dr1() As DataRow
                        ' Only the first component row for this detail takes the new price,
                        ' whereas every matching item row below is updated.
                        dr1 = dtConnectionComponent.Select("SaleOrderDetailID=" & dr(0)("SaleOrderDetailID"))
                        If dr1.Length > 0 Then
                            dr1(0)("Price") = dr(0)("SellingPrice")
                        End If
                    End If
                    ' Apply price to SaleOrderItem SellingPrice
                    If Not dtSaleOrderItem Is Nothing Then
                        Dim drSaleItems() As DataRow
                        drSaleItems = dtSaleOrderItem.Select("SaleOrderDetailID=" & dr(0)("SaleOrderDetailID"))
                        If drSaleItems.Length > 0 Then
                            For Each drSaleItem As DataRow In drSaleItems
                                drSaleItem("SellingPrice") = dr(0)("SellingPrice")
                            Next
                        End If
                    End If

                End If

                ' A nonzero kit fund discount is reallocated across lines before totals and GP are
                ' recalculated, so they are computed after that allocation.
                If Not dDecKitFundDiscountAmount = 0 Then
                    AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, True)
                End If

                CalculateTotal()
                CalculateGP()

                ' Average cost is refreshed last, after the line price and totals have changed.
                InitializeAverageCost()

            Catch ex As Exception
                Throw ex
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Returns True unless the typed quantity exceeds stock, the product is tangible, neither the
    ''' voucher case nor product type 20 applies, and the user lacks the override right.
    ''' </summary>
    Private Function ValidateQtyOnEditPrice() As Boolean
        Dim bIsValid As Boolean = True
        Dim iQty As Integer

        Try
            Dim bIsIntangibleProduct As Boolean
            ' The local iQty hides the field of that name used by OnApplyPrice; an unparsable
            ' entry reads as 0 and so passes the stock comparison.
            Integer.TryParse(txtEditQty.Text.Trim, iQty)
            If iQty > iQtyInStock Then 'checks if qty typed in texbox is more than qty in stock
                Dim drProduct() As DataRow

                drProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & iProductID)
                Dim iProductTypeId As Integer
                iProductTypeId = drProduct(0)("Producttypeid")
                If (Not drProduct Is Nothing AndAlso drProduct.Length > 0 AndAlso Not drProduct(0) Is Nothing) Then
                    Dim drProd As DataRow = drProduct(0)

                    ' A null or empty bIntangible counts as tangible; intangible products skip the
                    ' rights check entirely.
                    bIsIntangibleProduct = If(Calritro.View.Common.Common.IsNullOrEmpty(drProd("bIntangible")), False, drProd("bIntangible"))

                End If
                If bIsIntangibleProduct Then Return bIsValid

                ' When IsVoucherMeAllowed is set or the product type is 20, the empty branch
                ' leaves the quantity valid without any rights check.
                If IsVoucherMeAllowed OrElse iProductTypeId = 20 Then

                Else

                    ' Otherwise the user must hold CanOverrideStockQuantity, checked for
                    ' miEmployeeID through the rights form.
                    If frmUserRightsValidate.VerifyUserRight(UserRight.CanOverrideStockQuantity, UserRightType.Allow, miEmployeeID, True) Then 'if user has the right to change qty
                        bIsValid = True
                    Else  '//if not
                        bIsValid = False

                    End If

                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return bIsValid
    End Function
    Private Sub OnEditPriceValidated()

        Dim cm As CurrencyManager
        Dim dOrigninalPrice As Decimal
        Dim dTempPrice As Decimal
        Try
            ' The old price is kept so a promotion lookup happens only when this edit actually
            ' changes dPrice.
            dOrigninalPrice = dPrice
            If Not mbDisplayInFC Then
                ' Figures typed in foreign currency become base currency by dividing by the rate,
                ' e.g. 50 at rate 0.5 gives 100.
                dTempPrice = txtEditPrice.Text
            Else
                dTempPrice = CDec(txtEditPrice.Text) / mdExchangeRate
            End If

            ' With chkVat checked the box holds a VAT-inclusive price, so dPrice is derived from
            ' it; nothing is recomputed when the figure equals the stored VAT-inclusive price.
            ' Both values are kept to 8 decimal places.
            If chkVat.Checked Then

                'Deduct the Price from Price With VAT to get Price without VAT
                If Not dPriceWithVAT = dTempPrice Then
                    dPrice = Decimal.Round(FiguresWithoutVAT(dTempPrice), 8)
                    dPriceWithVAT = Decimal.Round(dTempPrice, 8)
                End If

            Else

                '//New Change; Include VAT for the price
                dPrice = Decimal.Round(dTempPrice, 8)

                dPriceWithVAT = Decimal.Round(FiguresWithVAT(dTempPrice), 8)
            End If
            cm = CType(BindingContext(dvSOD), CurrencyManager)
            ' With no sale line (Mono validates the box as an empty till closes) there is no line to price.
            If cm.Count = 0 Then Exit Sub

            Dim dr() As DataRow
            dr = dtSaleOrderDetail.Select("SaleOrderDetailID=" & CType(cm.Current, DataRowView)("SaleOrderDetailID"))
            ' The promotion discount is written into the discount box converted back to display
            ' currency and rounded to 2 places, matching how a typed discount is entered.
            If Not dOrigninalPrice = dPrice Then
                Dim iPromDisc As Integer
                Dim dPromDisc As Decimal
                iPromDisc = 0
                GetPromotionDiscount(dr(0)("ProductID"), dPrice, dPromDisc, iPromDisc)

                If iPromDisc > 0 Then
                    txtEditDiscount.Text = Math.Round(If(mbDisplayInFC, dPromDisc * mdExchangeRate, dPromDisc), 2, MidpointRounding.AwayFromZero)
                End If
            End If
            '------Update price for Voucher Rows-------
            If IsVoucherMeAllowed AndAlso tempProductTypeId = 20 Then
                ' Voucher item rows take dTempPrice, the entered price in base currency before any
                ' VAT split, not dPrice.
                If Not dtSaleOrderVoucherItem Is Nothing AndAlso dtSaleOrderVoucherItem.Rows.Count > 0 Then
                    Dim dr1() As DataRow
                    dr1 = dtSaleOrderVoucherItem.Select("SaleOrderDetailID=" & CType(cm.Current, DataRowView)("SaleOrderDetailID"))
                    For Each drSaleItem As DataRow In dr1
                        drSaleItem("SellingPrice") = dTempPrice
                    Next
                End If
                ' The voucher panel is rebound to the current line after its rows change.
                SetVoucherMePanelDataSource(CType(cm.Current, DataRowView)("SaleOrderDetailID"))


            End If
            '----------

            CalculateEditTotal()
            CalculateVATAmount()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub OnEditDiscountValidated()
        Dim dTempDiscount As Decimal
        Try
            ' A blank discount box is set to 0 so the conversion below always has a number to
            ' read.
            If txtEditDiscount.Text.Trim = "" Then txtEditDiscount.Text = 0
            If Not mbDisplayInFC Then
                dTempDiscount = txtEditDiscount.Text
            Else
                dTempDiscount = CDec(txtEditDiscount.Text) / mdExchangeRate
            End If
            ' Same VAT split as the price edit: a checked chkVat treats the entry as VAT-inclusive
            ' and only re-derives dDiscount when it differs from dDiscountWithVAT.
            If chkVat.Checked Then

                'Deduct the Price from Price With VAT to get Price without VAT
                If Not dDiscountWithVAT = dTempDiscount Then
                    dDiscount = Decimal.Round(FiguresWithoutVAT(dTempDiscount), 8)
                    dDiscountWithVAT = Decimal.Round(dTempDiscount, 8)
                End If
            Else
                dDiscount = Decimal.Round(dTempDiscount, 8)
                dDiscountWithVAT = Decimal.Round(FiguresWithVAT(dTempDiscount), 8)
            End If

            CalculateEditTotal()
            CalculateVATAmount()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Buttons are toggled and the cost panel reset before any early exit, so even with no line or
    ''' a displayed sale order the panel is cleared.
    ''' </summary>
    Private Sub InitializeAverageCost()
        If HasAverageCostEditRights() Then
            btnAllowEditAvgCost.Visible = False
            btnApplyAvgCost.Visible = True
        Else
            btnAllowEditAvgCost.Visible = True
            btnApplyAvgCost.Visible = False
        End If
        ResetAverageCost()
        Dim cm As CurrencyManager = CType(BindingContext(dvSOD), CurrencyManager)
        Dim iProductID, iSaleOrderDetailID As Integer
        Dim dAvgCost, dSalePrice, dTaxPercent, dAvgCostWithTax, dTotalAvgCost As Decimal
        Dim bIsConnectable As Boolean
        Dim dtAvgCost As New DataTable
        Try

            If mbDisplaySaleOrder Then
                Exit Sub
            Else
                If cm.Count = 0 Then
                    Exit Sub
                End If
                iSaleOrderDetailID = CType(cm.Current, DataRowView)("SaleOrderDetailID")
                iProductID = CType(cm.Current, DataRowView)("ProductID")
                bIsConnectable = CType(cm.Current, DataRowView)("bIsConnectable")
            End If


            ' When system setting 124 has the value 2, cost editing on the cost screen is turned
            ' off; nothing here turns it back on.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 124").Length > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 124")(0)("Value") = 2 Then
                bAllowEditCostAtCostScreen = False
            End If

            ' Connectable lines pass 0 and others -1 as the seventh argument; the tables, line,
            ' employee and retail channel passed are otherwise the same.
            If bIsConnectable Then
                InitializeAverageCostData(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, iProductID, iSaleOrderDetailID, 0, cSession.LogedInEmployeeID, mCommon.SaleOrderChannel.Retail)
            Else
                InitializeAverageCostData(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, iProductID, iSaleOrderDetailID, -1, cSession.LogedInEmployeeID, mCommon.SaleOrderChannel.Retail)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
