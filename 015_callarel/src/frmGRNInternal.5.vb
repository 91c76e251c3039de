' Records goods received against a GRN for products that are not tracked item by item. It works on
' the in-memory dataset mdsReceivableProduct: a tblProductList row per product carries the running
' totals, and a tblGRNDetail row, matched on DespatchDetailID, holds this GRN's received and
' rejected quantities. Receiving, rejecting and undoing a receive each find the product, validate
' the quantity, update both rows, call an inventory routine, then recalculate outstanding
' quantities and recolour the grid. The price and location update changes only the detail row, the
' product row and the trackable item costs. The dataset is only edited here, never saved.
Option Compare Text

Imports System.Collections.Generic
Imports Calritro.View.Common

Partial Public Class frmGRNInternal
    Inherits callarel.frmBase

#Region "Variables"

    ' public variables
    ' ----------------

    ' private variables
    ' -----------------

#End Region
#Region "Public Functions and methods"
    ''' <summary>
    ''' Adds iReceivedQTY to this GRN's detail row and to the product row, returning True. On any
    ''' exception it shows the message and returns False, the Boolean default. A negative price or
    ''' location means "leave unchanged".
    ''' </summary>
    Public Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer, ByVal dProductPrice As Decimal, ByVal iLocationID As Integer, ByVal iProductID As Integer) As Boolean

        Try
            Dim iSelectedProductID As Integer
            ' Picks the product: with no current grid row, a positive iProductID is used directly.
            ' Otherwise a negative iProductID means "take the product from the grid's current
            ' row", and any other value is used as given.
            If (dgvDetails.CurrentRow Is Nothing OrElse dgvDetails.CurrentRow.Index < 0) AndAlso iProductID > 0 Then
                iSelectedProductID = iProductID
            Else
                Dim cm As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim drvv As DataRowView = CType(cm.Current, DataRowView)
                If iProductID < 0 Then
                    iSelectedProductID = drvv("ProductID")
                Else
                    iSelectedProductID = iProductID
                End If
            End If

            ' Select(...)(0) throws when no product row matches, so an unknown product ends in the
            ' Catch block and returns False.
            Dim drParent As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)
            Dim iParentDespatchDetailID As Integer = drParent("DespatchDetailID")
            Dim drDetail() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)
            Dim iOldReceivedQty As Integer
            Dim bIsEstore As Boolean

            drDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)
            ' The first receive for this despatch line creates the detail row, copying its keys
            ' and flags from the product row. Later receives add to that existing row.
            If drDetail.Length = 0 Then
                Dim drNewRow As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                With drNewRow
                    .Item("GRNID") = iGRNID
                    .Item("StockTransferDetailID") = drParent("StockTransferDetailID")
                    .Item("DespatchDetailID") = drParent("DespatchDetailID")
                    .Item("ProductID") = drParent("ProductID")
                    .Item("SupplierID") = drParent("SupplierID")
                    ' StoreLocationID and ProductPrice are set only when non-negative, so -1
                    ' leaves the column at its default.
                    If iLocationID >= 0 Then
                        .Item("StoreLocationID") = iLocationID
                    End If
                    .Item("QtyReceived") = iReceivedQTY
                    .Item("bTrackable") = drParent("bTrackable")
                    .Item("Note") = ""
                    If dProductPrice >= 0 Then .Item("ProductPrice") = dProductPrice
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drParent("bNotInPO")
                End With

                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                ' An existing detail row keeps its GRNID. Only the quantity is accumulated; the
                ' other fields are overwritten.
                With drDetail(0)
                    .Item("StockTransferDetailID") = drParent("StockTransferDetailID")
                    .Item("DespatchDetailID") = drParent("DespatchDetailID")
                    .Item("ProductID") = drParent("ProductID")
                    .Item("SupplierID") = drParent("SupplierID")
                    ' A DBNull quantity counts as 0. For example, a stored 3 plus a receive of 2
                    ' gives 5, while DBNull plus 2 gives 2.
                    .Item("QtyReceived") = IIf(.Item("QtyReceived") Is DBNull.Value, 0, .Item("QtyReceived")) + iReceivedQTY
                    .Item("Note") = ""

                    If iLocationID >= 0 Then .Item("StoreLocationID") = iLocationID
                    If dProductPrice >= 0 Then .Item("ProductPrice") = dProductPrice
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drParent("bNotInPO")
                End With
            End If

            ' update the row 
            drParent("QTYReceived") = drParent("QTYReceived") + iReceivedQTY
            ' Receiving raises both QTYReceived and TotalReceived on the product row, which the
            ' outstanding and fully-received checks below read.
            drParent("TotalReceived") = drParent("TotalReceived") + iReceivedQTY
            If dProductPrice >= 0 Then
                drParent("ProductPrice") = dProductPrice
            End If

            ' update the inventory
            Call UpdateInventory(drParent("ProductID"), iLocationID, False, iReceivedQTY, iOldReceivedQty, bIsEstore)

            ' calculate the outstanding quantity
            Call CalculateOutstanding(drParent)

            ' The message appears only when TotalReceived equals OrderQuantity exactly, so a
            ' receive that jumps past the order quantity shows no message.
            If drParent("TotalReceived") = drParent("OrderQuantity") Then
                MessageBox.Show(drParent("ProductName") & " fully received.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Call ColourGridRows()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rejects iRejectedQTY of a non-trackable product into the default return location. With
    ''' bIsOverReceived set, every quantity check against received amounts is skipped. A detail row
    ''' is then created if none exists, so over-received stock can be rejected without a prior
    ''' receive in this GRN.
    ''' </summary>
    Public Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Boolean

        Try
            Dim iSelectedProductID As Integer
            If (dgvDetails.CurrentRow Is Nothing OrElse dgvDetails.CurrentRow.Index < 0) AndAlso iProductID > 0 Then
                iSelectedProductID = iProductID
            Else
                Dim cm As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim drvv As DataRowView = CType(cm.Current, DataRowView)
                If iProductID < 0 Then
                    iSelectedProductID = drvv("ProductID")
                Else
                    iSelectedProductID = iProductID
                End If
            End If

            '//Check default return location is set
            If Not CheckDefaultReturnLocation() Then
                ' Nothing is changed unless a default return location is configured, because the
                ' inventory update below always uses iDefaultReturnLocationID.
                Return False
            End If

            '//Check over receives to return pool setting
            If iOverReceivesToReturnPool <> 2 Then

                ' SetQtysEffectedNow runs before the per-GRN RemovedQtyFromThisGRN and
                ' ReceivedQtyFromThisGRN columns are read.
                SetQtysEffectedNow()

                Dim iQtyRemovedFromthisGRN As Integer = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)("RemovedQtyFromThisGRN")
                Dim iQtyReceivedFromthisGRN As Integer = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)("ReceivedQtyFromThisGRN")
                ' The web service is asked only when the total removed would exceed what this GRN
                ' received. For example, removed 3, received 5 and reject 4 gives 7 > 5, so it
                ' checks 7 for deallocation. When iOverReceivesToReturnPool is 2, this whole check
                ' is skipped.
                If (iRejectedQTY + iQtyRemovedFromthisGRN) > iQtyReceivedFromthisGRN Then
                    Dim bCanReject As Boolean = Common.oWS.CheckIsRemovableForDeallocation(iSelectedProductID, (iQtyRemovedFromthisGRN + iRejectedQTY), cSession.LogedInSiteID, cSession.DealerCode)
                    If Not bCanReject Then
                        Dim msg As String = "Either items have dispatched or the pick list is printed. Cannot perform reject."
                        MessageBox.Show(msg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If

            Dim drParent As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)
            Dim iParentDespatchDetailID As Integer = drParent("DespatchDetailID")
            Dim drDetail() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)

            ' On the product row, the received total must cover rejects already made plus this
            ' one. For example, received 10 and rejected 7 allows at most 3 more.
            If bIsOverReceived = False Then
                If drParent("QTYReceived") < iRejectedQTY + drParent("QTYRejected") Then
                    MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            ' On the detail row, the same rule applies to this GRN's own quantities, with DBNull
            ' read as 0. Return Nothing here yields False.
            If drDetail.Length <> 0 Then
                Dim iQTYReceived As Integer
                Dim iQTYRejected As Integer

                If Not drDetail(0)("QTYReceived") Is DBNull.Value Then
                    iQTYReceived = drDetail(0)("QTYReceived")
                End If

                If Not drDetail(0)("QTYRejected") Is DBNull.Value Then
                    iQTYRejected = drDetail(0)("QTYRejected")
                End If

                If bIsOverReceived = False Then
                    If iQTYReceived < iRejectedQTY + iQTYRejected Then
                        MessageBox.Show("You cannot reject more than the quantity received by this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return Nothing
                    End If
                End If
            End If

            drDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)

            ' Without a detail row, a normal reject stops with the default False. Only an
            ' over-received reject creates a row, holding QtyRejected but no QtyReceived.
            If drDetail.Length = 0 Then
                If bIsOverReceived = False Then
                    MessageBox.Show("You cannot reject items, which are not received in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                Else
                    Dim drNewRow As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                    With drNewRow
                        .Item("GRNID") = iGRNID
                        .Item("DespatchDetailID") = iParentDespatchDetailID
                        .Item("ProductID") = drParent("ProductID")
                        .Item("SupplierID") = drParent("SupplierID")
                        ' The new row is placed at the default return location, which was checked
                        ' to exist earlier.
                        .Item("StoreLocationID") = iDefaultReturnLocationID
                        .Item("QtyRejected") = iRejectedQTY
                        .Item("UpdatedEmployeeID") = LogedInEmployeeID
                        .Item("CreatedEmployeeID") = LogedInEmployeeID
                        .Item("bNotInPO") = drParent("bNotInPO")
                    End With

                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewRow)
                End If
            Else
                With drDetail(0)
                    Dim iChildQTYReceived As Integer
                    If .Item("QtyReceived") Is DBNull.Value Then
                        iChildQTYReceived = 0
                    Else
                        iChildQTYReceived = .Item("QtyReceived")
                    End If

                    ' This check compares only the new reject with the row's received quantity.
                    ' The cumulative check was made above.
                    If bIsOverReceived = False Then
                        If iChildQTYReceived < iRejectedQTY Then
                            MessageBox.Show("Cannot reject more than received quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If

                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iParentDespatchDetailID
                    .Item("ProductID") = drParent("ProductID")
                    .Item("SupplierID") = drParent("SupplierID")
                    ' A DBNull QtyRejected starts from the new quantity instead of adding to null.
                    If .Item("QtyRejected") Is DBNull.Value Then
                        .Item("QtyRejected") = iRejectedQTY
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iRejectedQTY
                    End If
                    ' Each reject resets the reason to 0 and the note to empty, and stamps the
                    ' current employee as both creator and updater.
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drParent("bNotInPO")
                End With
            End If

            ' Both rejected counters rise together, mirroring how a receive raises QTYReceived and
            ' TotalReceived.
            drParent("QTYRejected") = drParent("QTYRejected") + iRejectedQTY
            drParent("TotalRejected") = drParent("TotalRejected") + iRejectedQTY
            ' The inventory call always targets the default return location and passes
            ' bIsOverReceived through, whatever location the detail row holds.
            Call UpdateInventoryForNonTrackableReject(drParent("ProductID"), iDefaultReturnLocationID, False, 0, iRejectedQTY, bIsOverReceived)
            Call CalculateOutstanding(drParent)
            Call ColourGridRows()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Takes back iUndoReceiveQTY from this GRN's received quantity. It first checks deallocation
    ''' when stock already removed would exceed what remains received, then adjusts the detail and
    ''' product rows. Returns False on any failed check or exception.
    ''' </summary>
    Public Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer, ByVal iProductID As Integer) As Boolean

        Try
            Dim bIsEstore As Boolean

            Dim iSelectedProductID As Integer
            If (dgvDetails.CurrentRow Is Nothing OrElse dgvDetails.CurrentRow.Index < 0) AndAlso iProductID > 0 Then
                iSelectedProductID = iProductID
            Else
                Dim cm As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim drvv As DataRowView = CType(cm.Current, DataRowView)
                If iProductID < 0 Then
                    iSelectedProductID = drvv("ProductID")
                Else
                    iSelectedProductID = iProductID
                End If
            End If
            ' SetQtysEffectedNow runs before the per-GRN columns are read, as in the reject path.
            SetQtysEffectedNow()

            Dim iQtyRemovedFromthisGRN As Integer = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)("RemovedQtyFromThisGRN")
            Dim iQtyReceivedFromthisGRN As Integer = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)("ReceivedQtyFromThisGRN")
            ' For example, removed 2, received 5 and undo 4 gives 6 > 5, so the web service must
            ' allow removing 6.
            If (iQtyRemovedFromthisGRN + iUndoReceiveQTY) > iQtyReceivedFromthisGRN Then
                Dim bCanUndoReceive As Boolean = Common.oWS.CheckIsRemovableForDeallocation(iSelectedProductID, (iQtyRemovedFromthisGRN + iUndoReceiveQTY), cSession.LogedInSiteID, cSession.DealerCode)
                If Not bCanUndoReceive Then
                    Dim msg As String = "Either items have dispatched or the pick list is printed. Cannot perform undo receive."
                    MessageBox.Show(msg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            Dim drParent As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iSelectedProductID)(0)
            Dim iParentDespatchDetailID As Integer = drParent("DespatchDetailID")
            Dim drDetail() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)

            ' An undo needs an existing detail row for this despatch line. Once this returns,
            ' every later path has a detail row.
            If drDetail.Length = 0 Then
                MessageBox.Show("Cannot Undo Receive items, which are not received in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Only the net quantity still held can be undone. For example, received 8 and rejected
            ' 3 allows an undo of at most 5.
            If iUndoReceiveQTY > (drParent("QTYReceived") - drParent("QTYRejected")) Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim iLocationID As Integer = -1

            If drDetail.Length = 0 Then
                Dim drNewRow As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow

                With drNewRow
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iParentDespatchDetailID
                    .Item("ProductID") = drParent("ProductID")
                    .Item("SupplierID") = drParent("SupplierID")
                    .Item("QtyReceived") = iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drParent("bNotInPO")
                End With

                mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                With drDetail(0)
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iParentDespatchDetailID
                    .Item("ProductID") = drParent("ProductID")
                    .Item("SupplierID") = drParent("SupplierID")
                    .Item("QtyReceived") = .Item("QtyReceived") - iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drParent("bNotInPO")
                End With
                ' The inventory update uses the detail row's location, with DBNull mapped to 0.
                iLocationID = If(IsDBNull(drDetail(0)("StoreLocationID")), 0, Convert.ToInt32(drDetail(0)("StoreLocationID")))
            End If

            bIsEstore = True
            ' iQTYIncrement is computed from the product row before QTYReceived is reduced below,
            ' so this order matters. With OrderQuantity 10 and Disregarded 0: received 12, undo 4
            ' gives new 8 and increment 2. Received 6, undo 2 gives increment 2. Received 15, undo
            ' 3 gives new 12 and increment 0.
            Dim iNewQTYReceived As Integer = drParent("QTYReceived") - iUndoReceiveQTY
            Dim iQTYIncrement As Integer
            ' The first branch covers a new received total still at or above the net order
            ' quantity. The second covers a current total above it, counting only the part that
            ' drops back below the order quantity.
            If (drParent("OrderQuantity") - drParent("QTYDisregarded") - iNewQTYReceived) <= 0 Then
                iQTYIncrement = 0
            ElseIf drParent("OrderQuantity") - drParent("QTYDisregarded") < drParent("QTYReceived") Then
                iQTYIncrement = drParent("OrderQuantity") - drParent("QTYDisregarded") - iNewQTYReceived
            Else
                iQTYIncrement = iUndoReceiveQTY
            End If
            ' update the row 
            drParent("QTYReceived") = drParent("QTYReceived") - iUndoReceiveQTY
            ' The running totals are lowered only after the increment is worked out, and before
            ' the outstanding recalculation that reads them.
            drParent("TotalReceived") = drParent("TotalReceived") - iUndoReceiveQTY


            ' update the inventory
            Call UpdateInventoryForUndoReceive(iUndoReceiveQTY, drParent("ProductID"), iLocationID, bIsEstore, iQTYIncrement)
            ' calculate the outstanding quantity
            Call CalculateOutstanding(drParent)
            ' The grid is recoloured last so that row colours reflect the updated totals.
            Call ColourGridRows()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Applies a price and location to the product in the grid's current row. It has no product
    ''' parameter, so it needs a current row bound to tblProductList.
    ''' </summary>
    Public Sub UpdatePriceAndLocation(ByVal dProductPrice As Decimal, ByVal iLocationID As Integer)

        Try
            ' The product is taken from the grid's current row through the CurrencyManager. A
            ' missing product row throws, and the Catch block shows the error.
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim drvv As DataRowView = CType(cm.Current, DataRowView)
            Dim drParent As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvv("ProductID"))(0)
            Dim iParentDespatchDetailID As Integer = drParent("DespatchDetailID")
            Dim drDetail() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)
            drDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iParentDespatchDetailID)

            ' With no detail row yet, only the product row and trackable costs below are changed.
            ' The location is then not stored anywhere.
            If drDetail.Length = 0 Then
            Else
                With drDetail(0)
                    ' The detail row takes the location exactly as given. The detail row price, the
                    ' product row and tracked item costs change only when the
                    ' price is 0 or more.
                    If dProductPrice >= 0 Then .Item("ProductPrice") = dProductPrice
                    .Item("StoreLocationID") = iLocationID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            End If

            'Update price here
            If dProductPrice >= 0 Then
                ' The product row price follows the detail row, so later receives default from the
                ' same value.
                drParent("ProductPrice") = dProductPrice
                If Convert.ToBoolean(drParent("bTrackable")) Then
                    'check for trackable and update
                    Dim drTracable() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("ProductID = " & drvv("ProductID"))
                    ' Every tblTrackableItem row for this product gets ActualCost set to the new
                    ' price. No rows means no change.
                    Dim iTrackCount As Integer = 0
                    For iTrackCount = 0 To drTracable.Length - 1
                        Dim drTrackableProduct As DataRow = drTracable(iTrackCount)
                        drTrackableProduct("ActualCost") = dProductPrice
                    Next
                End If
            End If

            'update outstanding quantity
            Call CalculateOutstanding(drParent)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
