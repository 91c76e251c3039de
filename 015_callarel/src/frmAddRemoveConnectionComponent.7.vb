' Reprices the connection components newly added to an existing order and carries the new figures
' into the sale order detail lines they point to. ExchangePriceCommissionCashBack sorts the given
' rows by product type. It prices accessories and connection charges one by one through
' GetProductPriceCommissionCashBack, then prices the tariff either alone or together with a
' handset from a combined handset-tariff lookup. Each component row's SaleOrderDetailID links it
' to the detail rows whose SellingPrice, TotalTax and Total are rewritten, using CalculateTax or
' mCommon.GetUnitVAT according to TaxRuleID. Both lookups go through oWS with values taken from
' cSession.
Imports System.Data
Imports System.Windows.Forms.Control
Imports callarel.mCommon
Imports System.Math
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

    ''' <summary>
    ''' dt only tells which products take part; the rows actually repriced are the Added rows of
    ''' dtConnectionComponent with the same ProductID. If dt holds several handset or tariff rows,
    ''' the last one of each kind wins.
    ''' </summary>
    Private Sub ExchangePriceCommissionCashBack(ByVal dt As DataTable)
        ' These four are shared out-values reused by every lookup; each branch sets or zeroes all
        ' four before writing them, so no figure leaks from one product to the next.
        Dim dPrice As Decimal
        Dim dCommission As Decimal
        Dim dCashBack As Decimal
        Dim dCost As Decimal

        ' Any exception ends the repricing and is passed to the caller, and rows already changed
        ' keep their new values.
        Try
            'exchange handset price,tariff price,commission first
            Dim ProductID As Integer
            ' A value of 0 means dt had no tariff (or no handset, for ProductID), and the tests
            ' after the loop rely on that. CommissionProviderID from dt is used only for the
            ' combined handset-tariff lookup.
            Dim TariffProductID As Integer
            Dim CommissionProviderID As Integer

            Dim drPCC As DataRow

            Dim nTotal As Decimal
            Dim nTax As Decimal

            For Each dr As DataRow In dt.Rows
                Select Case GetProductType(CInt(dr("ProductID")))
                    Case 1 'if handset product
                        ProductID = CInt(dr("ProductID"))
                    Case 2, 3 'if tariff product
                        TariffProductID = CInt(dr("ProductID"))
                        CommissionProviderID = CInt(dr("CommissionProviderID"))
                    Case Else
                        Dim drs() As DataRow
                        'product is accessory or connection charge
                        drs = Me.dtConnectionComponent.Select("ProductID=" & dr("ProductID"), Nothing, DataViewRowState.Added)

                        For Each dr1 As DataRow In drs
                            If Not GetProductPriceCommissionCashBack(CInt(dr("ProductID")), CInt(dr1("CommissionProviderID")), dPrice, dCommission, dCashBack, dCost) Then
                                ' With no price row the product is priced at zero, not at the figures of the
                                ' product priced before it.
                                dPrice = 0
                                dCommission = 0
                                dCashBack = 0
                                dCost = 0
                            End If
                            dr1("Price") = dPrice
                            dr1("Commission") = dCommission
                            dr1("CashBack") = dCashBack
                            dr1("Cost") = dCost

                            ' for saleorderdetail table
                            Dim drs1() As DataRow
                            drs1 = Me.dtSaleOrderDetail.Select("SaleOrderDetailID=" & dr1("SaleOrderDetailID"))
                            For Each dr2 As DataRow In drs1
                                dr2("SellingPrice") = dPrice
                                ' Example for rule 1: price 50, rate 20, discount 5, quantity 2
                                ' gives TotalTax 10 and Total (50 - 5 + 10) * 2 = 110. Tax is
                                ' taken on the full price, not the discounted one. Any other
                                ' TaxRuleID changes SellingPrice but leaves TotalTax and Total as
                                ' they were.
                                If Me.TaxRuleID = 1 Then
                                    dr2("TotalTax") = CalculateTax(dPrice, CDec(dr2("TaxRate")))
                                    dr2("Total") = (dr2("SellingPrice") - dr2("DiscountAmount") + dr2("TotalTax")) * dr2("Quantity")
                                ElseIf Me.TaxRuleID = 2 Then
                                    dr2("TotalTax") = mCommon.GetUnitVAT(dPrice, CDec(dr2("TaxRate")), 0, 0)
                                    ' Rule 2 rounds selling price and discount to two places away
                                    ' from zero (10.125 becomes 10.13), but adds TotalTax
                                    ' unrounded.
                                    dr2("Total") = (Math.Round(dr2("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr2("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + dr2("TotalTax")) * dr2("Quantity")
                                End If
                            Next
                        Next
                End Select

            Next

            ' A tariff sold without a handset is priced like an accessory, using each component
            ' row's own CommissionProviderID. A handset without a tariff gets no repricing here at
            ' all.
            If ProductID = 0 And TariffProductID <> 0 Then
                Dim drs() As DataRow
                drs = Me.dtConnectionComponent.Select("ProductID=" & TariffProductID, Nothing, DataViewRowState.Added)

                For Each dr1 As DataRow In drs
                    If Not GetProductPriceCommissionCashBack(TariffProductID, CInt(dr1("CommissionProviderID")), dPrice, dCommission, dCashBack, dCost) Then
                        dPrice = 0
                        dCommission = 0
                        dCashBack = 0
                        dCost = 0
                    End If
                    dr1("Price") = dPrice
                    dr1("Commission") = dCommission
                    dr1("CashBack") = dCashBack
                    dr1("Cost") = dCost

                    ' for saleorderdetail table
                    Dim drs1() As DataRow
                    drs1 = Me.dtSaleOrderDetail.Select("SaleOrderDetailID=" & dr1("SaleOrderDetailID"))
                    For Each dr2 As DataRow In drs1
                        dr2("SellingPrice") = dPrice
                        If Me.TaxRuleID = 1 Then
                            dr2("TotalTax") = CalculateTax(dPrice, CDec(dr2("TaxRate")))
                            dr2("Total") = (dr2("SellingPrice") - dr2("DiscountAmount") + dr2("TotalTax")) * dr2("Quantity")
                        ElseIf Me.TaxRuleID = 2 Then
                            dr2("TotalTax") = mCommon.GetUnitVAT(dPrice, CDec(dr2("TaxRate")), 0, 0)
                            dr2("Total") = (Math.Round(dr2("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr2("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + dr2("TotalTax")) * dr2("Quantity")
                        End If
                    Next
                Next

            End If

            If ProductID <> 0 And TariffProductID <> 0 Then

                'get price and commissions applied to customers and tariffs first.
                Dim dtPriceCommissionCashBack As DataTable
                ' Rows(0) throws if the lookup returns no row; that exception reaches the caller
                ' through the Catch below, after the accessory rows were already changed.
                dtPriceCommissionCashBack = oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, ProductID, TariffProductID, CommissionProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                drPCC = dtPriceCommissionCashBack.Rows(0)

                ' With a handset present the tariff carries no price of its own. Its commission
                ' falls back from HandsetTariffCommission to TariffCountryCommission to
                ' TariffCategoryCommission, then 0. Its cash back falls back from
                ' HandsetTariffCashBack to TariffCashBack, then 0.
                dPrice = 0

                dCommission = IIf(IsDBNull(drPCC("HandsetTariffCommission")), IIf(IsDBNull(drPCC("TariffCountryCommission")), IIf(IsDBNull(drPCC("TariffCategoryCommission")), 0, drPCC("TariffCategoryCommission")), drPCC("TariffCountryCommission")), drPCC("HandsetTariffCommission"))
                dCashBack = IIf(IsDBNull(drPCC("HandsetTariffCashBack")), IIf(IsDBNull(drPCC("TariffCashBack")), 0, drPCC("TariffCashBack")), drPCC("HandsetTariffCashBack"))
                dCost = IIf(IsDBNull(drPCC("TariffCostPrice")), 0, drPCC("TariffCostPrice"))

                ' for saleorderdetail table
                Dim drs() As DataRow
                drs = Me.dtConnectionComponent.Select("ProductID=" & TariffProductID, Nothing, DataViewRowState.Added)

                For Each dr1 As DataRow In drs
                    dr1("Price") = dPrice
                    dr1("Commission") = dCommission
                    ' When the box is ticked only the tariff component keeps its existing
                    ' CashBack; the handset component below is always overwritten.
                    If Not chkRemainExistingCashback.Checked Then
                        dr1("CashBack") = dCashBack
                    End If
                    dr1("Cost") = dCost

                    Dim drs1() As DataRow
                    drs1 = Me.dtSaleOrderDetail.Select("SaleOrderDetailID=" & dr1("SaleOrderDetailID"))
                    For Each dr2 As DataRow In drs1
                        ' With a zero price under rule 1 the tax is 0 and Total becomes
                        ' -DiscountAmount * Quantity, for example discount 5 and quantity 1 give
                        ' -5.
                        dr2("SellingPrice") = dPrice
                        If Me.TaxRuleID = 1 Then
                            dr2("TotalTax") = CalculateTax(dPrice, CDec(dr2("TaxRate")))
                            dr2("Total") = (dr2("SellingPrice") - dr2("DiscountAmount") + dr2("TotalTax")) * dr2("Quantity")
                        ElseIf Me.TaxRuleID = 2 Then
                            dr2("TotalTax") = mCommon.GetUnitVAT(dPrice, CDec(dr2("TaxRate")), 0, 0)
                            dr2("Total") = (Math.Round(dr2("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr2("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + dr2("TotalTax")) * dr2("Quantity")
                        End If
                    Next
                Next

                ' The handset takes the combined HandsetTariffPrice, or 0 if it is null. Its
                ' commission falls back from HandsetCountryCommission to
                ' HandsetCategoryCommission, then 0.
                dPrice = IIf(IsDBNull(dtPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")), 0, dtPriceCommissionCashBack.Rows(0)("HandsetTariffPrice"))
                'just use handset price
                dCommission = IIf(IsDBNull(drPCC("HandsetCountryCommission")), IIf(IsDBNull(drPCC("HandsetCategoryCommission")), 0, drPCC("HandsetCategoryCommission")), drPCC("HandsetCountryCommission"))
                dCashBack = IIf(IsDBNull(drPCC("HandsetCashBack")), 0, drPCC("HandsetCashBack"))
                dCost = IIf(IsDBNull(drPCC("HandsetCostPrice")), 0, drPCC("HandsetCostPrice"))

                Dim drs2() As DataRow
                ' Only Added handset rows matching ProductID are updated, each with the same
                ' figures from the single combined lookup row.
                drs2 = Me.dtConnectionComponent.Select("ProductID=" & ProductID, Nothing, DataViewRowState.Added)

                For Each dr1 As DataRow In drs2
                    dr1("Price") = dPrice
                    dr1("Commission") = dCommission
                    dr1("CashBack") = dCashBack
                    dr1("Cost") = dCost

                    ' The order detail keeps the handset's previous selling price, tax and total
                    ' from the most recent existing handset line (highest SaleOrderDetailID). This
                    ' throws if the existing order has no line for this handset. The component's
                    ' price stays the handset-tariff list price.
                    Dim dSellingPrice As Decimal = Me.mdsExistingSaleOder.Tables("tblSaleorderdetail").Select("ProductID=" & ProductID, "SaleOrderDetailID Desc")(0)("SellingPrice")
                    nTax = Me.mdsExistingSaleOder.Tables("tblSaleorderdetail").Select("ProductID=" & ProductID, "SaleOrderDetailID Desc")(0)("TotalTax")
                    nTotal = Me.mdsExistingSaleOder.Tables("tblSaleorderdetail").Select("ProductID=" & ProductID, "SaleOrderDetailID Desc")(0)("Total")

                    ' for saleorderdetail table
                    Dim drs3() As DataRow
                    drs3 = Me.dtSaleOrderDetail.Select("SaleOrderDetailID=" & dr1("SaleOrderDetailID"))

                    For Each dr2 As DataRow In drs3
                        dr2("SellingPrice") = dSellingPrice
                        dr2("TotalTax") = nTax
                        dr2("Total") = nTotal
                    Next
                Next
            End If

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the lookup yields a row and every field converts. An empty table
    ''' falls off the end and returns the default False, leaving the out-values untouched. Any
    ''' exception, including a null RetailPrice or CostPrice failing CDec, also returns False,
    ''' possibly after some out-values were already set; that is why callers zero all four on False.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dCost As Decimal = 0) As Boolean
        Try
            Dim ds As DataSet
            ' The 0 passed between the site ID and the dealer code is sent to the service as it
            ' stands.
            ds = oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, 0, cSession.DealerCode)
            Dim dtPriceCommissionCashBack As DataTable
            dtPriceCommissionCashBack = ds.Tables("tblProductPriceCommissionCashBack")

            If dtPriceCommissionCashBack.Rows.Count > 0 Then
                Dim dr As DataRow
                dr = dtPriceCommissionCashBack.Rows(0)

                dPrice = CDec(dr("RetailPrice"))
                ' Commission falls back from CountryCommission to CategoryCommission, then 0; a
                ' null CashBack becomes 0.
                dCommission = IIf(IsDBNull(dr("CountryCommission")), IIf(IsDBNull(dr("CategoryCommission")), 0, dr("CategoryCommission")), dr("CountryCommission"))
                dCashBack = IIf(IsDBNull(dr("CashBack")), 0, dr("CashBack"))
                dCost = CDec(dr("CostPrice"))
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' dRate is a percentage: price 50 at rate 20 gives 10. If the multiplication overflows
    ''' Decimal, the message is shown and the function returns its default of 0.
    ''' </summary>
    Private Function CalculateTax(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal
        Try
            CalculateTax = (dPrice * dRate) / 100
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function


End Class
