' Reverses the receipt of tracked items on a goods-received note for one purchase-order line, in
' two variants. Each variant takes the ticked rows of the grid's backing table (dv.Table),
' filtered by PO detail, item status and optionally batch. It stops if CheckDespatchedItems fails,
' if any item is already used, or if the server's deallocation check refuses. Otherwise it deletes
' the rows from the grid table and from tblTrackableItem in mdsReceivedProducts, lowers the
' received counts, calls UpdateInventoryForUndoReceive once for the whole quantity and once per
' location/container pair, and then recalculates outstanding. The second variant books the whole
' count to one location taken from the product's first status-1 trackable item, where the first
' variant tallies each item's own location.
Option Compare Text
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports Salestar.Reports
Imports Salestar.Reports.cClass
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports Calritro.View.Common.Business_objects
Imports Calritro.View.Common
Imports System.Windows.Forms.DataGridViewCheckBoxColumn
Imports Calritro.View.Commission
Imports System.Data.SqlClient
Imports callarel.frmJobDetails
Imports callarel.frmCustomerConnect.ReferredCustomer

#Region "Receiving Advance functions "
Partial Public Class frmReceiveAdvance
    Inherits frmBase

    ''' <summary>
    ''' Returns False only on the used-item and pick-list refusals. Every other path, including the
    ''' despatched check and a caught exception, leaves the untyped result at its default of
    ''' Nothing.
    ''' </summary>
    Private Function UndoReceiveTrackableItem()
        Try
            Dim dvDelete As DataView
            ' dvDelete wraps the same table as dv, so the Select and Delete calls below act on the
            ' rows the grid is bound to.
            dvDelete = New DataView(dv.Table)
            dvDelete.AllowDelete = True
            ' CheckDespatchedItems runs before any row is read or deleted, so a failure here
            ' leaves everything untouched.
            If CheckDespatchedItems(dvDelete) = False Then
                Exit Function
            End If
            Dim drSerialNumber() As DataRow
            ' Four filters are possible. The batch checkbox limits the rows to the typed batch,
            ' and POReserved widens the status to 1 or 2 instead of 1 only. Selected = 1 always
            ' restricts the rows to ticked ones.
            If chkBatchNumber.Checked = True Then
                If POReserved = True Then
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID= 1 OR ItemStatusID= 2) AND BatchNumber = '" + cmbBatchNumber.Text.Trim() + "'")
                Else
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND BatchNumber = '" + cmbBatchNumber.Text.Trim() + "'")
                End If

            Else
                If POReserved = True Then
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID= 1 OR ItemStatusID= 2)")
                Else
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1")
                End If

            End If
            ' When nothing matches, the only effect is resetting AllowDelete at the end.
            If drSerialNumber.Length > 0 Then
                Dim drSerialNumbers() As DataRow
                If chkBatchNumber.Checked = True Then
                    ' A narrower set than drSerialNumber: only status 1 and only rows with a saved
                    ' TrackableItemID. Its count, literCount, is the quantity sent to the server
                    ' check, so TempID-only rows and status-2 rows are not counted there.
                    drSerialNumbers = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL  AND BatchNumber = '" + cmbBatchNumber.Text.Trim() + "'")
                Else
                    drSerialNumbers = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL")
                End If

                Dim literCount As Integer = drSerialNumbers.Length

                Dim drUsedItms() As DataRow
                ' This check has no batch filter, so a used status-1 item anywhere on the PO line
                ' blocks the undo even when a batch is chosen.
                drUsedItms = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL AND bItemUsed=True")

                If drUsedItms.Length > 0 Then
                    Dim strAlr As String = ""
                    Dim iRows As Integer
                    ' Builds a comma-led list and then strips the first character. For example,
                    ' IDs 7 and 9 give ",7,9" and then "7,9". The Remove call is reached only when
                    ' at least one row exists.
                    For iRows = 0 To drUsedItms.Length - 1
                        strAlr = strAlr & "," & drUsedItms(iRows)("TrackableItemID")
                    Next
                    strAlr = strAlr.Remove(0, 1)
                    Dim textmsg As String = "Cannot undo receive item(s)" & CreateItemTrakcbleDetails(strAlr) & "."
                    MessageBox.Show(textmsg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                If literCount > 0 Then
                    ' SetQtysEffectedNow runs before RemovedQtyFromThisGRN is read from the
                    ' product row.
                    SetQtysEffectedNow()
                    Dim removeQty As Integer = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)("RemovedQtyFromThisGRN")
                    ' The server is asked about the earlier removed quantity plus this undo. For
                    ' example, 3 removed before and 2 now asks whether 5 can be deallocated for
                    ' this product, site and dealer.
                    Dim result As Boolean = oWS.CheckIsRemovableForDeallocation(miProductID, removeQty + literCount, cSession.LogedInSiteID, cSession.DealerCode)
                    If result = False Then
                        Dim strpaid As String = ""
                        Dim iRows As Integer
                        For iRows = 0 To drSerialNumbers.Length - 1
                            strpaid = strpaid & "," & drSerialNumbers(iRows)("TrackableItemID")
                        Next
                        strpaid = strpaid.Remove(0, 1)
                        Dim textmsg As String = "Pick list is printed.Cannot undo receive item(s)" & CreateItemTrakcbleDetails(strpaid) & "."
                        MessageBox.Show(textmsg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

                ' dsLocation holds one row per LocationID/ContainerID pair with a running count. A
                ' null ContainerID is stored as 0 so that later lookups can match it in the filter
                ' string.
                Dim dsLocation As New DataSet
                dsLocation.Tables.Add()
                dsLocation.Tables(0).Columns.Add("LocationID") ' All reserved item's reservation needed to cancel so condider all items   
                dsLocation.Tables(0).Columns.Add("ContainerID") ' All reserved item's reservation needed to cancel so condider all items   

                dsLocation.Tables(0).Columns.Add("Quantity")
                Dim dr As DataRow


                Dim i As Integer
                For i = 0 To drSerialNumber.Length - 1

                    ' Unsaved items are matched in tblTrackableItem by TempID and saved ones by
                    ' TrackableItemID. Both branches then tally and delete the same way, and both
                    ' index the first match directly.
                    If drSerialNumber(i)("TrackableItemID") Is DBNull.Value Then
                        Dim drtracktable() As DataRow
                        drtracktable = mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drSerialNumber(i)("TempID")) ' table for storing the temp details when reserved object 
                        Dim drLocation() As DataRow
                        drLocation = dsLocation.Tables(0).Select("LocationID=" & drtracktable(0)("LocationID") & " And ContainerID=" & IIf(IsDBNull(drtracktable(0)("ContainerID")), 0, drtracktable(0)("ContainerID")))
                        If drLocation.Length > 0 Then
                            ' Repeat pairs only raise the count, so three items in one container
                            ' give one row with Quantity 3.
                            drLocation(0)("Quantity") += 1
                        Else
                            dr = dsLocation.Tables(0).NewRow
                            dr("LocationID") = drtracktable(0)("LocationID")
                            dr("ContainerID") = IIf(IsDBNull(drtracktable(0)("ContainerID")), 0, drtracktable(0)("ContainerID"))
                            dr("Quantity") = 1
                            dsLocation.Tables(0).Rows.Add(dr)
                        End If

                        ' Each pair is deleted through DataRow.Delete, the tracking row first and
                        ' then the grid row. Rows not yet accepted disappear, and the others stay
                        ' marked as deleted.
                        drtracktable(0).Delete()
                        drSerialNumber(i).Delete()
                    Else
                        Dim drtracktable() As DataRow
                        drtracktable = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drSerialNumber(i)("TrackableItemID")) ' table for storing the temp details when reserved object 
                        Dim drLocation() As DataRow
                        drLocation = dsLocation.Tables(0).Select("LocationID=" & drtracktable(0)("LocationID") & " And ContainerID=" & IIf(IsDBNull(drtracktable(0)("ContainerID")), 0, drtracktable(0)("ContainerID")))
                        If drLocation.Length > 0 Then
                            drLocation(0)("Quantity") += 1
                        Else
                            dr = dsLocation.Tables(0).NewRow
                            dr("LocationID") = drtracktable(0)("LocationID")
                            dr("ContainerID") = IIf(IsDBNull(drtracktable(0)("ContainerID")), 0, drtracktable(0)("ContainerID"))
                            dr("Quantity") = 1
                            dsLocation.Tables(0).Rows.Add(dr)
                        End If

                        drtracktable(0).Delete()
                        drSerialNumber(i).Delete()

                    End If

                Next i
                Dim drv As DataRowView
                Dim bm As CurrencyManager
                Dim drGRN() As DataRow
                Dim drProduct As DataRow
                ' The product row comes from the current row of the product grid's
                ' CurrencyManager, while the checks above used miProductID.
                bm = CType(Me.BindingContext.Item(dgvProductDetails.DataSource), CurrencyManager)
                drv = CType(bm.Current, DataRowView)
                drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drv("ProductID"))(0)
                Dim l_iPurchaseOrderDetailID As Integer = CType(drProduct("PurchaseOrderDetailID"), Integer)
                ' The location stays -1 when the PO line has no GRN detail row, and a null
                ' StoreLocationID becomes 0.
                Dim lLocationID As Integer = -1 ' to update stock when undo old PO
                drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & l_iPurchaseOrderDetailID)
                Dim drGrnDetail As DataRow
                If drGRN.Length = 0 Then
                    ' In the no-match case the new row is neither filled nor added to
                    ' tblGRNDetail.
                    drGrnDetail = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                Else
                    drGrnDetail = drGRN(0)
                    drGrnDetail("GRNID") = miGRNID
                    drGrnDetail("PurchaseOrderDetailID") = l_iPurchaseOrderDetailID
                    drGrnDetail("ProductID") = drProduct("ProductID")
                    drGrnDetail("SupplierID") = drProduct("SupplierID")
                    ' The GRN detail's QtyReceived drops by the number of undone rows, but only
                    ' when it already holds a value.
                    If (drGrnDetail("QtyReceived") Is DBNull.Value) = False Then drGrnDetail("QtyReceived") = drGrnDetail("QtyReceived") - (drSerialNumber.Length)
                    drGrnDetail("Note") = ""
                    drGrnDetail("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    drGrnDetail("bNotInPO") = drProduct("bNotInPO")
                    lLocationID = If(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End If
                Dim bIsSupply As Boolean = True ' as discussed always so supply items 
                ' iOutQtyLoc is the received total after the undo, and iQtyTobeEffected is the
                ' part of the undo that falls below the net order (order minus disregarded). For
                ' order 10, received 12 and undo 3, 10-9=1 gives 1. For received 8 and undo 3 the
                ' result is 3. For received 12 and undo 1, 10-11 is not positive, so the result is
                ' 0.
                Dim iOutQtyLoc As Integer = drProduct("TotalReceived") - drSerialNumber.Length
                Dim iQtyTobeEffected As Integer

                If (drProduct("OrderQuantity") - drProduct("TotalDisregarded") - iOutQtyLoc <= 0) Then
                    iQtyTobeEffected = 0
                Else
                    If (drProduct("OrderQuantity") - drProduct("TotalDisregarded") < drProduct("TotalReceived")) Then
                        iQtyTobeEffected = drProduct("OrderQuantity") - drProduct("TotalDisregarded") - iOutQtyLoc
                    Else
                        iQtyTobeEffected = drSerialNumber.Length
                    End If
                End If
                ' Both counters drop by every undone row, status-2 rows included, and this happens
                ' after iQtyTobeEffected has read the old TotalReceived.
                drProduct("QTYReceived") = drProduct("QTYReceived") - drSerialNumber.Length
                drProduct("TotalReceived") = drProduct("TotalReceived") - drSerialNumber.Length
                ' The first inventory call covers the full quantity at the GRN store location and
                ' passes the supply flag and the effected quantity.
                UpdateInventoryForUndoReceive(drSerialNumber.Length, drProduct("ProductID"), lLocationID, l_iPurchaseOrderDetailID, bIsSupply, iQtyTobeEffected) ' Inventory update also for quantity 

                Dim dr1 As DataRow
                For Each dr1 In dsLocation.Tables(0).Rows
                    ' One further call per tallied location/container pair, with supply off, an
                    ' effected quantity of 0 and the extra True flag, cancels the reservations per
                    ' the field comments above.
                    UpdateInventoryForUndoReceive(dr1("Quantity"), drProduct("ProductID"), CInt(dr1("LocationID")), l_iPurchaseOrderDetailID, False, 0, True, CInt(dr1("ContainerID")))
                Next
                ' Runs last so that it sees the lowered TotalReceived and QTYReceived.
                CalculateOutstanding(drProduct)

            End If

            ' Reached only on the normal path. The view is local, so it goes out of scope either
            ' way.
            dvDelete.AllowDelete = False
        Catch ex As Exception
            ' Rows deleted before a failure stay deleted, and the function then returns Nothing.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Follows the same checks and quantity updates as UndoReceiveTrackableItem. It differs in
    ''' showing the used-item refusal through frmWebSaleMessage, listing no IDs in the pick-list
    ''' message, booking all items to one location, and deleting tracking rows only when they are
    ''' found.
    ''' </summary>
    Private Function UndoReceiveTrackableItemForLargeStock()
        Try
            Dim dvDelete As DataView
            dvDelete = New DataView(dv.Table)
            dvDelete.AllowDelete = True
            ' As in the first variant, a False here exits with Nothing before any filtering.
            If CheckDespatchedItems(dvDelete) = False Then
                Exit Function
            End If
            Dim drSerialNumber() As DataRow
            If chkBatchNumber.Checked = True Then
                If POReserved = True Then
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID= 1 OR ItemStatusID= 2) AND BatchNumber = '" + cmbBatchNumber.Text.Trim() + "'")
                Else
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND BatchNumber = '" + cmbBatchNumber.Text.Trim() + "'")
                End If

            Else
                If POReserved = True Then
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID= 1 OR ItemStatusID= 2)")
                Else
                    drSerialNumber = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1")
                End If

            End If
            If drSerialNumber.Length > 0 Then
                Dim drSerialNumbers() As DataRow
                If chkBatchNumber.Checked = True Then
                    drSerialNumbers = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL  AND BatchNumber = '" + cmbBatchNumber.Text.Trim() + "'")
                Else
                    drSerialNumbers = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL")
                End If

                Dim literCount As Integer = drSerialNumbers.Length

                Dim drUsedItms() As DataRow
                drUsedItms = dvDelete.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL AND bItemUsed=True")

                ' Used items are detected across the whole PO line, with no batch filter, the same
                ' as in the first variant.
                If drUsedItms.Length > 0 Then
                    Dim strAlr As String = ""
                    Dim iRows As Integer
                    For iRows = 0 To drUsedItms.Length - 1
                        strAlr = strAlr & "," & drUsedItms(iRows)("TrackableItemID")
                    Next
                    strAlr = strAlr.Remove(0, 1)
                    Dim textmsg As String = "Cannot undo receive item(s)" & CreateItemTrakcbleDetails(strAlr) & "."
                    ' The message is shown modally with bIsWarning False, and the form is disposed
                    ' right after it closes.
                    Dim frmWarning As New frmWebSaleMessage
                    frmWarning.sText = textmsg
                    frmWarning.bIsWarning = False
                    frmWarning.ShowDialog()
                    frmWarning.Dispose()
                    Return False
                End If

                ' literCount again counts only saved status-1 items, so an undo made up only of
                ' TempID or status-2 rows skips the server check.
                If literCount > 0 Then
                    SetQtysEffectedNow()
                    Dim removeQty As Integer = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)("RemovedQtyFromThisGRN")
                    Dim result As Boolean = oWS.CheckIsRemovableForDeallocation(miProductID, removeQty + literCount, cSession.LogedInSiteID, cSession.DealerCode)
                    If result = False Then
                        ' Unlike the first variant, the pick-list refusal names no items.
                        Dim textmsg As String = "Pick list is printed.Cannot undo receive item(s)"
                        MessageBox.Show(textmsg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

                Dim dsLocation As New DataSet
                dsLocation.Tables.Add()
                dsLocation.Tables(0).Columns.Add("LocationID") ' All reserved item's reservation needed to cancel so condider all items   
                dsLocation.Tables(0).Columns.Add("ContainerID") ' All reserved item's reservation needed to cancel so condider all items   

                dsLocation.Tables(0).Columns.Add("Quantity")
                Dim dr As DataRow

                ' The PO detail comes from the first selected row and the product from its GRN
                ' detail row. The location and container come from the first status-1 tracking row
                ' of that product, and the whole count is booked there. For example, 5 items
                ' spread over two containers become one row with Quantity 5.
                Dim l_ipodetailid As Integer
                l_ipodetailid = CInt(drSerialNumber(0)("POdetailid"))
                Dim l_iproductID As Integer
                l_iproductID = CInt(mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailid = " & l_ipodetailid)(0)("ProductID"))
                dr = dsLocation.Tables(0).NewRow
                ' The same Select runs up to three times and each time reads the first match, so
                ' at least one status-1 tracking row must exist. This tally is built before the
                ' loop deletes any tracking rows.
                dr("LocationID") = mdsReceivedProducts.Tables("tblTrackableItem").Select("Productid = " & l_iproductID & " and ItemStatusID = 1 ")(0)("LocationID")
                dr("ContainerID") = IIf(IsDBNull(mdsReceivedProducts.Tables("tblTrackableItem").Select("Productid = " & l_iproductID & " and ItemStatusID = 1 ")(0)("ContainerID")), 0, mdsReceivedProducts.Tables("tblTrackableItem").Select("Productid = " & l_iproductID & " and ItemStatusID = 1 ")(0)("ContainerID"))
                dr("Quantity") = drSerialNumber.Length
                dsLocation.Tables(0).Rows.Add(dr)


                Dim i As Integer
                For i = 0 To drSerialNumber.Length - 1

                    If drSerialNumber(i)("TrackableItemID") Is DBNull.Value Then
                        Dim drtracktable() As DataRow
                        drtracktable = mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drSerialNumber(i)("TempID")) ' table for storing the temp details when reserved object 
                        ' A missing tracking row is skipped here rather than indexed.
                        If drtracktable.Length > 0 Then
                            drtracktable(0).Delete()
                        End If

                    Else
                        Dim drtracktable() As DataRow
                        drtracktable = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drSerialNumber(i)("TrackableItemID")) ' table for storing the temp details when reserved object 
                        If drtracktable.Length > 0 Then
                            drtracktable(0).Delete()
                        End If

                    End If
                    ' The grid row is deleted whether or not a tracking row was found.
                    drSerialNumber(i).Delete()
                Next i
                Dim drv As DataRowView
                Dim bm As CurrencyManager
                Dim drGRN() As DataRow
                Dim drProduct As DataRow
                ' As in the first variant, the product row is taken from the product grid's
                ' current row rather than from miProductID.
                bm = CType(Me.BindingContext.Item(dgvProductDetails.DataSource), CurrencyManager)
                drv = CType(bm.Current, DataRowView)
                drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drv("ProductID"))(0)
                Dim l_iPurchaseOrderDetailID As Integer = CType(drProduct("PurchaseOrderDetailID"), Integer)
                Dim lLocationID As Integer = -1 ' to update stock when undo old PO
                drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & l_iPurchaseOrderDetailID)
                Dim drGrnDetail As DataRow
                ' When there is no GRN detail row, lLocationID keeps -1 for the supply update
                ' below.
                If drGRN.Length = 0 Then
                    drGrnDetail = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                Else
                    drGrnDetail = drGRN(0)
                    drGrnDetail("GRNID") = miGRNID
                    drGrnDetail("PurchaseOrderDetailID") = l_iPurchaseOrderDetailID
                    drGrnDetail("ProductID") = drProduct("ProductID")
                    drGrnDetail("SupplierID") = drProduct("SupplierID")
                    If (drGrnDetail("QtyReceived") Is DBNull.Value) = False Then drGrnDetail("QtyReceived") = drGrnDetail("QtyReceived") - (drSerialNumber.Length)
                    drGrnDetail("Note") = ""
                    drGrnDetail("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    drGrnDetail("bNotInPO") = drProduct("bNotInPO")
                    lLocationID = If(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End If
                Dim bIsSupply As Boolean = True ' as discussed always so supply items 
                ' Uses the same net-order arithmetic as the first variant. For order 10,
                ' disregarded 2, received 9 and undo 4, iOutQtyLoc is 5, 8-5=3, and 8<9 gives 3.
                Dim iOutQtyLoc As Integer = drProduct("TotalReceived") - drSerialNumber.Length
                Dim iQtyTobeEffected As Integer

                If (drProduct("OrderQuantity") - drProduct("TotalDisregarded") - iOutQtyLoc <= 0) Then
                    iQtyTobeEffected = 0
                Else
                    If (drProduct("OrderQuantity") - drProduct("TotalDisregarded") < drProduct("TotalReceived")) Then
                        iQtyTobeEffected = drProduct("OrderQuantity") - drProduct("TotalDisregarded") - iOutQtyLoc
                    Else
                        iQtyTobeEffected = drSerialNumber.Length
                    End If
                End If
                drProduct("QTYReceived") = drProduct("QTYReceived") - drSerialNumber.Length
                drProduct("TotalReceived") = drProduct("TotalReceived") - drSerialNumber.Length
                ' The supply-side call uses the GRN store location and the effected quantity
                ' worked out above.
                UpdateInventoryForUndoReceive(drSerialNumber.Length, drProduct("ProductID"), lLocationID, l_iPurchaseOrderDetailID, bIsSupply, iQtyTobeEffected) ' Inventory update also for quantity 

                Dim dr1 As DataRow
                For Each dr1 In dsLocation.Tables(0).Rows
                    ' This loop makes exactly one call, because dsLocation has a single row
                    ' holding the whole count.
                    UpdateInventoryForUndoReceive(dr1("Quantity"), drProduct("ProductID"), CInt(dr1("LocationID")), l_iPurchaseOrderDetailID, False, 0, True, CInt(dr1("ContainerID")))
                Next
                ' Outstanding is recalculated from the product row after both inventory updates.
                CalculateOutstanding(drProduct)

            End If

            dvDelete.AllowDelete = False
        Catch ex As Exception
            ' A failed Select, such as a missing status-1 tracking row, ends up here after any
            ' earlier deletions, and the function returns Nothing.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class
#End Region
