' Applies an edited unit price, discount and cash-back share to one line of a B2B sale order held
' in the form's in-memory DataTables, and can first save the price as the country price through
' the web service. Connectable lines are shared by connection components, so when the line also
' serves other connections, the edited units are split off into an existing matching line or a new
' one. The components and any deal item pointing at the old line are then repointed to that line.
' Totals and tax follow the current TaxRuleID (UK or Melbourne). Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Presenter.Sale
Imports Calritro.View.Common
Imports calritrowebservice
Imports System.Math
Imports System.Drawing.Printing
Imports Calritro.View.UserControls

Partial Public Class frmB2BFinancialDetailEdit
	Inherits frmBase

    ''' <summary>
    ''' Reads form state (miProductID, dPrice, dDiscount, dCashBackDescount, the connection IDs) and
    ''' may change miSaleOrderDetailID to the line the edited units end up on. Returns False if the
    ''' price table is missing or any step throws. The country price is saved before any local row
    ''' is touched, so a later failure leaves that save in place.
    ''' </summary>
    Private Function UpdatePrice() As Boolean
        Try
            ' Indexing (0) throws when the product is not in dtProduct; the Catch below turns that
            ' into a message and False.
            Dim drProduct As DataRow = dtProduct.Select("ProductID =" & miProductID)(0)

            If chkPrice.Checked Then
                Dim dsProductPriceCountry As DataSet = Common.oWS.ProductPriceCountryList(miProductID, miPriceTypeID, cSession.DealerCode)
                ' Returning here happens before any local sale order row is changed.
                If dsProductPriceCountry.Tables("tblProductPriceCountry") Is Nothing Then
                    Return False
                End If

                Dim drProductPriceCountry = dsProductPriceCountry.Tables("tblProductPriceCountry").NewRow

                ' The row is added first and filled afterwards, so GetChanges below picks it up as
                ' an added row.
                dsProductPriceCountry.Tables("tblProductPriceCountry").Rows.Add(drProductPriceCountry)
                drProductPriceCountry("ProductID") = miProductID
                drProductPriceCountry("CountryID") = cSession.LogedInCountryID
                drProductPriceCountry("PriceTypeID") = miPriceTypeID
                drProductPriceCountry("SellingPrice") = dPrice
                drProductPriceCountry("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drProductPriceCountry("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ' GetChanges sends only rows with pending changes, which includes the row added
                ' above.
                Common.oWS.ProductPriceCountrySaveEffectiveFromNow(dsProductPriceCountry.GetChanges, cSession.DealerCode)

                ' Keeps the locally cached product price in step with the value just saved.
                UpdateLocalProductPrice(miProductID, dPrice)
            End If

            'an item can be able to select in diffrnt kit or deal sometimes. if item is deferent conncectable condition will change accordinglly.
            If mbIsConnectable Then
                ' Stays Nothing when dtProductList is empty; every later use checks for Nothing
                ' and zero length.
                Dim drDealItem() As DataRow = Nothing
                If Not dtProductList Is Nothing AndAlso dtProductList.Rows.Count > 0 Then
                    ' A deal item refers to its sale order line through DealItemID; CurrentRows
                    ' leaves deleted rows out.
                    drDealItem = dtProductList.Select("DealItemID=" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                End If

                Dim drEditedConnectionCom() As DataRow = dtConnectionComponent.Select(" SaleOrderDetailID =" & miSaleOrderDetailID & " and mainConnectionID =" & miMainConnectionID & " and ConnectionDefinitionID =" & miConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows) 'edit one product in one connection with one time
                ' Components on the same line that belong to a different main connection or
                ' definition; if any exist, the line is shared and must be split.
                Dim drEditedOtherConnection() As DataRow = dtConnectionComponent.Select(" SaleOrderDetailID =" & miSaleOrderDetailID & " and ( mainConnectionID <>" & miMainConnectionID & " or ConnectionDefinitionID <>" & miConnectionDefinitionID & ")", Nothing, DataViewRowState.CurrentRows)

                If Not drEditedOtherConnection Is Nothing AndAlso drEditedOtherConnection.Length > 0 Then
                    ' Each matching component row counts as one unit, so this count is the
                    ' quantity moved off the shared line.
                    Dim iOldQty As Integer = drEditedConnectionCom.Length

                    ' The line being split; its cost, tax rate, restocking fee and available
                    ' quantity are copied to a new line if one is created.
                    Dim drHalfSOD As DataRow = dtSaleOrderDetail.Select(" SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)(0)
                    Dim iSaleOrderID As Integer = drHalfSOD("SaleOrderID")
                    Dim dCostPrice As Decimal
                    If cSession.UseDealerPriceasCost Then
                        dCostPrice = drHalfSOD("DealerPrice")
                    Else
                        dCostPrice = drHalfSOD("CostPrice")
                    End If

                    Dim dTaxRate As Decimal = drHalfSOD("TaxRate")
                    Dim dRestockingFee As Decimal = drHalfSOD("RestockingFee")
                    Dim iAvailableQty As Integer = IIf(IsDBNull(drHalfSOD("AvailableQty")) = True, 0, drHalfSOD("AvailableQty"))

                    ' Only Quantity shrinks; TotalTax and DiscountAmount are per-unit values, so
                    ' Total is recomputed from them times the new quantity.
                    drHalfSOD("Quantity") = drHalfSOD("Quantity") - iOldQty
                    If TaxRuleID = TaxRuleType.UK Then
                        drHalfSOD("Total") = Decimal.Round(((drHalfSOD("SellingPrice") - drHalfSOD("DiscountAmount") + drHalfSOD("TotalTax")) * drHalfSOD("Quantity")), 8)

                    ElseIf TaxRuleID = TaxRuleType.Melbourne Then

                        ' Price and discount are rounded to 2 places away from zero, tax is not;
                        ' e.g. price 10.005, discount 0.004, tax 2, quantity 2 gives (10.01 - 0.00
                        ' + 2) * 2 = 24.02. Any other TaxRuleID leaves Total unchanged.
                        drHalfSOD("Total") = (Math.Round(drHalfSOD("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drHalfSOD("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + drHalfSOD("TotalTax")) * drHalfSOD("Quantity")


                    End If

                    ' Looks for a connectable line of the same product already at the new price
                    ' that is not part of a deal, so the moved units merge into it.
                    Dim drNewSOD() As DataRow = dtSaleOrderDetail.Select("ProductID=" & miProductID & " and bIsConnectable=" & True & " and SellingPrice=" & dPrice & " and isNull(DealItemID,0)=0", Nothing, DataViewRowState.CurrentRows)
                    If Not drNewSOD Is Nothing AndAlso drNewSOD.Length > 0 Then
                        ' The merged line becomes the target, so the components and deal item
                        ' below are repointed to it.
                        miSaleOrderDetailID = drNewSOD(0)("SaleOrderDetailID")

                        ' Quantity is raised before the cash-back share is divided by it, so the
                        ' share is spread over the merged quantity.
                        drNewSOD(0)("Quantity") += iOldQty
                        If bAllowCashBackDiscount Then
                            ' The old per-unit cash-back is removed before the new one is added;
                            ' e.g. discount 5 with unit cash-back 2, quantity now 3 and
                            ' dCashBackDescount 6 gives 5 - 2 + 2 = 5.
                            drNewSOD(0)("DiscountAmount") = Val(drNewSOD(0)("DiscountAmount") & "") - Val(drNewSOD(0)("UnitCashBackRedemptionDiscount") & "") + Round(dCashBackDescount / drNewSOD(0)("Quantity"), 2)

                            drNewSOD(0)("UnitCashBackRedemptionDiscount") = dCashBackDescount / drNewSOD(0)("Quantity")
                            drNewSOD(0)("TotalCashBackRedemptionDiscount") = dCashBackDescount


                        End If

                        If TaxRuleID = TaxRuleType.UK Then
                            drNewSOD(0)("Total") = Decimal.Round(((drNewSOD(0)("SellingPrice") - drNewSOD(0)("DiscountAmount") + drNewSOD(0)("TotalTax")) * drNewSOD(0)("Quantity")), 8)
                        ElseIf TaxRuleID = TaxRuleType.Melbourne Then

                            drNewSOD(0)("Total") = (Math.Round(drNewSOD(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drNewSOD(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + drNewSOD(0)("TotalTax")) * drNewSOD(0)("Quantity")

                        End If
                    Else   'new

                        ' Added before its fields are set; its SaleOrderDetailID is read straight
                        ' after the add and becomes the target ID.
                        Dim drSOD As DataRow = dtSaleOrderDetail.NewRow
                        dtSaleOrderDetail.Rows.Add(drSOD)
                        miSaleOrderDetailID = drSOD("SaleOrderDetailID")

                        With drSOD
                            .Item("SaleOrderID") = iSaleOrderID
                            .Item("ProductID") = miProductID
                            .Item("ProductCode") = drProduct("ProductCode")
                            .Item("ProductName") = drProduct("Name")
                            .Item("bIsReturn") = 0
                            Dim dDBSellingPrice As Decimal = Decimal.Round(dPrice, 8)
                            ' The new line carries exactly the units moved off the shared line.
                            .Item("Quantity") = iOldQty
                            .Item("SellingPrice") = dDBSellingPrice
                            .Item("CostPrice") = dCostPrice
                            .Item("DiscountAmount") = dDiscount

                            If bAllowCashBackDiscount Then
                                ' Discount becomes dDiscount plus the cash-back per unit rounded
                                ' to 2 places; e.g. cash-back 10 over 3 units adds 3.33, while the
                                ' unit column keeps the unrounded 3.3333.
                                .Item("DiscountAmount") = Val(.Item("DiscountAmount") & "") + Math.Round((dCashBackDescount / iOldQty), 2)

                                .Item("UnitCashBackRedemptionDiscount") = dCashBackDescount / iOldQty
                                .Item("TotalCashBackRedemptionDiscount") = dCashBackDescount

                            End If

                            If mbExcludeVat Then
                                .Item("TotalTax") = 0
                            Else
                                If TaxRuleID = TaxRuleType.UK Then
                                    ' UK tax is the tax on the price minus the tax on the
                                    ' discount; Melbourne passes both to GetUnitVAT.
                                    .Item("TotalTax") = CalculateTax(dDBSellingPrice, dTaxRate) - CalculateTax(.Item("DiscountAmount"), dTaxRate)
                                ElseIf TaxRuleID = TaxRuleType.Melbourne Then

                                    .Item("TotalTax") = mCommon.GetUnitVAT(dDBSellingPrice, dTaxRate, .Item("DiscountAmount"), 0D)

                                End If
                            End If
                            .Item("TaxRate") = dTaxRate
                            .Item("RestockingFee") = dRestockingFee
                            If TaxRuleID = TaxRuleType.UK Then
                                ' Unlike the merged and in-place paths, this Total also deducts
                                ' the RestockingFee copied from the original line.
                                .Item("Total") = Decimal.Round(((.Item("SellingPrice") - .Item("RestockingFee") - .Item("DiscountAmount") + .Item("TotalTax")) * .Item("Quantity")), 8)

                            ElseIf TaxRuleID = TaxRuleType.Melbourne Then

                                .Item("Total") = (Math.Round(.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(.Item("RestockingFee"), 2, MidpointRounding.AwayFromZero) - Math.Round(.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + .Item("TotalTax")) * .Item("Quantity")

                            End If

                            ' bIntangible from the product is written to both bIsIntangible and
                            ' bIntangible.
                            .Item("IsTrackable") = drProduct("bTrackable")
                            .Item("bIsIntangible") = drProduct("bIntangible")
                            .Item("bIntangible") = drProduct("bIntangible")

                            .Item("bIsConnectable") = True
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            ' The new line starts with no back-order, allocation, pick-list or
                            ' dispatch quantity and is not linked to a deal.
                            .Item("BackOrderQty") = 0
                            .Item("AllocatedQty") = 0
                            .Item("PickListQty") = 0
                            .Item("DispatchedQty") = 0
                            .Item("AvailableQty") = iAvailableQty
                            .Item("DealID") = DBNull.Value
                            .Item("DealItemID") = DBNull.Value
                        End With

                    End If


                    ' Moves only the edited components to the target line and reprices them;
                    ' components of other connections stay on the reduced line.
                    For Each drEditedConnection As DataRow In drEditedConnectionCom
                        drEditedConnection("SaleOrderDetailID") = miSaleOrderDetailID
                        drEditedConnection("Price") = dPrice
                    Next
                    ' The deal item is repointed to the target line and repriced with the same
                    ' discount, cash-back and tax rules, using its own Quantity.
                    If Not drDealItem Is Nothing AndAlso drDealItem.Length > 0 Then
                        drDealItem(0)("DealItemID") = miSaleOrderDetailID

                        drDealItem(0)("SellingPrice") = dPrice
                        drDealItem(0)("DiscountAmount") = dDiscount
                        If bAllowCashBackDiscount Then
                            drDealItem(0)("DiscountAmount") = Val(drDealItem(0)("DiscountAmount") & "") + Math.Round((dCashBackDescount / drDealItem(0)("Quantity")), 2)

                            drDealItem(0)("UnitCashBackRedemptionDiscount") = dCashBackDescount / drDealItem(0)("Quantity")
                            drDealItem(0)("TotalCashBackRedemptionDiscount") = dCashBackDescount


                        End If

                        If mbExcludeVat Then
                            drDealItem(0)("TotalTax") = 0
                        Else
                            If TaxRuleID = TaxRuleType.UK Then
                                ' dTaxRate here is the rate read from the split line.
                                drDealItem(0)("TotalTax") = CalculateTax(drDealItem(0)("SellingPrice"), dTaxRate) - CalculateTax(drDealItem(0)("DiscountAmount"), dTaxRate)
                            ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                                drDealItem(0)("TotalTax") = mCommon.GetUnitVAT(drDealItem(0)("SellingPrice"), dTaxRate, drDealItem(0)("DiscountAmount"), 0D)
                            End If
                        End If
                        If TaxRuleID = TaxRuleType.UK Then
                            drDealItem(0)("Total") = Decimal.Round(((drDealItem(0)("SellingPrice") - drDealItem(0)("DiscountAmount") + drDealItem(0)("TotalTax")) * drDealItem(0)("Quantity")), 8)
                        ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                            drDealItem(0)("Total") = (Math.Round(drDealItem(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drDealItem(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + drDealItem(0)("TotalTax")) * drDealItem(0)("Quantity")
                        End If
                    End If

                Else
                    'For Connectable deal

                    'Update SOD selling price
                    Dim drSaleOrderDetail = dtSaleOrderDetail.Select(" SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)(0)
                    ' Here no other connection uses the line, so it is repriced in place and
                    ' miSaleOrderDetailID stays the same.
                    drSaleOrderDetail("SellingPrice") = dPrice
                    drSaleOrderDetail("DiscountAmount") = dDiscount
                    If bAllowCashBackDiscount Then
                        drSaleOrderDetail("DiscountAmount") = Val(drSaleOrderDetail("DiscountAmount") & "") + Math.Round((dCashBackDescount / drSaleOrderDetail("Quantity")), 2)

                        drSaleOrderDetail("UnitCashBackRedemptionDiscount") = dCashBackDescount / drSaleOrderDetail("Quantity")
                        drSaleOrderDetail("TotalCashBackRedemptionDiscount") = dCashBackDescount


                    End If

                    If mbExcludeVat Then
                        drSaleOrderDetail("TotalTax") = 0
                    Else
                        If TaxRuleID = TaxRuleType.UK Then
                            ' dTaxRate is only assigned inside the split branch, so in this branch
                            ' it keeps its default of zero.
                            drSaleOrderDetail("TotalTax") = CalculateTax(dPrice, dTaxRate) - CalculateTax(drSaleOrderDetail("DiscountAmount"), dTaxRate)
                        ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                            drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(dPrice, dTaxRate, drSaleOrderDetail("DiscountAmount"), 0D)
                        End If
                    End If
                    If TaxRuleID = TaxRuleType.UK Then
                        drSaleOrderDetail("Total") = Decimal.Round(((drSaleOrderDetail("SellingPrice") - drSaleOrderDetail("DiscountAmount") + drSaleOrderDetail("TotalTax")) * drSaleOrderDetail("Quantity")), 8)
                    ElseIf TaxRuleID = TaxRuleType.Melbourne Then

                        drSaleOrderDetail("Total") = (Math.Round(drSaleOrderDetail("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drSaleOrderDetail("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + drSaleOrderDetail("TotalTax")) * drSaleOrderDetail("Quantity")


                    End If

                    ' The line ID is unchanged, so the components only need their price updated.
                    For Each drEditedConnection As DataRow In drEditedConnectionCom
                        drEditedConnection("Price") = dPrice
                    Next

                    ' The deal item keeps its DealItemID and is only repriced.
                    If Not drDealItem Is Nothing AndAlso drDealItem.Length > 0 Then
                        drDealItem(0)("SellingPrice") = dPrice
                        drDealItem(0)("DiscountAmount") = dDiscount
                        If bAllowCashBackDiscount Then
                            drDealItem(0)("DiscountAmount") = Val(drDealItem(0)("DiscountAmount") & "") + Math.Round((dCashBackDescount / drDealItem(0)("Quantity")), 2)

                            drDealItem(0)("UnitCashBackRedemptionDiscount") = dCashBackDescount / drDealItem(0)("Quantity")
                            drDealItem(0)("TotalCashBackRedemptionDiscount") = dCashBackDescount


                        End If

                        If mbExcludeVat Then
                            drDealItem(0)("TotalTax") = 0
                        Else
                            If TaxRuleID = TaxRuleType.UK Then
                                drDealItem(0)("TotalTax") = CalculateTax(drDealItem(0)("SellingPrice"), dTaxRate) - CalculateTax(drDealItem(0)("DiscountAmount"), dTaxRate)
                            ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                                drDealItem(0)("TotalTax") = mCommon.GetUnitVAT(drDealItem(0)("SellingPrice"), dTaxRate, drDealItem(0)("DiscountAmount"), 0D)
                            End If
                        End If
                        If TaxRuleID = TaxRuleType.UK Then
                            drDealItem(0)("Total") = Decimal.Round(((drDealItem(0)("SellingPrice") - drDealItem(0)("DiscountAmount") + drDealItem(0)("TotalTax")) * drDealItem(0)("Quantity")), 8)
                        ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                            drDealItem(0)("Total") = (Math.Round(drDealItem(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drDealItem(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + drDealItem(0)("TotalTax")) * drDealItem(0)("Quantity")

                        End If
                    End If
                End If


            Else
                'for unconnectable

                Dim drSaleOrderDetail = dtSaleOrderDetail.Select(" SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)(0)
                ' A line that is not connectable is repriced in place with the same discount and
                ' cash-back steps.
                drSaleOrderDetail("SellingPrice") = dPrice
                drSaleOrderDetail("DiscountAmount") = dDiscount
                If bAllowCashBackDiscount Then
                    drSaleOrderDetail("DiscountAmount") = Val(drSaleOrderDetail("DiscountAmount") & "") + Math.Round((dCashBackDescount / drSaleOrderDetail("Quantity")), 2)

                    drSaleOrderDetail("UnitCashBackRedemptionDiscount") = dCashBackDescount / drSaleOrderDetail("Quantity")
                    drSaleOrderDetail("TotalCashBackRedemptionDiscount") = dCashBackDescount


                End If

                If mbExcludeVat Then
                    drSaleOrderDetail("TotalTax") = 0
                Else
                    If drProduct("ProductTypeID") = 14 Then 'Prepaid product 20140313
                        ' Treats the price as tax-inclusive and takes out the tax part; e.g. price
                        ' 120 at rate 20 gives 120 / 120 * 20 = 20. dTaxRate is still zero on this
                        ' path, so the result is 0.
                        drSaleOrderDetail("TotalTax") = ((dPrice / (dTaxRate + 100)) * dTaxRate)
                    ElseIf TaxRuleID = TaxRuleType.UK Then

                        ' This path uses the non-rounding tax helper, where the connectable paths
                        ' use CalculateTax.
                        drSaleOrderDetail("TotalTax") = CalculateTaxWithoutRounding(dPrice, dTaxRate) - CalculateTaxWithoutRounding(drSaleOrderDetail("DiscountAmount"), dTaxRate)

                    ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                        drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(dPrice, dTaxRate, drSaleOrderDetail("DiscountAmount"), 0D)
                    End If
                End If
                If TaxRuleID = TaxRuleType.UK Then
                    drSaleOrderDetail("Total") = Decimal.Round(((drSaleOrderDetail("SellingPrice") - drSaleOrderDetail("DiscountAmount") + drSaleOrderDetail("TotalTax")) * drSaleOrderDetail("Quantity")), 8)
                ElseIf TaxRuleID = TaxRuleType.Melbourne Then
                    drSaleOrderDetail("Total") = (Math.Round(drSaleOrderDetail("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drSaleOrderDetail("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + drSaleOrderDetail("TotalTax")) * drSaleOrderDetail("Quantity")
                End If

            End If


            ' Reached once every row change for the chosen path is done.
            Return True
        Catch ex As Exception
            ' Any exception in the steps above is shown to the user and reported as False, not
            ' raised to the caller.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            Return False
        End Try
    End Function
End Class
