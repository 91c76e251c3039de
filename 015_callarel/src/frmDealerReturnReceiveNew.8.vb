' Turns a received dealer return into a return sale order. It writes the order header, merges or
' adds detail lines with negative quantities, and on completion writes trackable item, stock and
' audit records. SetSaleData first discards pending edits in dsSaleOrder and dsInventory and
' rewrites the header. It then zeroes every existing detail quantity and adds back the received
' quantity of each return line not at status 3. Finally it deletes any detail still at zero. Each
' return row is given a CurrentSaleOrderDetailID pointing at the detail it fed, and the trackable
' item step reads that link back within the same pass.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports callarel.mCommon
Imports Calritro.View

Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase


    ''' <summary>
    ''' DealerReturn needs at least one tbldealerReturn row, and SaleData needs tblSaleOrder and
    ''' tblSaleOrderDetail tables. Both datasets are changed in place. CompleteOrder picks status 7
    ''' instead of 3, and it is the only path that writes trackable items, stock and audit records.
    ''' </summary>
    Private Sub SetSaleData(ByRef DealerReturn As DataSet, ByRef SaleData As DataSet, Optional ByVal CompleteOrder As Boolean = False)
        Dim TargetBinID As Integer

        Try
            ' -1 marks an order with no saved row. It stays -1 when SaleData holds no order row,
            ' and it is then used as the header ID, each new line's SaleOrderID and the audit
            ' reference.
            Dim TempSaleOrderID As Integer = -1
            ' RejectChanges removes rows added since the last AcceptChanges, so trackable item
            ' rows from an earlier call are dropped before this pass rebuilds them.
            dsSaleOrder.RejectChanges()
            dsInventory.RejectChanges()


            Dim DealerReturnRow As DataRow = DealerReturn.Tables("tbldealerReturn").Rows(0)


            Dim SaleOrderRow As DataRow
            ' The first existing order row is reused and keeps its ID. Otherwise a detached new
            ' row is filled and added further down.
            If SaleData.Tables("tblSaleOrder").Rows.Count > 0 Then
                SaleOrderRow = SaleData.Tables("tblSaleOrder").Rows(0)
                TempSaleOrderID = Convert.ToInt32(SaleOrderRow("SaleOrderID").ToString())
            Else
                SaleOrderRow = SaleData.Tables("tblSaleOrder").NewRow
            End If

            SaleOrderRow("SaleOrderID") = TempSaleOrderID
            SaleOrderRow("SiteID") = cSession.LogedInSiteID
            SaleOrderRow("CustomerID") = DealerReturnRow("DealerID")
            SaleOrderRow("saleorderTypeID") = 2
            SaleOrderRow("EmployeeID") = cSession.LogedInEmployeeID

            SaleOrderRow("ChannelID") = 4
            SaleOrderRow("Note") = txtNote.Text
            SaleOrderRow("SaleDate") = dtpReceivedDate.Value
            ' newly added 
            SaleOrderRow("TotalTax") = 0
            SaleOrderRow("totalAmount") = 0
            SaleOrderRow("ShiftID") = cSession.ShiftID
            SaleOrderRow("CreatedDate") = Date.Today
            SaleOrderRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            SaleOrderRow("DealerReturnID") = DealerReturnRow("DealerReturnID")



            ' The exchange rate comes from the customer currency option only while the currency
            ' group is shown; otherwise the column keeps whatever it held.
            If grCurrency.Visible Then
                SaleOrderRow("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            End If

            DealerReturnRow("courierID") = cmbCourier.SelectedValue

            If CompleteOrder Then
                SaleOrderRow("SaleOrderStatusID") = 7 'Sale Order Return Status
            Else
                SaleOrderRow("SaleOrderStatusID") = 3 'Sale Order Return Status
            End If


            ' A row from NewRow is Detached until added. A row read from the table is neither
            ' Added nor Detached, so it is not added again.
            If SaleOrderRow.RowState = DataRowState.Added Or SaleOrderRow.RowState = DataRowState.Detached Then
                SaleData.Tables("tblsaleOrder").Rows.Add(SaleOrderRow)
            End If

            ' Every existing line is reset to 0 first. Lines that no return row matches in the
            ' loop below stay at 0, and the sweep near the end deletes them.
            If SaleData.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
                Dim foundsaleorderDetailsRows As DataRow() = SaleData.Tables("tblSaleOrderDetail").Select()
                For rowCtr As Integer = 0 To foundsaleorderDetailsRows.Length - 1
                    Dim saleorderDetailRow As DataRow = foundsaleorderDetailsRows(rowCtr)


                    saleorderDetailRow("Quantity") = 0
                Next
            End If

            ' New lines get temporary IDs -1, -2, -3 in order, which cannot match saved positive
            ' IDs. The count restarts at 0 on each call.
            Dim TempSaleOrderDetailID As Integer = 0
            ' Status 3 lines are left out here and handled by the loop after this one.
            For Each drDealerReturn As DataRow In DealerReturn.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                ' A return row merges into a detail line only when product, selling price,
                ' restocking fee and original detail ID all match. A null fee on either side is
                ' compared as -1. Price and fee are written culture-free, as the filter expects.
                Dim soFoundrow() As DataRow = SaleData.Tables("tblSaleOrderDetail").Select("ProductID = " & drDealerReturn("ProductID") & " And SellingPrice = " & Convert.ToString(drDealerReturn("SellingPrice"), System.Globalization.CultureInfo.InvariantCulture) & " And IsNull(RestockingFee,-1) = " & Convert.ToString(IIf(IsDBNull(drDealerReturn("RestockingFee")), -1, drDealerReturn("RestockingFee")), System.Globalization.CultureInfo.InvariantCulture) & " And ExistingSaleOrderDetailID = " & drDealerReturn("SaleOrderDetailID") & "")

                Dim SaleOrderDetailRow As DataRow


                ' Only the first matching line is used when several match.
                If soFoundrow IsNot Nothing AndAlso soFoundrow.Length > 0 Then

                    ' Because every quantity was zeroed above, PrevQty holds only what earlier
                    ' return rows in this same loop added to this line. Quantities are stored
                    ' negative, so both sides are taken as absolute values. For example, a line
                    ' already at -2 that receives 3 becomes -5.
                    Dim PrevQty As Decimal = Math.Abs(CDec(Val(soFoundrow(0)("Quantity") & "")))
                    Dim AddQty As Decimal = Math.Abs(CDec(Val(drDealerReturn("ReceivedQty"))))
                    soFoundrow(0)("Quantity") = soFoundrow(0)("Quantity") + -Math.Abs(Val(drDealerReturn("ReceivedQty")))

                    ' The return row records which detail it fed. The trackable item step below
                    ' links its item row through this value.
                    drDealerReturn("CurrentSaleOrderDetailID") = soFoundrow(0)("SaleOrderDetailID")
                    soFoundrow(0)("LocationID") = drDealerReturn("LocationID")
                    soFoundrow(0)("ContainerID") = drDealerReturn("ContainerID")
                    ' The new cost, rounded to 2 places, is averaged with the line's cost,
                    ' weighted by quantity. For example, 2 at 10 and 2 at 4.567 (rounded to
                    ' 4.57) gives 7.285.
                    Dim OldCost As Decimal = CDec(IIf(IsDBNull(soFoundrow(0)("ActualCost")), 0, soFoundrow(0)("ActualCost")))
                    Dim NewCost As Decimal = Math.Round(CDec(IIf(IsDBNull(drDealerReturn("ActualCost")), 0, drDealerReturn("ActualCost"))), 2, MidpointRounding.AwayFromZero)
                    ' With both quantities at zero the weighted mean would divide by zero, so the
                    ' rounded new cost is used as it is.
                    If PrevQty + AddQty > 0 Then
                        soFoundrow(0)("ActualCost") = (OldCost * PrevQty + NewCost * AddQty) / (PrevQty + AddQty)
                    Else
                        soFoundrow(0)("ActualCost") = NewCost
                    End If


                Else
                    ' No line matched, so a new line is built from the return row.
                    SaleOrderDetailRow = SaleData.Tables("tblSaleOrderDetail").NewRow
                    With SaleOrderDetailRow
                        TempSaleOrderDetailID -= 1
                        .Item("SaleOrderDetailID") = TempSaleOrderDetailID
                        .Item("SaleOrderID") = TempSaleOrderID
                        .Item("ProductID") = drDealerReturn("ProductID")

                        ' ProductCode is set only when the return row has OurProductCode;
                        ' otherwise the column keeps its default.
                        If Not IsDBNull(drDealerReturn("OurProductCode")) Then
                            .Item("ProductCode") = drDealerReturn("OurProductCode")
                        End If

                        .Item("ProductName") = drDealerReturn("Name")
                        ' This link can be replaced further down when the detail table has a
                        ' CurrentSaleOrderDetailID column.
                        drDealerReturn("CurrentSaleOrderDetailID") = TempSaleOrderDetailID
                        .Item("LocationID") = drDealerReturn("LocationID")
                        .Item("ContainerID") = drDealerReturn("ContainerID")
                        ' Columns guarded with Columns.Contains are written only when the table
                        ' has them. The unguarded columns must exist in the schema.
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("bIsReturn") Then
                            .Item("bIsReturn") = 1
                        End If
                        ' A null received quantity gives 0, which makes this a line the
                        ' zero-quantity sweep deletes. Otherwise the quantity is stored as -|qty|.
                        .Item("Quantity") = IIf(IsDBNull(drDealerReturn("ReceivedQty")), 0, (-Math.Abs(Val(drDealerReturn("ReceivedQty") & ""))))
                        .Item("SellingPrice") = drDealerReturn("SellingPrice")
                        .Item("RestockingFee") = drDealerReturn("RestockingFee")

                        .Item("CostPrice") = drDealerReturn("CostPrice")
                        .Item("AvgCost") = drDealerReturn("AvgCost")
                        .Item("TaxRate") = 0
                        .Item("DiscountAmount") = 0
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("Total") Then
                            ' Total is -|qty| × (price + tax − discount), rounded to 8 places. For
                            ' example, 2 received at price 50 with tax 10 and discount 5 gives −2
                            ' × 55 = −110. The tax here is the return row's TotalTax, not the
                            ' value recomputed below.
                            .Item("Total") = Decimal.Round(IIf(IsDBNull(drDealerReturn("ReceivedQty")), 0, (-Math.Abs(Val(drDealerReturn("ReceivedQty") & "")))) * (drDealerReturn("SellingPrice") + Val(drDealerReturn("TotalTax") & "") - (Val(drDealerReturn("DiscountAmount") & ""))), 8)
                        End If
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("IsTrackable") Then
                            ' The product must have a row in dtProduct; the first match supplies
                            ' the flag. The same holds for the two intangible flags below.
                            .Item("IsTrackable") = dtProduct.Select("ProductID=" & drDealerReturn("ProductID"))(0)("bTrackable")
                        End If
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("bIsIntangible") Then
                            .Item("bIsIntangible") = dtProduct.Select("ProductID=" & drDealerReturn("ProductID"))(0)("bIntangible")
                        End If
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("bIntangible") Then
                            .Item("bIntangible") = dtProduct.Select("ProductID=" & drDealerReturn("ProductID"))(0)("bIntangible")
                        End If
                        .Item("bIsConnectable") = 0
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("PickListQty") Then
                            .Item("PickListQty") = 0
                        End If
                        .Item("DispatchedQty") = 0
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("AvailableQty") Then
                            .Item("AvailableQty") = 0
                        End If

                        .Item("DealerReturnDetailID") = drDealerReturn("DealerReturnDetailID")
                        .Item("LocationID") = drDealerReturn("LocationID")
                        .Item("ExistingSaleOrderDetailID") = drDealerReturn("SaleOrderDetailID")
                        ' A null original tax rate is taken as 0.
                        Dim TaxRate As Decimal = IIf(IsDBNull(drDealerReturn("OriginalSOTaxRate")), 0, (drDealerReturn("OriginalSOTaxRate")))
                        ' Without a restocking fee, the return row's TotalTax is copied. With a
                        ' fee, tax is recomputed on the price less fee and discount. Under rule 1,
                        ' price 100, fee 10, discount 5 and rate 20 give (100−10−5)×20/100 = 17.
                        ' Rule 2 passes the same figures to GetUnitVAT. Any other TaxRuleID leaves
                        ' TotalTax unset on the new line.
                        If IIf(IsDBNull(drDealerReturn("restockingfee")), 0, (drDealerReturn("restockingfee"))) = 0 Then ''No ReStocking Fee
                            .Item("TotalTax") = Val(drDealerReturn("TotalTax") & "")
                        Else
                            If TaxRuleID = 1 Then   'Value Only
                                .Item("TotalTax") = Val((drDealerReturn("sellingprice") - drDealerReturn("restockingfee") - IIf(IsDBNull(drDealerReturn("DiscountAmount")), 0, drDealerReturn("DiscountAmount"))) * TaxRate / 100)
                            ElseIf TaxRuleID = 2 Then   'Unit+Value
                                .Item("TotalTax") = GetUnitVAT((IIf(IsDBNull(drDealerReturn("sellingprice")), 0, drDealerReturn("sellingprice"))), TaxRate, (IIf(IsDBNull(drDealerReturn("DiscountAmount")), 0, drDealerReturn("DiscountAmount"))), (IIf(IsDBNull(drDealerReturn("restockingfee")), 0, drDealerReturn("restockingfee"))))
                            End If
                        End If
                        ' This replaces the 0 set above. A null discount becomes an empty string,
                        ' which Val reads as 0.
                        .Item("DiscountAmount") = Val(drDealerReturn("DiscountAmount") & "")
                        If bShowBinBulk Then
                            .Item("ContainerID") = drDealerReturn("ContainerID")
                        End If
                        .Item("SoldPrice") = drDealerReturn("SoldPrice")
                        If grCurrency.Visible Then
                            .Item("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        End If


                        ' A null flag becomes an empty string through concatenation and is read as
                        ' false.
                        .Item("bAppliedReverseVATRule") = CBool(IIf(drDealerReturn("bAppliedReverseVATRule") & "" = "", "false", drDealerReturn("bAppliedReverseVATRule")))
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("isDeliveryCost") Then
                            .Item("isDeliveryCost") = IIf(IsDBNull(drDealerReturn("isDeliveryCost")), False, drDealerReturn("isDeliveryCost"))
                        End If
                        ' When the detail table has this column, the link written above is
                        ' replaced. Delivery product lines get -99; all others keep the temporary
                        ' ID.
                        If SaleData.Tables("tblSaleOrderDetail").Columns.Contains("CurrentSaleOrderDetailID") Then
                            drDealerReturn("CurrentSaleOrderDetailID") = IIf(drDealerReturn("isDelivaryProduct"), -99, TempSaleOrderDetailID)

                        End If

                        ' Cost is rounded to 2 places away from zero, so 4.565 becomes 4.57. This
                        ' matches how merged lines round the incoming cost.
                        .Item("ActualCost") = Math.Round(IIf(IsDBNull(drDealerReturn("ActualCost")), 0, (drDealerReturn("ActualCost"))), 2, MidpointRounding.AwayFromZero)

                    End With
                    ' The row joins the table only after all its fields are set.
                    SaleData.Tables("tblSaleOrderDetail").Rows.Add(SaleOrderDetailRow)
                End If


                'Check given item is trackable or not
                If CompleteOrder AndAlso (Convert.ToInt32(IIf(IsDBNull(drDealerReturn("TrackableItemID")), 0, drDealerReturn("TrackableItemID")) & "") > 0) Then


                    ' Item rows live in the form's dsSaleOrder, not in SaleData. An existing row
                    ' for the same TrackableItemID is reused, so the item keeps one row. The row
                    ' is linked through CurrentSaleOrderDetailID, which is the saved detail ID for
                    ' merged lines and the temporary or -99 value for new ones.
                    Dim SaleOrderItemRow As DataRow
                    Dim dr() As DataRow = dsSaleOrder.Tables("tblSaleOrderItem").Select("TrackableItemID=" & drDealerReturn("TrackableItemID"))

                    If dr.Length > 0 Then
                        SaleOrderItemRow = dr(0)
                    Else
                        SaleOrderItemRow = dsSaleOrder.Tables("tblSaleOrderItem").NewRow
                        dsSaleOrder.Tables("tblsaleOrderItem").Rows.Add(SaleOrderItemRow)
                    End If
                    SaleOrderItemRow("SaleOrderDetailID") = drDealerReturn("CurrentSaleOrderDetailID")
                    SaleOrderItemRow("TrackableItemID") = drDealerReturn("TrackableItemID")
                    ' A null location is searched as -1. The first matching location row must
                    ' exist. Its IsDefaultReturn flag picks item status 6; otherwise the status is
                    ' 1.
                    Dim locDrCol() As DataRow = dsLocation.Tables("tblLocation").Select("LocationID =" & CInt(IIf(IsDBNull(drDealerReturn("LocationID")), -1, drDealerReturn("LocationID"))))
                    If (locDrCol(0)("IsDefaultReturn") = True) Then
                        SaleOrderItemRow("ItemStatusID") = 6
                    Else
                        SaleOrderItemRow("ItemStatusID") = 1
                    End If
                    SaleOrderItemRow("SiteID") = cSession.LogedInSiteID
                    SaleOrderItemRow("LocationID") = drDealerReturn("LocationID")
                    SaleOrderItemRow("CostPrice") = drDealerReturn("CostPrice")
                    SaleOrderItemRow("SellingPrice") = drDealerReturn("SellingPrice")
                    SaleOrderItemRow("Tax") = drDealerReturn("TotalTax")
                    SaleOrderItemRow("CreatedDate") = DateTime.Today
                    SaleOrderItemRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    SaleOrderItemRow("RANumber") = drDealerReturn("RANumber")
                    SaleOrderItemRow("ContainerID") = drDealerReturn("ContainerID")
                    SaleOrderItemRow("ActualCost") = Math.Round(IIf(IsDBNull(drDealerReturn("ActualCost")), 0, (drDealerReturn("ActualCost"))), 2, MidpointRounding.AwayFromZero)
                End If
            Next
            ' Status 3 lines never become sale lines. Their link is cleared when they had a
            ' received quantity, and their quantity is forced to 0, so the completion step below
            ' records 0 for them.
            For Each drConnectedDealerReturn As DataRow In DealerReturn.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID=3")
                If (IIf(IsDBNull(drConnectedDealerReturn("ReceivedQty")), 0, (drConnectedDealerReturn("ReceivedQty")))) > 0 Then
                    drConnectedDealerReturn("CurrentSaleOrderDetailID") = DBNull.Value
                End If
                drConnectedDealerReturn("ReceivedQty") = 0
            Next

            'update SaleOrderDetails again repositioning ItemStatusIDs
            If CompleteOrder Then
                ' Stock and audit records are written only on completion. This skips deleted rows,
                ' delivery cost rows and rows without a location. Status 3 rows reach here with
                ' ReceivedQty already set to 0.
                For Each drDealerReturnDetail As DataRow In DealerReturn.Tables("tblDealerReturnDetail").Rows
                    ' A null isDeliveryCost flag counts as not a delivery cost, so the row is
                    ' processed.
                    If drDealerReturnDetail.RowState <> DataRowState.Deleted AndAlso Not (IIf(IsDBNull(drDealerReturnDetail("isDeliveryCost")), False, Convert.ToBoolean(drDealerReturnDetail("isDeliveryCost")))) Then
                        If Not (drDealerReturnDetail("LocationID") Is DBNull.Value) Then
                            ' A null ContainerID is passed as 0.
                            SetInventoryData(drDealerReturnDetail("ProductID"), drDealerReturnDetail("ReceivedQty"), drDealerReturnDetail("LocationID"), TargetBinID, CInt(IIf(IsDBNull(drDealerReturnDetail("ContainerID")), 0, drDealerReturnDetail("ContainerID"))))
                            ' With bin/bulk off, the audit record always gets container 0, even
                            ' when the return row has a container.
                            If bShowBinBulk Then
                                SetInventoryAuditData(drDealerReturnDetail("ProductID"), drDealerReturnDetail("LocationID"), drDealerReturnDetail("ReceivedQty"), 6, TempSaleOrderID, 3, TargetBinID, IIf(drDealerReturnDetail("TrackableItemID") Is DBNull.Value, 0, drDealerReturnDetail("TrackableItemID")), IIf(drDealerReturnDetail("ContainerID") Is DBNull.Value, 0, drDealerReturnDetail("ContainerID")))
                            Else
                                SetInventoryAuditData(drDealerReturnDetail("ProductID"), drDealerReturnDetail("LocationID"), drDealerReturnDetail("ReceivedQty"), 6, TempSaleOrderID, 3, TargetBinID, (IIf(drDealerReturnDetail("TrackableItemID") Is DBNull.Value, 0, drDealerReturnDetail("TrackableItemID"))), 0)
                            End If
                        End If
                    End If
                Next
            End If

            ' The sweep removes lines that no return row refilled and new lines with no received
            ' quantity. Select returns a fixed array, so deleting inside the loop does not disturb
            ' it. Delete removes a newly added row outright and marks a loaded row as deleted.
            If (Not SaleData Is Nothing AndAlso SaleData.Tables("tblSaleOrderDetail") IsNot Nothing) Then
                Dim drSODGArray() As DataRow = SaleData.Tables("tblSaleOrderDetail").Select("Quantity=0")
                If (drSODGArray IsNot Nothing AndAlso drSODGArray.Length > 0) Then
                    Dim drSODGArrayCtr As Integer
                    For drSODGArrayCtr = 0 To drSODGArray.Length - 1 Step 1
                        Dim drSODG As DataRow = drSODGArray(drSODGArrayCtr)
                        drSODG.Delete()
                    Next
                End If

            End If


            ' The courier is written to the header again from the combo box after all line work.
            DealerReturn.Tables("tbldealerReturn").Rows(0)("courierID") = cmbCourier.SelectedValue
        Catch ex As Exception
            ' The error goes to the caller. Changes already made to both datasets before the
            ' failure stay in place.
            Throw (ex)
        End Try
    End Sub
End Class
