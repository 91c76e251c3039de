' Displays the line's price figures and writes edited cashback and cost values back into the
' form's in-memory deal tables. DisplayPriceFigures reads module-level decimals and picks
' VAT-inclusive or VAT-exclusive ones by the VAT checkbox. UpdateCashBack and UpdateCost each
' branch on their own checkbox. When it is checked, they first save a product-level record through
' oWS and then update rows matching miProductID across several tables. When it is unchecked, they
' touch only rows tied to miSaleOrderDetailID. Both return False and show a message box on any
' exception, so callers can tell success by the return value.
Option Compare Text

Imports System
Imports Salestar.Reports.rptSaleOrder
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.DataSet
Imports System.Data.SqlDataAdapter
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices.Marshal

Imports System.Drawing.Text
Imports System.Math
Imports Calritro.View

Partial Public Class frmB2BFinancialDetailEdit
    Inherits frmBase

    'Display Details
    Private Sub DisplayPriceFigures()

        Try

            ' The VAT checkbox decides which stored figures reach the price and discount boxes;
            ' the underlying decimals are not changed here.
            If chkVat.Checked = True Then

                ' Decimal.Round with no mode uses banker's rounding, so 2.345 shows as 2.34. The
                ' non-VAT branch rounds away from zero and would show 2.35.
                txtPrice.Text = Decimal.Round(dPriceWithVAT, 2)
                txtDiscount.Text = Decimal.Round(dDiscountWithVAT, 2)
                ' The cashback discount is rounded the same way in both branches and is read back
                ' from the control for the sum below.
                txtCashBackDiscount.Amount = Decimal.Round(dCashBackDescount, 2)
                If bAllowUtilizeKitFundFromSameSaleOrder Then
                    ' With kit funds allowed, the available amount adds both kit fund totals. For
                    ' example, 100 base + 20 cashback discount + 30 current + 10 previous gives
                    ' 160.
                    txtCashBackDiscountAvalicableAmount.Amount = (dCashBackDiscountAmount + txtCashBackDiscount.Amount + dCurrentDealKitFundAmount + dPreviousDealsKitFundAmount)
                Else
                    ' Without kit funds, the same example gives 100 + 20 = 120.
                    txtCashBackDiscountAvalicableAmount.Amount = (dCashBackDiscountAmount + txtCashBackDiscount.Amount)
                End If
            Else

                txtPrice.Text = Math.Round(dPrice, 2, MidpointRounding.AwayFromZero)
                txtDiscount.Text = Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero)
                txtCashBackDiscount.Amount = Decimal.Round(dCashBackDescount, 2)
                If bAllowUtilizeKitFundFromSameSaleOrder Then
                    txtCashBackDiscountAvalicableAmount.Amount = (dCashBackDiscountAmount + txtCashBackDiscount.Amount + dCurrentDealKitFundAmount + dPreviousDealsKitFundAmount)
                Else
                    txtCashBackDiscountAvalicableAmount.Amount = (dCashBackDiscountAmount + txtCashBackDiscount.Amount)
                End If
            End If

        Catch ex As Exception
            ' Any failure only shows a message box, so the fields may be left partly filled.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rate as a percentage of the price, with no rounding: 200 at rate 15 gives 30. If
    ''' an exception is caught, no Return runs, so the function yields 0.
    ''' </summary>
    Private Function CalculateTaxWithoutRounding(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal

        Try

            Return (dPrice * dRate / 100)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function

    ''' <summary>
    ''' Has the same body as CalculateTaxWithoutRounding and likewise applies no rounding; a caught
    ''' exception also yields 0.
    ''' </summary>
    Private Function CalculateTax(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal

        Try

            Return (dPrice * dRate / 100)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function




    ''' <summary>
    ''' Writes txtCashBack into the deal tables. When chkCashBack is checked, it also saves a new
    ''' product cashback record. Afterwards, it re-enables the owner's complete-order button if the
    ''' user has the right.
    ''' </summary>
    Private Function UpdateCashBack() As Boolean
        Try

            'Update cashback
            If chkCashBack.Checked Then
                ' Loads the product's existing cashback rows so that a new row can be appended
                ' with the table's schema.
                Dim dtsProductCashback As DataSet = oWS.ProductCashBackList(miProductID, cSession.DealerCode)
                Dim drProductCashBack As DataRow = dtsProductCashback.Tables(0).NewRow
                ' The row is added before its fields are set, so it stays in the Added state and
                ' GetChanges below will include it.
                dtsProductCashback.Tables(0).Rows.Add(drProductCashBack)
                drProductCashBack("ProductID") = miProductID
                drProductCashBack("CountryID") = cSession.LogedInCountryID
                drProductCashBack("PriceTypeID") = 1
                drProductCashBack("Price") = txtCashBack.Text
                drProductCashBack("EffectiveDate") = Date.Today
                drProductCashBack("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drProductCashBack("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' GetChanges sends only the newly added row, not the rows that were loaded.
                oWS.ProductCashBackSave(dtsProductCashback.GetChanges, cSession.DealerCode)

                'dealcompletion datatables
                Dim drDealCompetion As DataRow
                Dim drDealCompetions As DataRow()

                'Product datatables
                Dim drProduct As DataRow
                Dim drProducts As DataRow()

                'Connectioncoponent datatables
                Dim drConnectionComponent As DataRow()
                Dim drConnectionComponents As DataRow

                'ProductList datatables
                Dim drProductList As DataRow
                Dim drProductLists As DataRow()

                ' Matches every row for this product, not just the current line, so all lines with
                ' this product get the new cashback.
                drProducts = dtProduct.Select("ProductID=" & miProductID)
                Dim k As Integer
                For k = 0 To drProducts.Length - 1
                    drProduct = drProducts(k)
                    drProduct("CashBack") = txtCashBack.Text
                Next

                ' CurrentRows leaves out deleted component rows.
                drConnectionComponent = dtConnectionComponent.Select("ProductID= " & (miProductID), Nothing, DataViewRowState.CurrentRows)
                Dim l As Integer
                For l = 0 To drConnectionComponent.Length - 1
                    'Sub product datatable
                    drConnectionComponents = drConnectionComponent(l)
                    drConnectionComponents("CashBack") = txtCashBack.Text
                Next
                ' The product list table may be absent or empty, in which case it is skipped.
                If dtProductList IsNot Nothing AndAlso dtProductList.Rows.Count > 0 Then
                    drProductLists = dtProductList.Select("ProductID=" & miProductID, Nothing, DataViewRowState.CurrentRows)
                    Dim t As Integer
                    For t = 0 To drProductLists.Length - 1
                        'Deal Completion datatable
                        drProductList = drProductLists(t)
                        drProductList("CashBack") = txtCashBack.Text
                    Next
                End If
            Else
                ' Unchecked: nothing is saved to the service. Only rows of the current sale order
                ' detail change.
                Dim g As Integer
                Dim drConnectionComponent As DataRow
                Dim drConnectionComponents As DataRow()
                Dim drProductList As DataRow
                Dim drProductLists As DataRow()
                'First update the parent datatable
                'Parent Connection Components datatable
                drConnectionComponents = dtConnectionComponent.Select((" SaleOrderDetailID =" & miSaleOrderDetailID & " and MainConnectionID =" & miMainConnectionID & " and ConnectionDefinitionID =" & miConnectionDefinitionID), Nothing, DataViewRowState.CurrentRows)
                ' The connection components are narrowed by detail, main connection and connection
                ' definition IDs together.
                For g = 0 To drConnectionComponents.Length - 1
                    drConnectionComponent = drConnectionComponents(g)
                    drConnectionComponent("CashBack") = txtCashBack.Text
                Next

                If dtProductList IsNot Nothing AndAlso dtProductList.Rows.Count > 0 Then
                    ' Product list rows link to the line through DealItemID, which is compared
                    ' with the sale order detail ID.
                    drProductLists = dtProductList.Select("DealItemID=" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                    Dim h As Integer
                    For h = 0 To drProductLists.Length - 1
                        'Then update datatable in deal completion
                        drProductList = drProductLists(h)
                        drProductList("CashBack") = txtCashBack.Text
                    Next
                End If

            End If
            ' The button is enabled only when the owner is a sale form and the rights check
            ' passes; otherwise it is left as it was.
            If TypeOf (SalestarOwner) Is frmSaleBase AndAlso ValidateUserRights(1140) Then
                CType(SalestarOwner, frmSaleBase).btnCompleteOrder.Enabled = True
            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            ' False tells the caller the update failed; changes made before the exception stay in
            ' the tables.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes txtCost into the deal tables. When chkCost is checked, it also saves the product's
    ''' country average cost through oWS before updating all rows for the product.
    ''' </summary>
    Private Function UpdateCost() As Boolean
        Try


            If chkCost.Checked Then

                Dim dtsProductCost As DataSet
                ' Fetches any existing average-cost record for this product and the logged-in
                ' country.
                dtsProductCost = oWS.ProductCountryAverageCostList(miProductID, cSession.LogedInCountryID, cSession.DealerCode)
                Dim drProductCost As DataRow

                'Product datatables
                Dim drProduct As DataRow
                Dim drProducts As DataRow()

                'sub product datatables
                Dim drSubProductCost As DataRow()

                'Sale oreder detail datatable
                Dim drSaleOrderDetail As DataRow
                Dim drSaleOrderDetails As DataRow()

                'connection coponent datatables
                Dim drConnectionComponent As DataRow()

                'ProductList datatables
                Dim drProductList As DataRow
                Dim drProductLists As DataRow()


                'Deal completion details datatables
                Dim drDealCompletion As DataRow
                Dim drDealCompletions As DataRow()

                ' If no record exists, a new row is added and only then gets CreatedEmployeeID.
                ' Otherwise the first returned row is updated in place.
                If dtsProductCost.Tables(0).Rows.Count = 0 Then
                    drProductCost = dtsProductCost.Tables(0).NewRow
                    dtsProductCost.Tables(0).Rows.Add(drProductCost)
                    drProductCost("CreatedEmployeeID") = cSession.LogedInEmployeeID
                Else
                    drProductCost = dtsProductCost.Tables(0).Rows(0)
                End If

                drProductCost("ProductID") = miProductID
                drProductCost("CountryID") = cSession.LogedInCountryID
                drProductCost("AverageCost") = txtCost.Text
                drProductCost("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' GetChanges carries either the added row or the modified first row.
                oWS.ProductCountryAverageCostSave(dtsProductCost.GetChanges, cSession.DealerCode)

                'saleorderdetaiatable

                drSaleOrderDetails = dtSaleOrderDetail.Select("ProductID=" & miProductID, Nothing, DataViewRowState.CurrentRows)
                Dim j As Integer
                ' Every sale order detail row for this product gets the new cost, whatever line is
                ' being edited.
                For j = 0 To drSaleOrderDetails.Length - 1
                    drSaleOrderDetail = drSaleOrderDetails(j)
                    drSaleOrderDetail("CostPrice") = txtCost.Text
                Next

                drConnectionComponent = dtConnectionComponent.Select("ProductID= " & (miProductID), Nothing, DataViewRowState.CurrentRows)
                Dim k As Integer
                For k = 0 To drConnectionComponent.Length - 1
                    Dim drSubProduct As DataRow = drConnectionComponent(k)
                    ' Connection components keep cost in a column named Cost, while the other
                    ' tables use CostPrice.
                    drSubProduct("Cost") = txtCost.Text
                Next

                ' This Select has no row-state filter, unlike the others.
                drProducts = dtProduct.Select("ProductID=" & miProductID)
                Dim l As Integer
                For l = 0 To drProducts.Length - 1
                    drProduct = drProducts(l)
                    drProduct("CostPrice") = txtCost.Text
                Next

                If dtProductList IsNot Nothing AndAlso dtProductList.Rows.Count > 0 Then
                    drProductLists = dtProductList.Select("ProductID=" & miProductID, Nothing, DataViewRowState.CurrentRows)
                    Dim m As Integer
                    For m = 0 To drProductLists.Length - 1
                        'Deal Completion datatable
                        drProductList = drProductLists(m)
                        drProductList("CostPrice") = txtCost.Text
                    Next
                End If

            Else
                Dim drSaleOrderDetail As DataRow
                Dim drSaleOrderDetails As DataRow()
                Dim drConnectionComponent As DataRow
                Dim drConnectionComponents As DataRow()
                Dim drProductList As DataRow
                Dim drProductLists As DataRow()

                ' Unchecked: only the edited line's rows change, and nothing is sent to the
                ' service.
                drSaleOrderDetails = dtSaleOrderDetail.Select("SaleOrderDetailID=" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                Dim i As Integer
                For i = 0 To drSaleOrderDetails.Length - 1
                    drSaleOrderDetail = drSaleOrderDetails(i)
                    ' With UseDealerPriceasCost set, the value goes into DealerPrice and CostPrice
                    ' is left as it was. The checked branch ignores this flag and always writes
                    ' cost columns.
                    If cSession.UseDealerPriceasCost Then
                        drSaleOrderDetail("DealerPrice") = txtCost.Text
                    Else
                        drSaleOrderDetail("CostPrice") = txtCost.Text
                    End If

                Next

                drConnectionComponents = dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                Dim j As Integer
                For j = 0 To drConnectionComponents.Length - 1
                    drConnectionComponent = drConnectionComponents(j)
                    If cSession.UseDealerPriceasCost Then
                        ' The same flag picks DealerPrice or Cost on the component rows.
                        drConnectionComponent("DealerPrice") = txtCost.Text
                    Else
                        drConnectionComponent("Cost") = txtCost.Text
                    End If

                Next

                If dtProductList IsNot Nothing AndAlso dtProductList.Rows.Count > 0 Then
                    ' As in UpdateCashBack, product list rows are found by DealItemID.
                    drProductLists = dtProductList.Select("DealItemID=" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                    Dim m As Integer
                    For m = 0 To drProductLists.Length - 1
                        'Deal Completion datatable
                        drProductList = drProductLists(m)
                        If cSession.UseDealerPriceasCost Then
                            drProductList("DealerPrice") = txtCost.Text
                        Else
                            drProductList("CostPrice") = txtCost.Text
                        End If

                    Next
                End If
            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            ' Rows updated before the exception keep their new values even though False is
            ' returned.
            Return False
        End Try
    End Function


End Class
