' Recalculates the price, commission, cash back and cost of a sale's connection components, then
' refreshes the sale order detail lines already linked to them. ExchangePriceCommissionCashBack
' sorts each incoming product with GetProductType. It prices ordinary products one at a time, then
' prices the handset and tariff together: from the per-product lookup when only a tariff is
' present, or from a single web service row when both are. It reads and writes the form-level
' tables dtConnectionComponent, dtSaleOrderDetail and dtProduct, and reads iCustomerID and
' bMarkAsVatExempt, so these must be filled before it runs. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common.Common
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports Salestar.Reports
Imports Calritro.View.StaffCommission
Imports Calritro.View.Repair
Imports Salestar.Model
Imports BarTender


Partial Public Class frmRetailNew
    Inherits frmBase


    ''' <summary>
    ''' Each row of dt must carry ProductID, and tariff-type rows must also carry
    ''' CommissionProviderID. The handset and tariff IDs are only collected in the loop and acted on
    ''' after it, because their prices depend on each other.
    ''' </summary>
    Private Sub ExchangePriceCommissionCashBack(ByVal dt As DataTable)
        Try
            Dim HandsetTariffPriceCommissionCashBackDataRow As DataRow
            Dim fPrice As Decimal
            Dim fCommission As Decimal
            Dim fcashBack As Decimal
            Dim fCost As Decimal
            Dim iHandsetID As Integer
            Dim iTariffID As Integer
            Dim iCommissionProviderID As Integer
            ' If dt holds several handsets or several tariffs, the ID of the last one wins, since
            ' each match overwrites the same variable.
            For Each dr As DataRow In dt.Rows
                Dim TypeProduct As Integer = GetProductType(dr("ProductID"))
                'TypeProduct:: 1= Handset package ; 2=Tariff package; 3=Inexpedient typepackage
                Select Case TypeProduct
                    ' A handset is not priced on its own here. If no tariff is present, its
                    ' component rows are left unchanged.
                    Case 1
                        iHandsetID = dr("ProductID")
                    ' Types 2 and 3 are both treated as the tariff, and the provider ID read here
                    ' is passed to the combined handset-tariff lookup later.
                    Case 2, 3
                        iTariffID = dr("ProductID")
                        iCommissionProviderID = dr("CommissionProviderID")
                    Case Else
                        Dim _drconponent() As DataRow
                        ' Reached for every type other than 1, 2 or 3, including 0, which
                        ' GetProductType returns for an unknown product. The Added filter selects
                        ' only component rows created since the table last accepted changes, so
                        ' rows already committed keep their figures.
                        _drconponent = dtConnectionComponent.Select("ProductID=" & dr("ProductID"), Nothing, Data.DataViewRowState.Added)
                        For Each drconponent As DataRow In _drconponent
                            ' The four values left in fPrice, fCommission, fcashBack and fCost
                            ' after this call are copied onto the component row below.
                            GetProductPriceCommissionCashBack(dr("ProductID"), drconponent("CommissionProviderID"), fPrice, fCommission, fcashBack, fCost)
                            drconponent("Price") = fPrice
                            drconponent("Commission") = fCommission
                            drconponent("CashBack") = fcashBack
                            drconponent("Cost") = fCost
                            If Not IsDBNull(drconponent("SaleOrderDetailID")) Then ' Co thi da duoc insert vao database 
                                Dim iDrRows() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drconponent("SaleOrderDetailID"))
                                For Each datarow As DataRow In iDrRows
                                    datarow("SellingPrice") = fPrice
                                    ' VAT is charged unless a customer is set and the sale is
                                    ' marked VAT-exempt. For example, iCustomerID 0 is taxed even
                                    ' when bMarkAsVatExempt is True.
                                    If iCustomerID = 0 Or bMarkAsVatExempt = False Then
                                        datarow("TotalTax") = mCommon.GetUnitVAT(fPrice, datarow("TaxRate"), 0, 0)
                                    Else
                                        datarow("TotalTax") = 0
                                    End If
                                    ' Each part is rounded to 2 places half away from zero before
                                    ' multiplying. For example, price 10.005 becomes 10.01, less
                                    ' discount 1.00, plus tax 2.00, times quantity 2 gives 22.02.
                                    datarow("Total") = (Math.Round(datarow("SellingPrice"), 2, System.MidpointRounding.AwayFromZero) - Math.Round(datarow("DiscountAmount"), 2, System.MidpointRounding.AwayFromZero) + Math.Round(datarow("TotalTax"), 2, System.MidpointRounding.AwayFromZero)) * datarow("Quantity")
                                Next
                            End If
                        Next
                End Select
            Next
            ' With a tariff but no handset, the tariff is priced on its own through the same
            ' per-product lookup used above.
            If iHandsetID = 0 And iTariffID <> 0 Then
                Dim HandsetTariffPriceCommissionCashBack() As DataRow
                HandsetTariffPriceCommissionCashBack = dtConnectionComponent.Select("ProductID=" & iTariffID, Nothing, Data.DataViewRowState.Added)
                For Each drconponent As DataRow In HandsetTariffPriceCommissionCashBack
                    GetProductPriceCommissionCashBack(iTariffID, drconponent("CommissionProviderID"), fPrice, fCommission, fcashBack, fCost)
                    drconponent("Price") = fPrice
                    drconponent("Commission") = fCommission
                    drconponent("CashBack") = fcashBack
                    drconponent("Cost") = fCost
                    If Not IsDBNull(drconponent("SaleOrderDetailID")) Then ' Co thi da duoc insert vao database 
                        Dim iDrRows() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drconponent("SaleOrderDetailID"))
                        For Each datarow As DataRow In iDrRows
                            datarow("SellingPrice") = fPrice
                            If iCustomerID = 0 Or bMarkAsVatExempt = False Then
                                datarow("TotalTax") = mCommon.GetUnitVAT(fPrice, datarow("TaxRate"), 0, 0)
                            Else
                                datarow("TotalTax") = 0
                            End If
                            datarow("Total") = (Math.Round(datarow("SellingPrice"), 2, System.MidpointRounding.AwayFromZero) - Math.Round(datarow("DiscountAmount"), 2, System.MidpointRounding.AwayFromZero) + Math.Round(datarow("TotalTax"), 2, System.MidpointRounding.AwayFromZero)) * datarow("Quantity")
                        Next
                    End If
                Next
            End If

            ' With both a handset and a tariff, one combined lookup prices both. The tariff is
            ' then set to zero price, and the handset takes the bundled price.
            If iHandsetID <> 0 And iTariffID <> 0 Then
                Dim tblHandsetTariffPriceCommissionCashBack As DataTable
                tblHandsetTariffPriceCommissionCashBack = oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iHandsetID, iTariffID, iCommissionProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                ' Only the first returned row is used. An empty table raises an exception, which
                ' the Catch passes on to the caller.
                HandsetTariffPriceCommissionCashBackDataRow = tblHandsetTariffPriceCommissionCashBack.Rows(0)
                fPrice = 0
                ' Tariff commission falls back from HandsetTariffCommission to
                ' TariffCountryCommission to TariffCategoryCommission, and to 0 when all three are
                ' DBNull. Cash back falls back from HandsetTariffCashBack to TariffCashBack to 0.
                fCommission = IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("HandsetTariffCommission")), IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("TariffCountryCommission")), IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("TariffCategoryCommission")), 0, HandsetTariffPriceCommissionCashBackDataRow("TariffCategoryCommission")), HandsetTariffPriceCommissionCashBackDataRow("TariffCountryCommission")), HandsetTariffPriceCommissionCashBackDataRow("HandsetTariffCommission"))
                fcashBack = IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("HandsetTariffCashBack")), IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("TariffCashBack")), 0, HandsetTariffPriceCommissionCashBackDataRow("TariffCashBack")), HandsetTariffPriceCommissionCashBackDataRow("HandsetTariffCashBack"))
                fCost = IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("TariffCostPrice")), 0, HandsetTariffPriceCommissionCashBackDataRow("TariffCostPrice"))
                Dim HandsetTariffPriceCommissionCashBack() As DataRow
                HandsetTariffPriceCommissionCashBack = dtConnectionComponent.Select("ProductID=" & iTariffID, Nothing, Data.DataViewRowState.Added)
                For Each drconponent As DataRow In HandsetTariffPriceCommissionCashBack
                    ' fPrice is 0 here, so the tariff line's selling price, tax and total all
                    ' become zero.
                    drconponent("Price") = fPrice
                    drconponent("Commission") = fCommission
                    drconponent("CashBack") = fcashBack
                    drconponent("Cost") = fCost
                    If Not IsDBNull(drconponent("SaleOrderDetailID")) Then ' Co thi da duoc insert vao database 
                        Dim iDrRows() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drconponent("SaleOrderDetailID"))
                        For Each datarow As DataRow In iDrRows
                            datarow("SellingPrice") = fPrice
                            If iCustomerID = 0 Or bMarkAsVatExempt = False Then
                                datarow("TotalTax") = mCommon.GetUnitVAT(fPrice, datarow("TaxRate"), 0, 0)
                            Else
                                datarow("TotalTax") = 0
                            End If
                            datarow("Total") = (Math.Round(datarow("SellingPrice"), 2, System.MidpointRounding.AwayFromZero) - Math.Round(datarow("DiscountAmount"), 2, System.MidpointRounding.AwayFromZero) + Math.Round(datarow("TotalTax"), 2, System.MidpointRounding.AwayFromZero)) * datarow("Quantity")
                        Next
                    End If
                Next
                ' The handset figures now replace the tariff figures in the same variables, so the
                ' tariff rows must be written before this point. Commission falls back from
                ' HandsetCountryCommission to HandsetCategoryCommission to 0.
                fPrice = IIf(IsDBNull(tblHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")), 0, tblHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice"))
                fCommission = IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("HandsetCountryCommission")), IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("HandsetCategoryCommission")), 0, HandsetTariffPriceCommissionCashBackDataRow("HandsetCategoryCommission")), HandsetTariffPriceCommissionCashBackDataRow("HandsetCountryCommission"))
                fcashBack = IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("HandsetCashBack")), 0, HandsetTariffPriceCommissionCashBackDataRow("HandsetCashBack"))
                fCost = IIf(IsDBNull(HandsetTariffPriceCommissionCashBackDataRow("HandsetCostPrice")), 0, HandsetTariffPriceCommissionCashBackDataRow("HandsetCostPrice"))
                Dim HandsetTariffPriceCommissionCashBackHandsetRow() As DataRow
                HandsetTariffPriceCommissionCashBackHandsetRow = dtConnectionComponent.Select("ProductID=" & iHandsetID, Nothing, Data.DataViewRowState.Added)
                For Each drconponent As DataRow In HandsetTariffPriceCommissionCashBackHandsetRow
                    ' A non-zero price already on the handset component is kept, and only a zero
                    ' price is replaced with the bundled price. Commission, cash back and cost are
                    ' always overwritten.
                    If CDec(drconponent("Price")) = 0 Then
                        drconponent("Price") = fPrice
                    End If

                    drconponent("Commission") = fCommission
                    drconponent("CashBack") = fcashBack
                    drconponent("Cost") = fCost
                    If Not IsDBNull(drconponent("SaleOrderDetailID")) Then ' Co thi da duoc insert vao database 
                        Dim iDrRows() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drconponent("SaleOrderDetailID"))
                        For Each datarow As DataRow In iDrRows
                            ' This follows the same rule on the detail line, so a selling price
                            ' that was already set survives the repricing.
                            If CDec(datarow("SellingPrice")) = 0 Then
                                datarow("SellingPrice") = fPrice
                            End If
                            If iCustomerID = 0 Or bMarkAsVatExempt = False Then
                                ' Tax is based on the row's current selling price rather than
                                ' fPrice, so a kept non-zero price is taxed at its own value.
                                datarow("TotalTax") = mCommon.GetUnitVAT(datarow("SellingPrice"), datarow("TaxRate"), 0, 0)
                            Else
                                datarow("TotalTax") = 0
                            End If
                            datarow("Total") = (Math.Round(datarow("SellingPrice"), 2, System.MidpointRounding.AwayFromZero) - Math.Round(datarow("DiscountAmount"), 2, System.MidpointRounding.AwayFromZero) + Math.Round(datarow("TotalTax"), 2, System.MidpointRounding.AwayFromZero)) * datarow("Quantity")
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure, including a missing column or a failed lookup, is passed back to the
            ' caller.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ProductTypeID of the first dtProduct row matching ProductID. If no row matches,
    ''' the function ends without a Return and yields the Integer default 0, which
    ''' ExchangePriceCommissionCashBack handles through its Case Else branch.
    ''' </summary>
    Private Function GetProductType(ByVal ProductID As Integer) As Integer
        Try
            Dim drtype As DataRow()
            drtype = dtProduct.Select("ProductID=" & ProductID)
            ' With duplicate ProductID rows, only the first match is used.
            If drtype.Length > 0 Then
                Return drtype(0)("ProductTypeID")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
