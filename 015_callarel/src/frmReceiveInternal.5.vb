' Undo receive, undo reject, disregard and undo disregard actions for the product selected in
' dgProduct are applied here to the in-memory DataSet mdsReceivableProduct. Most actions find the
' product's tblGRNDetail row by its DespatchDetailID and adjust its quantity columns. They then
' change the matching quantity on the product row and call CalculateOutstanding to refresh
' QTYOutstanding and Total. Inventory movements are never edited in place: each one is appended to
' tblInventory as a new row holding a signed delta, so an undo writes the opposite sign of the
' original movement. Any exception is rethrown to the caller.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the trackable items ticked in dv (Selected = 1) back to status 1, "In Stock". It then
    ''' lowers the rejected counts on the GRN detail and the product row by the number of ticked
    ''' items and books the reverse inventory movement.
    ''' </summary>
    Private Function UndoRejectTrackableItem()
        Try
            Dim dr As DataRow()
            Dim drProductList As DataRow
            Dim drGRNDetail() As DataRow
            Dim drReceiveItem As DataRow()
            Dim iLoop As Integer
            Dim iRejectQty As Integer
            Dim iDespatchDetailID As Integer
            Dim drTITempID() As DataRow
            Dim drTI() As DataRow
            Dim drDataRowView As DataRow
            ' Select returns an array snapshot, so its Length is the number of items being
            ' un-rejected even while the loop edits the rows.
            dr = dv.Table.Select("Selected = 1")
            If dr.Length > 0 Then
                iRejectQty = dr.Length
                For iLoop = 0 To dr.Length - 1
                    ' Items not yet saved have no TrackableItemID and are matched in
                    ' tblTrackableItem by TempID instead. Both the tracking row and the grid row
                    ' get the new status, so the grid shows it before saving. The lookup assumes a
                    ' match exists, because element 0 is read directly.
                    If dr(iLoop).Item("TrackableItemID") Is DBNull.Value Then
                        drTITempID = mdsReceivableProduct.Tables("tblTrackableItem").Select("TempID =" & dr(iLoop).Item("TempID"))
                        drTITempID(0).Item("ItemStatusID") = 1
                        dr(iLoop).Item("ItemStatusID") = 1
                        dr(iLoop).Item("ItemStatusname") = "In Stock"
                    Else
                        drTI = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID =" & dr(iLoop).Item("TrackableItemID"))
                        drTI(0).Item("ItemStatusID") = 1
                        dr(iLoop).Item("ItemStatusID") = 1
                        dr(iLoop).Item("ItemStatusname") = "In Stock"
                    End If
                Next
                ' The product row is the one currently selected in the grid.
                drProductList = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
                iDespatchDetailID = CType(drProductList.Item("DespatchDetailID"), Integer)
                drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
                ' A GRN detail row must exist for the despatch detail; with none, indexing the
                ' empty array throws and the exception reaches the caller. A null QtyRejected
                ' becomes the negated count, e.g. 3 items give -3; otherwise 5 rejected minus 3
                ' gives 2.
                With drGRNDetail(0)
                    If .Item("QtyRejected") Is DBNull.Value Then
                        .Item("QtyRejected") = iRejectQty * -1
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") - iRejectQty
                    End If
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With

                ' Records the undone reject as -n in the return pool at the default return
                ' location and +n in stock at the GRN detail's store location. For example, 2
                ' items give -2 and +2.
                Me.UpdateInventoryForNonUndoTrackableReject(CInt(drProductList.Item("ProductID")), Me.iDefaultReturnLocationID, True, 0, dr.Length)
                ' The product row is kept in step with the GRN detail, and CalculateOutstanding
                ' then refreshes its outstanding and total from the new figures.
                drProductList.Item("QTYRejected") = drProductList.Item("QTYRejected") - iRejectQty
                CalculateOutstanding(drProductList)

                ' Reading a field of a deleted DataRow throws, so rows already deleted from the
                ' table are skipped when the ticks are cleared.
                For Each drDataRowView In dv.Table.Rows
                    If drDataRowView.RowState <> DataRowState.Deleted Then
                        drDataRowView("Selected") = 0
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Undoes receipt of the trackable items ticked in dvUndoReceivable. Each ticked row is
    ''' removed, and the GRN detail and product QTYReceived are lowered by the count.
    ''' UpdateInventoryForUndoReceive then books the stock movement.
    ''' </summary>
    Private Function UndoReceiveTrackableItem()
        Try

            Dim drUR As DataRow()
            Dim drPLIND As DataRow
            Dim drTR() As DataRow
            Dim dr As DataRow()
            Dim iLoop As Integer
            Dim iReceiveQty As Integer
            Dim iDespatchDetailID As Integer
            Dim drTITempID() As DataRow
            Dim drTI() As DataRow
            Dim iTrackabeItemID As Integer
            Dim dr1() As DataRow, drr As DataRow
            Dim dr2 As DataRow
            Dim dr3 As DataRow
            ' AllowDelete is switched on for the whole operation and switched off again on every
            ' exit path: the early exit, the normal end and the exception handler.
            Me.dvUndoReceivable.AllowDelete = True
            ' When CheckDespatchedItems returns False for dvRejectable, the method leaves without
            ' changing any row.
            If CheckDespatchedItems(dvRejectable) = False Then
                dvUndoReceivable.AllowDelete = False
                Exit Function
            End If
            drUR = dvUndoReceivable.Table.Select("Selected = 1")
            If drUR.Length > 0 Then
                iReceiveQty = drUR.Length
                For iLoop = 0 To drUR.Length - 1
                    ' An unsaved item (no TrackableItemID) has nothing stored to reverse, so its
                    ' tblTrackableItem row (found by TempID) and its grid row are simply deleted.
                    If drUR(iLoop).Item("TrackableItemID") Is DBNull.Value Then
                        drTITempID = mdsReceivableProduct.Tables("tblTrackableItem").Select("TempID =" & drUR(iLoop).Item("TempID"))
                        drTITempID(0).Delete()
                        drUR(iLoop).Delete()
                    Else

                        ' The ID is copied out before drUR(iLoop) is deleted, because the
                        ' tblReceivedItem lookup below runs after the delete, when the row's
                        ' fields can no longer be read.
                        iTrackabeItemID = CType(drUR(iLoop).Item("TrackableItemID"), Integer)
                        drTI = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID =" & drUR(iLoop).Item("TrackableItemID"))
                        ' A saved item is kept in tblTrackableItem with ItemStatusID 4, and every
                        ' tblReceivedItem row for it is deleted.
                        drTI(0).Item("ItemStatusID") = 4
                        drUR(iLoop).Delete()
                        dr1 = mdsReceivableProduct.Tables("tblReceivedItem").Select("TrackableItemID = " & iTrackabeItemID)
                        If dr1.Length <> 0 Then
                            For Each drr In dr1
                                drr.Delete()
                            Next
                        End If
                    End If
                Next

                drPLIND = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
                iDespatchDetailID = CType(drPLIND.Item("DespatchDetailID"), Integer)
                dr = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

                If dr.Length = 0 Then

                    dr2 = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                Else

                    ' QtyReceived drops by the number of ticked items, e.g. 5 received with 2
                    ' undone leaves 3.
                    dr3 = dr(0)
                    dr3.Item("QtyReceived") = dr3.Item("QtyReceived") - drUR.Length
                    dr3.Item("UpdatedEmployeeID") = LogedInEmployeeID
                End If

                ' drUR is the array taken before the deletes, so drUR.Length still counts the
                ' removed rows and serves as the undo quantity here and on the product row.
                Me.UpdateInventoryForUndoReceive(drUR.Length, CType(drPLIND.Item("ProductID"), Integer))
                drPLIND.Item("QTYReceived") = drPLIND.Item("QTYReceived") - drUR.Length
                Me.CalculateOutstanding(drPLIND)
            End If
            dvUndoReceivable.AllowDelete = False
        Catch ex As Exception
            dvUndoReceivable.AllowDelete = False
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Books a reject as two tblInventory delta rows. The first adds the rejected quantity to
    ''' QtyReturnPool at iDefaultReturnLocationID. The second takes it out of QtyInStock at the
    ''' StoreLocationID of the product's GRN detail. UpdateInventoryForNonUndoTrackableReject writes
    ''' the same pair with the signs swapped.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer)
        Try
            Dim drInventory As DataRow
            Dim dr() As DataRow
            Dim drGRNDetail() As DataRow
            Dim drGRNDetailRow As DataRow
            Dim drNewInventoryRow As DataRow
            Dim iStoreLocation As Integer
            Dim strWhere As String
            strWhere = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            dr = mdsReceivableProduct.Tables("tblInventory").Select(strWhere)
            ' The return-pool row always uses iDefaultReturnLocationID, whatever iLocationID was
            ' passed.
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = Me.iDefaultReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With

            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)

            ' The GRN detail is the first match by ProductID. If the product has none, the method
            ' stops after the return-pool row, so no stock deduction is written.
            drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            If drGRNDetail.Length = 0 Then Exit Function
            iStoreLocation = CType(drGRNDetail(0).Item("StoreLocationID"), Integer)
            drNewInventoryRow = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drNewInventoryRow
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iStoreLocation
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                ' Both IIf branches yield the negated quantity, so rejecting 3 writes QtyInStock
                ' -3 whether or not the item is trackable.
                .Item("QtyInStock") = IIf(bIsTrackable = True, iRejectedQTY * -1, iRejectedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With

            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewInventoryRow)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reverses the rows written by UpdateInventoryForNonTrackableReject. QtyReturnPool at the
    ''' default return location gets -n and QtyInStock gets +n, so the two movements net to zero per
    ''' location.
    ''' </summary>
    Private Function UpdateInventoryForNonUndoTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer)
        Try
            Dim drInventory As DataRow, drnewinventory As DataRow
            Dim dr() As DataRow, drGRNDetail() As DataRow
            Dim strWhere As String
            strWhere = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            dr = mdsReceivableProduct.Tables("tblInventory").Select(strWhere)
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = Me.iDefaultReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                ' The negated quantity is written in both IIf branches, e.g. undoing 2 rejected
                ' items gives QtyReturnPool -2.
                .Item("QtyReturnPool") = IIf(bIsTrackable = True, iRejectedQTY * -1, iRejectedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)

            drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            drnewinventory = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drnewinventory
                .Item("SiteID") = LogedInSiteID
                ' Stock goes back to the GRN detail's StoreLocationID that the reject deducted
                ' from, or to the location selected in cmbLocation without a GRN detail.
                .Item("LocationID") = If(drGRNDetail.Length <> 0, drGRNDetail(0).Item("StoreLocationID"), Me.cmbLocation.SelectedValue)
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                ' Positive counterpart of the return-pool row above, e.g. +2 for 2 items.
                .Item("QtyInStock") = IIf(bIsTrackable = True, iRejectedQTY, iRejectedQTY)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drnewinventory)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Books an undone receipt as two tblInventory rows. The first takes iUndoQTY out of stock at
    ''' the location chosen in cmbLocation, with every other quantity and value column set to zero.
    ''' The second adds the same amount to QtyInTransit. Undoing 4 therefore writes QtyInStock -4
    ''' and QtyInTransit +4.
    ''' </summary>
    Private Function UpdateInventoryForUndoReceive(ByVal iUndoQTY As Integer, ByVal iProductID As Integer)
        Try
            Dim drNewInventoryRow As DataRow
            Dim drNewInventoryRow1 As DataRow
            drNewInventoryRow = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drNewInventoryRow
                .Item("QtyInStock") = 0

                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = Me.cmbLocation.SelectedValue
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                .Item("QtyInStock") = iUndoQTY * -1
                .Item("QtyReserved") = 0
                .Item("QtyOnOrder") = 0
                .Item("QtyInTransit") = 0
                .Item("QtyReturnPool") = 0
                .Item("QtyAtRepairCenter") = 0
                .Item("QtyOnLoan") = 0
                .Item("QtyReserved") = 0
                .Item("InStockValue") = 0
                .Item("OnOrderValue") = 0
                .Item("InTransitValue") = 0
                .Item("ReturnPoolValue") = 0
                .Item("AtRepairCenterValue") = 0
                .Item("OnLoanValue") = 0
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With

            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewInventoryRow)

            'TO avoide critical alert
            drNewInventoryRow1 = mdsReceivableProduct.Tables("tblInventory").NewRow
            ' This in-transit row sets only site, product, quantity and employee columns; it
            ' carries no LocationID or Date.
            With drNewInventoryRow1
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyInTransit") = iUndoQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewInventoryRow1)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Derives QTYOutstanding as despatched minus (received plus disregarded) and Total as received
    ''' times ProductPrice. Rejected quantities take no part. For example, 10 despatched, 6 received
    ''' and 2 disregarded leave 2 outstanding, and at a price of 5 the Total is 30.
    ''' </summary>
    Private Function CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            drReceivableProduct("QTYOutstanding") = drReceivableProduct("QTYDespatched") - (drReceivableProduct("QTYReceived") + drReceivableProduct("QTYDisregarded"))
            ' Once the received count reaches or passes the despatched count, outstanding is
            ' forced to 0; e.g. 10 despatched and 11 received give 0 rather than -1.
            If drReceivableProduct("QTYReceived") >= drReceivableProduct("QTYDespatched") Then
                drReceivableProduct("QTYOutstanding") = 0
            End If
            drReceivableProduct("Total") = drReceivableProduct("QTYReceived") * drReceivableProduct("ProductPrice")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Undoes part of a non-trackable disregard for the current product. The quantity is checked
    ''' first; then the GRN detail's QtyDisregarded and the product's QTYDisregarded are lowered,
    ''' the amount is returned to on-order inventory and the outstanding figure is recalculated.
    ''' </summary>
    Private Function UndoDisregardNonTrackableItem(ByVal iUndoDisregardQTY As Integer)
        Try
            Dim drProductList As DataRow
            Dim drGRNDetail() As DataRow, drGRNDetailRow As DataRow
            Dim iDespatchDetailID As Integer

            drProductList = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            iDespatchDetailID = CType(drProductList.Item("DespatchDetailID"), Integer)
            drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            ' Only a despatch detail that already has a GRN detail in this GRN can have a
            ' disregard undone; otherwise the user is warned and nothing changes.
            If drGRNDetail.Length = 0 Then
                MessageBox.Show("Cannot Undo Disregard items, which are not Disregarded in this GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            ' A zero quantity leaves every row unchanged.
            If iUndoDisregardQTY = 0 Then
                Exit Function
            Else
                ' The user cannot undo more than the product row shows as disregarded; the text
                ' box is reset to that figure, e.g. 5 when 7 was typed against 5 disregarded.
                If iUndoDisregardQTY > drProductList("QTYDisregarded") Then
                    MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNonTrackableDisregard.Text = drProductList("QTYDisregarded")
                    Exit Function
                End If
            End If
            If drGRNDetail.Length = 0 Then
                drGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetailRow
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProductList("ProductID")
                    .Item("SupplierID") = drProductList("SupplierID")
                    .Item("RejectionReasonID") = 0
                    .Item("QtyDisregarded") = iUndoDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            Else
                Dim drGRNDetailAlready As DataRow
                drGRNDetailAlready = drGRNDetail(0)
                drGRNDetailAlready.Item("GRNID") = iGRNID
                drGRNDetailAlready.Item("DespatchDetailID") = iDespatchDetailID
                drGRNDetailAlready.Item("ProductID") = drProductList("ProductID")
                drGRNDetailAlready.Item("SupplierID") = drProductList("SupplierID")
                drGRNDetailAlready.Item("RejectionReasonID") = 0
                ' A null QtyDisregarded becomes the negated quantity; otherwise it is reduced,
                ' e.g. 5 with 2 undone leaves 3.
                If drGRNDetailAlready.Item("QtyDisregarded") Is DBNull.Value Then
                    drGRNDetailAlready.Item("QtyDisregarded") = iUndoDisregardQTY * -1
                Else
                    drGRNDetailAlready.Item("QtyDisregarded") = drGRNDetailAlready.Item("QtyDisregarded") - iUndoDisregardQTY
                End If
                drGRNDetailAlready.Item("Note") = ""
                drGRNDetailAlready.Item("UpdatedEmployeeID") = LogedInEmployeeID
            End If
            ' Lowering QTYDisregarded raises the outstanding figure by the same amount when
            ' CalculateOutstanding runs below, e.g. outstanding 1 with 2 undone becomes 3.
            drProductList.Item("QTYDisregarded") = drProductList.Item("QTYDisregarded") - iUndoDisregardQTY

            Me.UpdateInventoryForNonTrackableUndoDisregarded(CInt(drProductList.Item("ProductID")), CInt(Me.cmbLocation.SelectedValue), False, 0, iUndoDisregardQTY)
            CalculateOutstanding(drProductList)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Adds one tblInventory row that puts the undone disregard back on order: QtyOnOrder is +n for
    ''' a non-trackable item and +1 for a trackable one. It is the opposite of
    ''' UpdateInventoryForNonTrackableDisregarded. No location or date is set on the row.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableUndoDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iUndoDisregardedQTY As Integer)
        Try
            Dim drInventory As DataRow
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyOnOrder") = IIf(bIsTrackable = True, 1, iUndoDisregardedQTY)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Undoes part of a non-trackable receipt for the current product. It lowers QtyReceived on the
    ''' GRN detail and QTYReceived on the product row, and UpdateInventoryForUndoReceive moves the
    ''' quantity from stock to in transit. The text box then shows the remaining received count.
    ''' </summary>
    Private Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer)
        Try
            Dim drProductList As DataRow
            Dim drGRNDetail() As DataRow, drGRNDetailRow As DataRow
            Dim iDespatchDetailID As Integer

            drProductList = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            iDespatchDetailID = CType(drProductList.Item("DespatchDetailID"), Integer)
            drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            ' Only items received under an existing GRN detail for this despatch detail can be
            ' undone; otherwise the user is warned and nothing changes.
            If drGRNDetail.Length = 0 Then
                MessageBox.Show("Cannot Undo Receive items, which are not received in this GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            ' The undo is limited to the product's current QTYReceived, and on a larger entry the
            ' text box is reset to that count.
            If iUndoReceiveQTY > drProductList("QTYReceived") Then
                MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableUndoReceive.Text = drProductList("QTYReceived")
                Exit Function
            End If
            If drGRNDetail.Length = 0 Then
                drGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetailRow
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProductList("ProductID")
                    .Item("SupplierID") = drProductList("SupplierID")
                    .Item("QtyReceived") = iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetailRow)
                End With
            Else
                Dim drGRNDetailAlready As DataRow
                drGRNDetailAlready = drGRNDetail(0)
                drGRNDetailAlready.Item("GRNID") = iGRNID
                drGRNDetailAlready.Item("DespatchDetailID") = iDespatchDetailID
                drGRNDetailAlready.Item("ProductID") = drProductList("ProductID")
                drGRNDetailAlready.Item("SupplierID") = drProductList("SupplierID")
                ' QtyReceived is reduced in place, e.g. 7 received with 3 undone leaves 4.
                drGRNDetailAlready.Item("QtyReceived") = drGRNDetailAlready.Item("QtyReceived") - iUndoReceiveQTY
                drGRNDetailAlready.Item("RejectionReasonID") = 0
                drGRNDetailAlready.Item("Note") = ""
                drGRNDetailAlready.Item("UpdatedEmployeeID") = LogedInEmployeeID
            End If
            drProductList.Item("QTYReceived") = drProductList.Item("QTYReceived") - iUndoReceiveQTY

            'update inventory
            UpdateInventoryForUndoReceive(iUndoReceiveQTY, CType(drProductList.Item("ProductID"), Integer))

            CalculateOutstanding(drProductList)
            ' After the example above the text box shows 4, the new received count.
            txtNonTrackableUndoReceive.Text = drProductList("QTYReceived")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Disregards part of the outstanding quantity of a non-trackable product. It creates or
    ''' updates the GRN detail, raises the product's QTYDisregarded, takes the amount off order in
    ''' inventory and recalculates outstanding.
    ''' </summary>
    Private Function DisregardNonTrackableItem(ByVal iDisregardQTY As Integer)
        Try
            Dim drProductList As DataRow
            Dim drGRNDetail() As DataRow, drGRNDetailRow As DataRow
            Dim iDespatchDetailID As Integer

            drProductList = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            iDespatchDetailID = CType(drProductList.Item("DespatchDetailID"), Integer)
            drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

            ' The check uses QTYOutstanding from before this change, so at most the whole
            ' outstanding amount can be disregarded; on a larger entry the text box is reset to
            ' it.
            If iDisregardQTY > drProductList("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNonTrackableDisregard.Text = drProductList("QTYOutstanding")
                Exit Function
            End If
            ' With no GRN detail yet, a new row is added that takes its StoreLocationID from
            ' cmbLocation and starts QtyDisregarded at the entered amount.
            If drGRNDetail.Length = 0 Then
                drGRNDetailRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetailRow
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProductList("ProductID")
                    .Item("SupplierID") = drProductList("SupplierID")
                    .Item("StoreLocationID") = Me.cmbLocation.SelectedValue
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetailRow)
                End With
            Else
                Dim drGRNDetailAlready As DataRow
                drGRNDetailAlready = drGRNDetail(0)
                drGRNDetailAlready.Item("GRNID") = iGRNID
                drGRNDetailAlready.Item("DespatchDetailID") = iDespatchDetailID
                drGRNDetailAlready.Item("ProductID") = drProductList("ProductID")
                drGRNDetailAlready.Item("SupplierID") = drProductList("SupplierID")
                drGRNDetailAlready.Item("RejectionReasonID") = 0
                ' On an existing row the disregarded amount accumulates, with null treated as a
                ' fresh start, e.g. 2 already disregarded plus 3 gives 5.
                If drGRNDetailAlready.Item("QtyDisregarded") Is DBNull.Value Then

                    drGRNDetailAlready.Item("QtyDisregarded") = iDisregardQTY
                Else

                    drGRNDetailAlready.Item("QtyDisregarded") = drGRNDetailAlready.Item("QtyDisregarded") + iDisregardQTY
                End If
                drGRNDetailAlready.Item("Note") = ""
                drGRNDetailAlready.Item("UpdatedEmployeeID") = LogedInEmployeeID
            End If
            ' Outstanding falls by the same amount when CalculateOutstanding runs, e.g. 4
            ' outstanding with 3 disregarded leaves 1.
            drProductList.Item("QTYDisregarded") = drProductList.Item("QTYDisregarded") + iDisregardQTY

            Me.UpdateInventoryForNonTrackableDisregarded(CInt(drProductList.Item("ProductID")), CInt(Me.cmbLocation.SelectedValue), False, 0, iDisregardQTY)
            CalculateOutstanding(drProductList)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Adds one tblInventory row that takes a disregarded quantity off order: QtyOnOrder is -n for
    ''' a non-trackable item and -1 for a trackable one. It is the opposite of
    ''' UpdateInventoryForNonTrackableUndoDisregarded; disregarding 3 non-trackable units writes -3.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iDisregardedQTY As Integer)
        Try
            Dim drInventory As DataRow
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyOnOrder") = IIf(bIsTrackable = True, -1, iDisregardedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
