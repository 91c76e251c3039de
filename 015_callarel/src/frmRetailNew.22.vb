' Moves stock in the form's in-memory inventory tables when a sale order line for one product is
' processed, and records each move through InventoryAuditAdd. dtInventory holds the site-level row
' (LocationID null) and per-location stock rows that the method updates in place, while
' dtInventoryClone receives rows carrying the amount each location changes by. A negative quantity
' takes one of two reversal branches, chosen by whether dtSaleOrderDetailReturn is set, and
' returns early. Otherwise the method records reservations or layaway holds, draws the quantity
' from available locations in IsDefault order, and logs any unmet remainder as a discrepancy at
' iDefaultLocationID. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.DB
Imports Calritro.View.Common


Partial Public Class frmRetailNew
    Inherits frmBase

    'Inventory Changes
    'Inventory Changes

    'Inventory Changes
   
    'Inventory Changes

    ''' <summary>
    ''' Process intenal inventory logic
    ''' </summary>
    Private Sub InventoryAdd(ByVal iProductID As Integer, ByVal iQty As Integer, Optional ByVal iTrackableItemID As Integer = 0, Optional ByVal iReservedQty As Integer = 0, Optional ByVal ydtSaleOrderItem As Integer = 0, Optional ByVal counts As Integer = 0)
        Try
            Dim iQtyInStock As Integer
            Dim iQtyReserved As Integer
            Dim drInventory() As DataRow
            Dim drInventoryWhereLocationNotSet() As DataRow
            Dim drInventoryWhereLocationSet() As DataRow
            ' The site is iFullfilmentSiteID when it is non-zero, otherwise the logged-in site;
            ' every lookup and new row below makes the same choice, so they must stay in step for
            ' the rows to match each other.
            drInventory = dtInventory.Select("ProductID=" & iProductID & _
            "and SiteID =" & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID) & " and LocationID is null", "IsDefault DESC")
            drInventoryWhereLocationNotSet = dtInventory.Select("ProductID=" & iProductID & _
            "and SiteID =" & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID) & " and LocationID is null", "IsDefault DESC")
            ' The first site-level row (highest IsDefault first) supplies the stock and
            ' reservation figures; iQtyInStock is read again at the sale-order-item check below
            ' and stays 0 when no such row exists.
            If drInventoryWhereLocationNotSet.Length > 0 Then
                iQtyReserved = IIf(IsDBNull(drInventoryWhereLocationNotSet(0)("QtyReserved")), 0, drInventoryWhereLocationNotSet(0)("QtyReserved"))
                iQtyInStock = IIf(IsDBNull(drInventoryWhereLocationNotSet(0)("QtyInStock")), 0, drInventoryWhereLocationNotSet(0)("QtyInStock"))

                iQtyReserved = iQtyReserved - iReservedQty
            Else
                ' With no site-level row yet, an empty one is added to both tables so the
                ' reservation step below finds a row to update and the clone carries a matching
                ' record.
                Dim drInv As DataRow
                drInv = dtInventory.NewRow
                With drInv
                    .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                    .Item("LocationID") = DBNull.Value
                    .Item("ProductID") = iProductID
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                End With
                dtInventory.Rows.Add(drInv)

                drInv = dtInventoryClone.NewRow
                With drInv
                    .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                    .Item("LocationID") = DBNull.Value
                    .Item("ProductID") = iProductID
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                End With
                dtInventoryClone.Rows.Add(drInv)
            End If
            ' Only rows with a positive LocationID that are marked available for sale can supply
            ' stock; IsDefault DESC puts the default location first, so it is drawn from first.
            drInventoryWhereLocationSet = dtInventory.Select("ProductID=" & iProductID & _
         "and SiteID =" & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID) & " and LocationID > 0 and isAvailableForSale=true", "IsDefault DESC")

            ' Reversal without a return table: one clone row is written per sale order detail row
            ' for the product, all at the trackable item's location.
            If iQty < 0 AndAlso dtSaleOrderDetailReturn Is Nothing Then
                Dim iTrackableLocationID As Integer
                iTrackableLocationID = GetTrackableLocationID(iTrackableItemID, True)
                Dim sTempDRS() As DataRow
                sTempDRS = dtSaleOrderDetail.Select("ProductID=" & iProductID)
                Dim i As Integer
                Dim dr As DataRow
                Dim iQty1 As Integer
                For i = 0 To sTempDRS.Length - 1
                    dr = sTempDRS(i)
                    Dim drInv As DataRow
                    drInv = dtInventoryClone.NewRow
                    With drInv
                        .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                        .Item("LocationID") = iTrackableLocationID
                        .Item("ProductID") = iProductID

                        ' An untracked product moves by the negated detail Quantity; a tracked
                        ' item always moves by exactly 1.
                        .Item("QtyInStock") = IIf(iTrackableItemID = 0, -dr("Quantity"), 1)
                        iQty1 = 1

                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                    End With
                    dtInventoryClone.Rows.Add(drInv)
                    InventoryAuditAdd(iProductID, iTrackableLocationID, IIf(iTrackableItemID <> 0, 1, -dr("Quantity")), InventoryConfig.TransactionType.NLGoodsSaleOrder, iSaleOrderID, InventoryConfig.StockMovementType.OutGoing, iQty1, iTrackableItemID)
                    ' A tracked item is a single unit, so only the first matching detail row is
                    ' applied.
                    If iTrackableItemID <> 0 Then Exit Sub

                Next
                ' Returning here skips the reservation, allocation and discrepancy steps entirely.
                Exit Sub

            ElseIf iQty < 0 AndAlso dtSaleOrderDetailReturn IsNot Nothing Then
                Dim iTrackableLocationID As Integer
                iTrackableLocationID = GetTrackableLocationID(iTrackableItemID, True)
                Dim sTempDRS() As DataRow
                ' For a tracked item the return rows are narrowed to those returned to that item's
                ' location.
                sTempDRS = dtSaleOrderDetailReturn.Select("ProductID=" & iProductID & IIf(iTrackableItemID <> 0, " and ReturnLocationID=" & iTrackableLocationID, ""))
                Dim i As Integer
                Dim dr As DataRow
                Dim iTrname As Integer
                For i = 0 To sTempDRS.Length - 1
                    dr = sTempDRS(i)
                    Dim drInv As DataRow
                    drInv = dtInventoryClone.NewRow
                    With drInv
                        .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                        .Item("LocationID") = IIf(iTrackableItemID <> 0, iTrackableLocationID, dr("ReturnLocationID"))
                        .Item("ProductID") = iProductID
                        ' A null or zero ReturnStatusID sends the quantity to QtyReturnPool; any
                        ' other status puts it straight back into QtyInStock.
                        If IIf(IsDBNull(dr("ReturnStatusID")), 0, dr("ReturnStatusID")) = 0 Then
                            .Item("QtyReturnPool") = IIf(iTrackableItemID = 0, dr("Quantity"), 1)
                            iTrname = InventoryConfig.TransactionType.NLGoodsSaleOrder
                        Else
                            .Item("QtyInStock") = IIf(iTrackableItemID = 0, dr("Quantity"), 1)
                            iTrname = InventoryConfig.StockMovementType.OutGoing
                        End If

                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                    End With
                    dtInventoryClone.Rows.Add(drInv)
                    ' The audit uses the return row's ReturnLocationID and records incoming stock,
                    ' whichever column was changed above.
                    InventoryAuditAdd(iProductID, dr("ReturnLocationID"), IIf(iTrackableItemID <> 0, 1, dr("Quantity")), InventoryConfig.TransactionType.NLGoodsSaleOrder, iSaleOrderID, InventoryConfig.StockMovementType.InCommingStock, iTrname, iTrackableItemID)
                    If iTrackableItemID <> 0 Then Exit Sub
                Next
                Exit Sub
            End If

            If iReservedQty > 0 Or bIsLayawaySale Then
                ' The lookup is repeated so it also sees a site-level row created at the start of
                ' this call.
                drInventoryWhereLocationNotSet = dtInventory.Select("ProductID=" & iProductID & _
                   "and SiteID =" & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID) & " and LocationID is null", "IsDefault DESC")
                If drInventoryWhereLocationNotSet.Length > 0 Then
                    Dim drInv As DataRow
                    drInv = dtInventoryClone.NewRow
                    With drInv
                        .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                        .Item("LocationID") = drInventoryWhereLocationNotSet(0)("LocationID")
                        .Item("ProductID") = drInventoryWhereLocationNotSet(0)("ProductID")
                        If iReservedQty > 0 Then
                            ' The new clone row starts with a null QtyReserved, so it holds the
                            ' negated reservation; e.g. iReservedQty 2 gives -2, and a site row
                            ' with QtyReserved 5 drops to 3.
                            .Item("QtyReserved") = IIf(IsDBNull(.Item("QtyReserved")), 0, .Item("QtyReserved")) + iReservedQty * -1

                            If IsDBNull(drInventoryWhereLocationNotSet(0)("QtyReserved")) Then
                                drInventoryWhereLocationNotSet(0)("QtyReserved") = .Item("QtyReserved")
                            Else
                                drInventoryWhereLocationNotSet(0)("QtyReserved") += .Item("QtyReserved")
                            End If

                        End If
                        If bIsLayawaySale Then
                            ' For layaway the sale quantity is added on top of any reservation
                            ' change already written to this row, and that combined figure is then
                            ' added to the site row.
                            .Item("QtyReserved") = IIf(IsDBNull(.Item("QtyReserved")), 0, .Item("QtyReserved")) + iQty

                            If IsDBNull(drInventoryWhereLocationNotSet(0)("QtyReserved")) Then
                                drInventoryWhereLocationNotSet(0)("QtyReserved") = .Item("QtyReserved")
                            Else
                                drInventoryWhereLocationNotSet(0)("QtyReserved") += .Item("QtyReserved")
                            End If
                        End If
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                        ' When a sale order item id is given and counts is 0, the reservation is
                        ' recomputed from stock: e.g. iQtyInStock 5 with 2 dtSaleOrderItem rows
                        ' for that detail gives QtyReserved -3. Only the clone row takes this
                        ' value; the site row keeps the adjustment already applied above.
                        If ydtSaleOrderItem > 0 AndAlso counts = 0 Then
                            Dim c As Integer = dtSaleOrderItem.Select("SaleOrderDetailID=" & ydtSaleOrderItem).Count
                            If iQtyInStock > c Then
                                Dim gc As Integer = 0
                                gc = Convert.ToInt32(iQtyInStock) - Convert.ToInt32(c)
                               
                                .Item("QtyReserved") = 0 - gc
                            End If

                        End If

                        dtInventoryClone.Rows.Add(drInv)
                        ' Only a tracked layaway item gets an audit for the reservation, written
                        ' with location 0 and the clone row's QtyReserved.
                        If bIsLayawaySale And iTrackableItemID > 0 Then

                            InventoryAuditAdd(iProductID, 0, drInv("QtyReserved"), InventoryConfig.TransactionType.NLGoodsSaleOrder, iSaleOrderID, InventoryConfig.StockMovementType.OutGoing, IIf(bIsLayawaySale, InventoryConfig.StockMovementType.Accepted, InventoryConfig.StockMovementType.InCommingStock), iTrackableItemID)

                        End If

                    End With

                End If
            End If
            ' Throws when the product is absent from the cached tblProduct table, since element 0
            ' of an empty result is read.
            Dim iProductTypeID As Integer = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & iProductID)(0)("ProductTypeID")
            ' For product type 20 with IsVoucherMeAllowed set, another pair of empty site-level
            ' rows is added to both tables, as at the start.
            If IsVoucherMeAllowed = True AndAlso iProductTypeID = 20 Then
                Dim drInv As DataRow
                drInv = dtInventory.NewRow
                With drInv
                    .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                    .Item("LocationID") = DBNull.Value
                    .Item("ProductID") = iProductID
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                End With
                dtInventory.Rows.Add(drInv)

                drInv = dtInventoryClone.NewRow
                With drInv
                    .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                    .Item("LocationID") = DBNull.Value
                    .Item("ProductID") = iProductID
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                End With
                dtInventoryClone.Rows.Add(drInv)
            End If


            Dim iQuantityCancelled As Integer
            ' The quantity still to be drawn from locations is reduced by the discrepancy quantity
            ' for the product; the original iQty is not kept.
            iQuantityCancelled = GetDiscrepancyQty(iProductID)
            iQty = iQty - iQuantityCancelled
            Dim dr1 As DataRow
            For Each dr1 In drInventoryWhereLocationSet
                ' Allocation stops as soon as the full quantity has been covered.
                If iQty = 0 Then Exit For
                ' An untracked product can draw from any available location; a tracked item only
                ' from the location GetTrackableLocationID reports for it. VB And and Or evaluate
                ' both operands, so GetTrackableLocationID is called for every row either way.
                If (iTrackableItemID > 0 And dr1("LocationID") = GetTrackableLocationID(iTrackableItemID, False)) Or _
                iTrackableItemID = 0 Then
                    Dim QtyInStocks, iQtyInStocks As Integer
                    QtyInStocks = dr1("QtyInStock")
                    If QtyInStocks > 0 Then
                        iQtyReserved = 0
                    Else
                        iQtyReserved = QtyInStocks * -1
                    End If
                    ' Takes the whole remainder if the row can cover it, otherwise takes all of
                    ' the row's positive stock and carries the rest on; an empty or negative row
                    ' yields -1 and is skipped. E.g. needing 5 with stocks 3 then 10: the first
                    ' row gives 3 (2 left), the second gives 2 and iQty becomes 0.
                    If QtyInStocks - iQty >= 0 Then iQtyInStocks = iQty : iQty = 0 Else If QtyInStocks > 0 Then iQtyInStocks = QtyInStocks : iQty = iQty - QtyInStocks Else iQtyInStocks = -1
                    ' Stock is only drawn here for non-layaway sales; layaway holds are recorded
                    ' in the reservation step above.
                    If iQtyInStocks > 0 And Not bIsLayawaySale Then
                        Dim drInventoryDR() As DataRow
                        ' An existing clone row for this product and location is updated rather
                        ' than duplicated, so several lines of the same product accumulate into
                        ' one change row.
                        drInventoryDR = dtInventoryClone.Select("ProductID=" & iProductID & " and LocationID=" & dr1("LocationID"))
                        If drInventoryDR.Length > 0 Then
                            Dim drInv As DataRow
                            drInv = drInventoryDR(0)
                            ' A null QtyInStock is set to 0 first so the subtraction below does
                            ' not operate on DBNull.
                            drInv("QtyInStock") = IIf(IsDBNull(drInv("QtyInStock")), 0, drInv("QtyInStock"))
                            If bIsLayawaySale Then
                                drInv("QtyReserved") += iQtyInStocks
                            Else
                                drInv("QtyInStock") += iQtyInStocks * -1
                                dr1("QtyInStock") += iQtyInStocks * -1
                            End If

                        Else
                            ' With no clone row yet, a new one is created holding the negated
                            ' amount, and the same amount is subtracted from the dtInventory
                            ' location row.
                            Dim drInv As DataRow
                            drInv = dtInventoryClone.NewRow
                            With drInv
                                .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                                .Item("LocationID") = dr1("LocationID")
                                .Item("ProductID") = dr1("ProductID")
                                If bIsLayawaySale Then
                                    .Item("QtyReserved") = IIf(IsDBNull(.Item("QtyReserved")), 0, .Item("QtyReserved")) + iQtyInStocks
                                    dr1("QtyReserved") += .Item("QtyReserved")
                                Else
                                    .Item("QtyInStock") = IIf(IsDBNull(.Item("QtyInStock")), 0, .Item("QtyInStock")) + iQtyInStocks * -1
                                    dr1("QtyInStock") += .Item("QtyInStock")
                                End If
                                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                            End With
                            dtInventoryClone.Rows.Add(drInv)
                        End If
                        ' One audit entry is written per location drawn from, with the amount
                        ' taken from that location.
                        InventoryAuditAdd(iProductID, dr1("LocationID"), iQtyInStocks, InventoryConfig.TransactionType.NLGoodsSaleOrder, iSaleOrderID, InventoryConfig.StockMovementType.OutGoing, IIf(bIsLayawaySale, InventoryConfig.StockMovementType.Accepted, InventoryConfig.StockMovementType.InCommingStock), iTrackableItemID)
                    End If
                End If

            Next

            'Add new to default location
            If drInventoryWhereLocationSet.Length = 0 Then
                ' When no location can supply the product, a clone row at iDefaultLocationID is
                ' added, provided a site-level row exists; it carries QtyInStock 1 for layaway and
                ' 0 otherwise.
                Dim drInventoryDR() As DataRow
                drInventoryDR = dtInventory.Select("ProductID=" & iProductID & _
                "and SiteID =" & IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID) & " and LocationID is null", "IsDefault DESC")
                If drInventoryDR.Length > 0 Then
                    Dim drInv As DataRow
                    drInv = dtInventoryClone.NewRow
                    With drInv
                        .Item("SiteID") = IIf(iFullfilmentSiteID <> 0, iFullfilmentSiteID, cSession.LogedInSiteID)
                        .Item("LocationID") = iDefaultLocationID
                        .Item("ProductID") = iProductID
                        If bIsLayawaySale Then
                            .Item("QtyInStock") = 1

                        Else
                            .Item("QtyInStock") = 0
                        End If
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                    End With
                    dtInventoryClone.Rows.Add(drInv)
                End If
            End If

            'get back the cached qty
            If iTrackableItemID <> 0 Then
                ' For a tracked item the remaining quantity is replaced by the discrepancy
                ' quantity read earlier, so the step below logs that amount instead of any
                ' unallocated remainder.
                iQty = iQuantityCancelled
            End If

            ' Any quantity left over is logged only when a default location is configured;
            ' otherwise nothing further is recorded for it.
            If iQty > 0 Then
                If iDefaultLocationID > 0 Then 'Use default loc
                    Dim lStockDiscrepancyID As Integer
                    If iTrackableItemID = 0 Then
                        ' An untracked product gets a new discrepancy record for the remaining
                        ' quantity.
                        lStockDiscrepancyID = DiscrepancyAdd(iProductID, iQty)
                    Else
                        ' A tracked item reuses the StockDiscrepancyID of the last cached
                        ' discrepancy detail row for that item, and 0 if there is none.
                        Dim drwc() As DataRow = cSession.dsCache.Tables("tblStockDiscrepancyDetails").Select("TrackableItemID=" & iTrackableItemID)
                        Dim ik As Integer
                        For ik = 0 To drwc.Length - 1
                            Dim dr As DataRow = drwc(ik)
                            lStockDiscrepancyID = dr("StockDiscrepancyID")
                        Next
                    End If
                    ' Two audits are written for the same quantity at the default location: one
                    ' against the discrepancy id and one against the sale order.
                    InventoryAuditAdd(iProductID, iDefaultLocationID, iQty, 14, lStockDiscrepancyID, 0, 1, iTrackableItemID)
                    InventoryAuditAdd(iProductID, iDefaultLocationID, iQty, InventoryConfig.TransactionType.NLGoodsSaleOrder, iSaleOrderID, InventoryConfig.StockMovementType.OutGoing, IIf(bIsLayawaySale, InventoryConfig.StockMovementType.Accepted, InventoryConfig.StockMovementType.InCommingStock), iTrackableItemID)
                End If
            End If

        Catch ex As Exception
            ' Rethrowing with Throw ex passes the error to the caller but restarts its stack trace
            ' at this line.
            Throw ex
        End Try
    End Sub

End Class
