' Adds products to the form's in-memory sale order detail table, either creating a new detail row
' or updating existing rows that match on product, connection mode, return flag and selling price.
' For each product ID it reads the cached product row and works out the selling price, quantity,
' cost, tax and line total. It then attaches pending connection component rows and trackable sale
' order item rows to that detail row. It relies on shared form state: dtProduct,
' dtSaleOrderDetail, dtConnectionComponent, dtSaleOrderItem, dtTrackableItem, bIsConnection,
' iConnectionID, TaxRuleID and the session settings. UpdateProductCache must succeed before any
' row is touched, and the first exception stops the loop and is shown in a message box.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

#Region "Local Variables"

    ''' <summary>
    ''' Add item with quantity one to sale order
    ''' </summary>
    ''' <param name="ProductIDs">Product IDs</param>
    ''' <param name="bReturn">Is returned</param>
    ''' <param name="TrackableItemID">Trackable Item ID</param>
    ''' <param name="iReturnQty">Return Quantiry is next to item</param>
    ''' <remarks></remarks>
    Private Sub AddItem(ByVal ProductIDs() As Integer, Optional ByVal bReturn As Boolean = False, Optional ByVal TrackableItemID As Integer = Nothing, Optional ByVal iReturnQty As Integer = 1, Optional ByVal bConnectable As Boolean = False, Optional ByVal dDiscount As Decimal = 0.0, Optional ByVal dRestockingFee As Decimal = 0.0, Optional ByVal dPrice As Decimal = 0.0, Optional ByVal dTax As Decimal = 0.0, Optional ByVal ConnectionComponentID As Integer = 0, Optional ByVal iReturnReasonID As Object = Nothing, Optional ByVal sReturnComment As Object = Nothing, Optional ByVal bDepositItem As Boolean = False, Optional ByVal dCostPrice As Decimal = 0.0D, Optional ByVal bDeal As Boolean = False, Optional ByVal bDealNonConnectableItem As Boolean = False, Optional ByVal dDealerPrice As Decimal = 0.0D, Optional ByVal iExistingSaleOrderDetailID As Integer = 0)
        Try
            Dim drSaleOrderDetail As DataRow
            Dim sellingPrice As Decimal
            Dim connectionCostPrice As Decimal
            Dim bUse As Boolean = True
            Dim oldPrice As Decimal
            ' The caller's deposit price is gross, including tax. It is kept here because dPrice
            ' is overwritten with the net value inside the loop, so each product must start again
            ' from the original gross amount.
            Dim dDepositGrossPrice As Decimal = dPrice
            ' If the product cache refresh reports failure, nothing is added to the order.
            If UpdateProductCache(ProductIDs) = False Then Exit Sub
            GetBaseInfo()
            For Each ProductID As Integer In ProductIDs
                ' The product must be in dtProduct. If it is not, indexing the empty Select result
                ' throws, and the handler at the end reports the error.
                Dim drProduct As DataRow = dtProduct.Select("ProductID=" & ProductID)(0)
                If bDepositItem Then
                    oldPrice = dDepositGrossPrice
                    ' Strips tax from the gross deposit price, treating a null tax rate as 0. For
                    ' example, a gross price of 115 at a 15% rate gives 115 / 115 * 100 = 100 net.
                    dPrice = dDepositGrossPrice / ((IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate"))) + 100) * 100
                End If

                Dim j() As DataRow
                If bDepositItem Then
                    ' Deposit items match an existing row by their net price, so deposits at
                    ' different prices stay on separate lines.
                    j = dtSaleOrderDetail.Select("ProductID=" & ProductID & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn & " and SellingPrice=" & dPrice)
                Else
                    ' The matching price for sales is GetSellingPrice in connection mode and the
                    ' retail price otherwise, while returns match on the caller's price. The same
                    ' product at another price therefore gets its own detail row.
                    j = dtSaleOrderDetail.Select("ProductID=" & ProductID & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn & " and SellingPrice=" & IIf(bIsConnection, IIf(bReturn, dPrice, GetSellingPrice(ProductID)), IIf(bReturn, dPrice, drProduct("RetailPrice"))))
                End If

                ' The connectability type picks the price source: 1 uses the retail price, 2 uses
                ' GetSellingPrice, and 3 depends on connection mode. Any other value leaves
                ' sellingPrice as it was, because it is declared outside the loop.
                Dim connectabilityType As Integer = drProduct("ConnectabilityTypeID")
                ' With no matching row a new detail row is built; otherwise every matching row is
                ' updated further down.
                If j.Length = 0 Then
                    drSaleOrderDetail = dtSaleOrderDetail.NewRow
                    With drSaleOrderDetail
                        .Item("SaleOrderID") = iSaleOrderID
                        .Item("ProductID") = drProduct("ProductID")
                        .Item("ProductCode") = drProduct("ProductCode")
                        .Item("ProductName") = drProduct("Name")
                        .Item("bIsReturn") = bReturn
                        If connectabilityType = 1 Then
                            sellingPrice = Decimal.Round(drProduct("RetailPrice"), 8)
                        ElseIf connectabilityType = 2 Then
                            sellingPrice = GetSellingPrice(drProduct("ProductID"))
                        ElseIf connectabilityType = 3 Then
                            If bIsConnection Then
                                sellingPrice = GetSellingPrice(drProduct("ProductID"))
                            Else
                                sellingPrice = Decimal.Round(drProduct("RetailPrice"), 8)
                            End If
                        End If

                        ' Deposit items and non-connectable deal items take the caller's price.
                        ' Other deal items keep the type-derived price, and plain returns use the
                        ' caller's price while plain sales keep the derived one.
                        If bDepositItem Then
                            sellingPrice = dPrice
                        ElseIf bDeal Then
                        ElseIf bDealNonConnectableItem Then
                            sellingPrice = dPrice
                        Else
                            sellingPrice = IIf(bReturn, dPrice, sellingPrice)
                        End If

                        If bReturn Then
                            'If get trackable qty for product sure qty one doestn't member another deal
                            .Item("Quantity") = -IIf(GetTrackableQty(CInt(drProduct("ProductID")), sellingPrice, bReturn) = 0, iReturnQty, GetTrackableQty(CInt(drProduct("ProductID")), sellingPrice, bReturn))
                        Else
                            ' A nonzero trackable quantity for this product and price wins;
                            ' otherwise a sale uses 1. On returns the result is negated, so a
                            ' return with no trackable quantity and iReturnQty 2 gets a quantity
                            ' of -2.
                            .Item("Quantity") = IIf(GetTrackableQty(CInt(drProduct("ProductID")), sellingPrice, False) = 0, 1, GetTrackableQty(CInt(drProduct("ProductID")), sellingPrice, False))
                        End If
                        .Item("SellingPrice") = sellingPrice
                        If bDepositItem Then
                            ' For deposits the cost equals the net deposit price, computed from
                            ' the gross amount in the same way as the selling price. DealerPrice
                            ' is not set on this path.
                            .Item("CostPrice") = oldPrice / ((IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate"))) + 100) * 100
                        Else
                            ' Returns take cost and dealer price from the caller, while sales take
                            ' them from the product row.
                            .Item("CostPrice") = IIf(bReturn, dCostPrice, drProduct("CostPrice"))
                            .Item("DealerPrice") = IIf(bReturn, dDealerPrice, drProduct("DealerPrice"))
                        End If

                        If bUse Then
                            'set cost price when exist
                            If dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & drProduct("ProductID")).Length > 0 Then
                                ' When the product is a component of the current connection, the
                                ' component's Cost replaces the cost price, with a null Cost
                                ' stored as 0.
                                connectionCostPrice = IIf(IsDBNull(dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & drProduct("ProductID"))(0)("Cost")), 0, dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & drProduct("ProductID"))(0)("Cost"))

                                ' If system setting 124 exists and its value is 2, the caller's
                                ' dCostPrice is used instead. A null value is read as 1, which
                                ' keeps the component cost.
                                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0) AndAlso CInt(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value")), 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value"))) = 2 Then
                                    connectionCostPrice = dCostPrice
                                End If

                                .Item("CostPrice") = connectionCostPrice
                            End If
                        End If
                        If drProduct("bTrackable") Then
                            ' Trackable products copy ActualCost from the trackable item row, with
                            ' null becoming 0. That row must exist for TrackableItemID, or the
                            ' index throws.
                            .Item("ActualCost") = IIf(IsDBNull(dtTrackableItem.Select("TrackableItemID = " & TrackableItemID)(0).Item("ActualCost")), 0, dtTrackableItem.Select("TrackableItemID = " & TrackableItemID)(0).Item("ActualCost"))
                        End If

                        .Item("TaxRate") = IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate"))
                        If bDepositItem Then
                            ' The deposit tax is the tax share of the gross amount: 115 at 15%
                            ' gives 115 / 115 * 15 = 15.
                            .Item("TotalTax") = oldPrice / ((IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate"))) + 100) * (IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate")))
                        Else
                            ' Sales get their tax from CalculateTax under rule 1 or from
                            ' GetUnitVAT under rule 2. Returns take dTax minus the tax inside the
                            ' restocking fee: dTax 10 with a fee of 23 at 15% gives 10 - 23 * (100
                            ' / 115) * 0.15 = 10 - 3 = 7. Any other TaxRuleID leaves TotalTax
                            ' unset.
                            If TaxRuleID = 1 Then
                                .Item("TotalTax") = IIf(bReturn, dTax + dRestockingFee * (100 / (.Item("TaxRate") + 100)) * (.Item("TaxRate") / 100) * -1, CalculateTax(sellingPrice, .Item("TaxRate")))
                            ElseIf TaxRuleID = 2 Then
                                .Item("TotalTax") = IIf(bReturn, dTax + dRestockingFee * (100 / (.Item("TaxRate") + 100)) * (.Item("TaxRate") / 100) * -1, GetUnitVAT(sellingPrice, .Item("TaxRate"), 0D, 0D))
                            End If
                        End If

                        .Item("DiscountAmount") = IIf(bReturn, dDiscount, 0.0)
                        ' The restocking fee is stored net of tax, so 23 at 15% becomes 23 * 100 /
                        ' 115 = 20. Sales store 0.
                        .Item("Restockingfee") = IIf(bReturn, dRestockingFee * 100 / (100 + .Item("TaxRate")), 0.0)
                        If TaxRuleID = 1 Then
                            ' Rule 1 computes (price - fee - discount + tax) * quantity, rounded
                            ' to 8 places. For example, price 100, fee 20, discount 0, tax 7 and
                            ' quantity -1 give -87.
                            .Item("Total") = Decimal.Round(((.Item("SellingPrice") - .Item("RestockingFee") - .Item("DiscountAmount") + .Item("TotalTax")) * .Item("Quantity")), 8)
                        ElseIf TaxRuleID = 2 Then
                            ' Rule 2 first rounds price, fee and discount to 2 places away from
                            ' zero, then adds the unrounded tax and multiplies by the quantity.
                            .Item("Total") = (((Math.Round(.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero)) - Math.Round(.Item("RestockingFee"), 2, MidpointRounding.AwayFromZero) - Math.Round(.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero)) + .Item("TotalTax")) * .Item("Quantity")
                        End If
                        .Item("IsTrackable") = drProduct("bTrackable")
                        .Item("bIsIntangible") = drProduct("bIntangible")
                        ' Returns keep the connectable flag of the original line as passed in,
                        ' while sales take the form's current mode.
                        .Item("bIsConnectable") = IIf(bReturn, bConnectable, bIsConnection)
                        .Item("bHasPaymentTerm") = drProduct("bHasPaymentTerm")
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ' Both Nothing and DBNull are stored as DBNull, so the column never holds
                        ' an empty object.
                        .Item("ReturnReasonID") = IIf(IsDBNull(iReturnReasonID) Or iReturnReasonID Is Nothing, DBNull.Value, iReturnReasonID)
                        .Item("ReturnComment") = IIf(IsDBNull(sReturnComment) Or sReturnComment Is Nothing, DBNull.Value, sReturnComment)
                        ' Zero means the row is not tied to an existing detail, and the column is
                        ' left at its default.
                        If iExistingSaleOrderDetailID <> 0 Then
                            .Item("ExistingSaleOrderDetailID") = iExistingSaleOrderDetailID
                        End If

                        ' A return links the one component row named by ConnectionComponentID to
                        ' this detail. Component rows with negative IDs have that link cleared
                        ' again straight away.
                        If bReturn Then
                            For Each drComponent As DataRow In dtConnectionComponent.Select("ConnectionComponentID=" & ConnectionComponentID)
                                'Add Sale Order Component to sale order item
                                drComponent.Item("ReturnOrderDetailID") = .Item("SaleOrderDetailID")
                                drComponent.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                If drComponent("ConnectionComponentID") < 0 Then
                                    drComponent.Item("ReturnOrderDetailID") = DBNull.Value
                                End If
                            Next
                        Else
                            ' A sale attaches only component rows added in this session (Added
                            ' state) for this product that are not yet tied to a detail.
                            For Each drComponent As DataRow In dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & ProductID, Nothing, DataViewRowState.Added)
                                'Add Sale Order Component to sale order item
                                drComponent.Item("SaleOrderDetailID") = .Item("SaleOrderDetailID")
                                drComponent.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                If drComponent("ConnectionComponentID") < 0 Then
                                    drComponent.Item("ReturnOrderDetailID") = DBNull.Value
                                End If
                            Next
                        End If

                        If drProduct("bTrackable") Then
                            If Not bReturn Then
                                ' Unassigned sale order item rows for this trackable item take the
                                ' detail's ID plus its cost, price, tax, discount and actual cost.
                                For Each drSaleOrderItem As DataRow In dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID is null")
                                    drSaleOrderItem.Item("SaleOrderDetailID") = .Item("SaleOrderDetailID")
                                    drSaleOrderItem.Item("CostPrice") = .Item("CostPrice")
                                    drSaleOrderItem.Item("SellingPrice") = .Item("SellingPrice")
                                    drSaleOrderItem.Item("Tax") = .Item("TotalTax")
                                    drSaleOrderItem.Item("Discount") = .Item("DiscountAmount")
                                    drSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    drSaleOrderItem.Item("ActualCost") = .Item("ActualCost")
                                Next
                            Else
                                ' On a return, item rows already on a detail are moved to this
                                ' detail and get ItemStatusID 6.
                                For Each drSaleOrderItem As DataRow In dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID>0")
                                    drSaleOrderItem.Item("SaleOrderDetailID") = .Item("SaleOrderDetailID")
                                    drSaleOrderItem.Item("ItemStatusID") = 6
                                    drSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                Next
                            End If
                        End If
                    End With
                    ' The row joins the table only after all columns are set and the links are
                    ' made.
                    dtSaleOrderDetail.Rows.Add(drSaleOrderDetail)
                Else
                    ' Every matching row is updated, so duplicate matches each receive the same
                    ' change.
                    For Each drDetail As DataRow In j
                        ' Returns leave the existing quantity unchanged, while sales add exactly
                        ' one, ignoring GetTrackableQty on this path.
                        If bReturn Then
                        Else
                            drDetail.Item("Quantity") += 1
                        End If
                        ' Return restocking fees build up on the existing row, converted to net at
                        ' that row's tax rate.
                        drDetail.Item("Restockingfee") += IIf(bReturn, dRestockingFee * 100 / (100 + drDetail.Item("TaxRate")), 0.0)
                        If TaxRuleID = 1 Then
                            ' The total is recomputed from the stored price, restocking fee,
                            ' discount and tax at the new quantity.
                            drDetail.Item("Total") = Decimal.Round(((drDetail.Item("SellingPrice") - drDetail.Item("RestockingFee") - drDetail.Item("DiscountAmount") + drDetail.Item("TotalTax")) * drDetail.Item("Quantity")), 8)
                        ElseIf TaxRuleID = 2 Then
                            drDetail.Item("Total") = ((Math.Round(drDetail.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drDetail.Item("RestockingFee"), 2, MidpointRounding.AwayFromZero) - Math.Round(drDetail.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero)) + drDetail.Item("TotalTax")) * drDetail.Item("Quantity")
                        End If

                        If bReturn Then
                            For Each drComponent As DataRow In dtConnectionComponent.Select("ConnectionComponentID=" & ConnectionComponentID)
                                drComponent.Item("ReturnOrderDetailID") = drDetail.Item("SaleOrderDetailID")
                                drComponent.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            Next
                        Else
                            ' This is the same component and trackable linking as the new-row
                            ' path, but it points at the existing detail row.
                            For Each drComponent As DataRow In dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & ProductID, Nothing, DataViewRowState.Added)
                                drComponent.Item("SaleOrderDetailID") = drDetail.Item("SaleOrderDetailID")
                                drComponent.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            Next
                        End If

                        If drProduct("bTrackable") Then
                            If Not bReturn Then
                                For Each drSaleOrderItem As DataRow In dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID is null")
                                    drSaleOrderItem.Item("SaleOrderDetailID") = drDetail.Item("SaleOrderDetailID")
                                    drSaleOrderItem.Item("CostPrice") = drDetail.Item("CostPrice")
                                    drSaleOrderItem.Item("SellingPrice") = drDetail.Item("SellingPrice")
                                    drSaleOrderItem.Item("Tax") = drDetail.Item("TotalTax")
                                    drSaleOrderItem.Item("Discount") = drDetail.Item("DiscountAmount")
                                    drSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    drSaleOrderItem.Item("ActualCost") = drDetail.Item("ActualCost")
                                Next
                            Else
                                For Each drSaleOrderItem As DataRow In dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID>0")
                                    drSaleOrderItem.Item("SaleOrderDetailID") = drDetail.Item("SaleOrderDetailID")
                                    drSaleOrderItem.Item("ItemStatusID") = 6
                                    drSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                Next
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' Any failure stops the remaining products, while rows already added or changed stay
            ' in the tables.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

#End Region

End Class
