' Updates the in-memory GRN dataset mdsReceivableProduct that backs the dgvDetails grid. It undoes
' part of a non-trackable receipt, applies a price to the current product, writes inventory rows
' when goods are received, and checks and sets the flags that lead into SaveChanges. Rows are
' found by building DataTable.Select filters from a product ID, and a tblProductList row and the
' first matching tblGRNDetail row are changed together before CalculateOutstanding is given the
' product row. Where no product ID is passed, it comes from the grid's current row through its
' CurrencyManager, so that row must belong to the product being edited. Stock changes are recorded
' as added or edited tblInventory rows, and every method shows any exception in a message box
' rather than passing it on.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGRN
    Inherits callarel.frmBase

#Region "   Variables   "

#End Region

    ''' <summary>
    ''' Reverses iUndoReceiveQTY units of a non-trackable receipt for one product and returns True
    ''' once the dataset is updated. Every rejection returns False, and so does an exception caught
    ''' below, because a Function that reaches its end without Return yields the default Boolean. A
    ''' product ID of zero or more is used as given, while a negative one means the product on the
    ''' grid's current row.
    ''' </summary>
    Public Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer, ByVal iProductID As Integer) As Boolean
        Try
            ' Cleared at the start of every call, before any check can return.
            bNTFullyReceived = False
            Dim lblnProductIDNotSelected As Boolean = False
            Dim lProductID As Integer

            ' Despite its name, the flag is False only when no grid row is current and a positive
            ' ID was passed; in both branches below iProductID is kept unless it is negative.
            If (dgvDetails.CurrentRow Is Nothing OrElse dgvDetails.CurrentRow.Index < 0) AndAlso iProductID > 0 Then
                lblnProductIDNotSelected = False
            Else
                lblnProductIDNotSelected = True
            End If

            If Not lblnProductIDNotSelected Then
                lProductID = iProductID
            Else
                ' The current grid row is reached through the binding CurrencyManager; its
                ' ProductID is only used when iProductID is negative.
                Dim lcmGRN As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim ldrvActiveGRNDate As DataRowView = lcmGRN.Current

                If iProductID < 0 Then
                    lProductID = ldrvActiveGRNDate("ProductID")
                Else
                    lProductID = iProductID
                End If
            End If

            SetQtysEffectedNow()

            ' Despite the variable names, iNewTotalReceived holds the quantity already removed
            ' from this GRN and iNewOutstanding the quantity received in it. A product with no
            ' tblProductList row makes the (0) index throw, which ends in the catch.
            Dim iNewTotalReceived As Integer = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & lProductID)(0)("RemovedQtyFromThisGRN")
            Dim iNewOutstanding As Integer = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & lProductID)(0)("ReceivedQtyFromThisGRN")

            ' The web service is asked only when the removal would exceed what this GRN received.
            ' For example, with 10 received and 4 removed, undoing 5 gives 9 and skips the call,
            ' while undoing 7 gives 11 and asks whether 11 units can be deallocated.
            If iNewTotalReceived + iUndoReceiveQTY > iNewOutstanding Then
                Dim bIsRemovable As Boolean = oWS.CheckIsRemovableForDeallocation(lProductID, iNewTotalReceived + iUndoReceiveQTY, cSession.LogedInSiteID, cSession.DealerCode)

                If Not bIsRemovable Then
                    Dim lsMessage As String = " You cannot perform this 'undo receive' as either the items have " & _
                                              "been despatched or the pick list has been printed."

                    MessageBox.Show(lsMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            Dim lGRNNonTrackRows() As DataRow
            Dim lProductListRow As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & lProductID)(0)
            Dim iPurchaseOrderDetailID As Integer = lProductListRow("PurchaseOrderDetailID")
            Dim lGRNNonTrackRow As DataRow
            Dim iLocationID As Integer
            Dim bIsUndoAction As Boolean = True
            Dim iRemainingQty As Integer
            Dim iModifiedTotalReceived As Integer

            ' Only the first GRN detail row for the product's purchase order detail is used later;
            ' with none, the product was not received in this GRN and nothing is changed.
            lGRNNonTrackRows = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)

            If lGRNNonTrackRows.Length = 0 Then
                MessageBox.Show("Cannot Undo Receive items, which are not received in this GRN.", "calritro connect", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The undo may not exceed the net received quantity of the product row: with 8
            ' received and 2 rejected, at most 6 can be undone.
            If iUndoReceiveQTY > lProductListRow("QTYReceived") - lProductListRow("QTYRejected") Then
                MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The detail row's StoreLocationID replaces this default below, with DBNull mapped to
            ' 0.
            iLocationID = -1
            Dim lnewRow As DataRow
            If lGRNNonTrackRows.Length = 0 Then
                lnewRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With lnewRow
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = lProductListRow("ProductID")
                    .Item("SupplierID") = lProductListRow("SupplierID")
                    .Item("QtyReceived") = iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = lProductListRow("bNotInPO")
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(lnewRow)
                End With
            Else
                ' The first matching detail row is edited in place: QtyReceived drops by the
                ' undone amount, and the rejection reason and note are reset.
                lGRNNonTrackRow = lGRNNonTrackRows(0)

                With lGRNNonTrackRow
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = lProductListRow("ProductID")
                    .Item("SupplierID") = lProductListRow("SupplierID")
                    .Item("QtyReceived") = .Item("QtyReceived") - iUndoReceiveQTY
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = lProductListRow("bNotInPO")
                End With
                iLocationID = If(IsDBNull(lGRNNonTrackRows(0)("StoreLocationID")), 0, Convert.ToInt32(lGRNNonTrackRows(0)("StoreLocationID")))
            End If

            ' iRemainingQty is what stays received after the undo; it is compared with the net
            ' ordered quantity, OrderQuantity minus TotalDisregarded.
            iRemainingQty = lProductListRow("TotalReceived") - iUndoReceiveQTY

            ' Picks how much of the undo falls below the net ordered quantity. For example, with
            ' 10 ordered and TotalReceived 12, undoing 1 leaves 11, still over, so 0; undoing 4
            ' leaves 8, so 10 - 8 = 2; with TotalReceived 8, undoing 3 passes the full 3.
            If lProductListRow("OrderQuantity") - lProductListRow("TotalDisregarded") - iRemainingQty <= 0 Then
                iModifiedTotalReceived = 0
            Else
                If lProductListRow("OrderQuantity") - lProductListRow("TotalDisregarded") < lProductListRow("TotalReceived") Then
                    iModifiedTotalReceived = lProductListRow("OrderQuantity") - lProductListRow("TotalDisregarded") - iRemainingQty
                Else
                    iModifiedTotalReceived = iUndoReceiveQTY
                End If
            End If

            ' Both counters drop before the inventory update, so CalculateOutstanding is given the
            ' row with the reduced quantities.
            lProductListRow("QTYReceived") = lProductListRow("QTYReceived") - iUndoReceiveQTY
            lProductListRow("TotalReceived") = lProductListRow("TotalReceived") - iUndoReceiveQTY
            ' bIsUndoAction is always True on this path, and iLocationID is the detail row's store
            ' location or 0.
            UpdateInventoryForUndoReceive(iUndoReceiveQTY, lProductListRow("ProductID"), iLocationID, iPurchaseOrderDetailID, bIsUndoAction, iModifiedTotalReceived)

            CalculateOutstanding(lProductListRow)
            ColourGridRows()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Applies dProductPrice to the grid's current product. The first GRN detail row for its
    ''' purchase order detail gets the price, the editing employee and the bPermenent flag whatever
    ''' the sign of the price; with no detail row, that step is skipped.
    ''' </summary>
    Public Sub UpdatePrice(ByVal dProductPrice As Decimal, ByVal bPermenent As Boolean)

        Try
            Dim lcmGRN As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim ldrvActiveGRNDate As DataRowView = lcmGRN.Current
            Dim lProductListRow As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & ldrvActiveGRNDate("ProductID"))(0)
            Dim iPurchaseOrderDetailID As Integer = lProductListRow("PurchaseOrderDetailID")
            Dim lGRNNonTrackRows() As DataRow

            lGRNNonTrackRows = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)

            lGRNNonTrackRows = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)

            If lGRNNonTrackRows.Length = 0 Then
            Else
                Dim mGRNNonTrackRow As DataRow = lGRNNonTrackRows(0)

                With mGRNNonTrackRow
                    .Item("ProductPrice") = dProductPrice
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bChangePricePermanently") = bPermenent
                End With
            End If

            ' Only a price of zero or more reaches the product list row and, for a trackable
            ' product, the ActualCost of every tblTrackableItem row with the same ProductID; a
            ' negative price changes only the GRN detail row above.
            If dProductPrice >= 0 Then
                lProductListRow("ProductPrice") = dProductPrice

                If Convert.ToBoolean(lProductListRow("bTrackable")) Then
                    Dim lstrFindString As String = "ProductID = " & ldrvActiveGRNDate("ProductID")
                    Dim lTrackableRows() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select(lstrFindString)
                    Dim iCount As Integer = 0

                    For iCount = 0 To lTrackableRows.Length - 1
                        Dim ldrTrackItem As DataRow = lTrackableRows(iCount)

                        With ldrTrackItem
                            .Item("ActualCost") = dProductPrice
                        End With
                    Next
                End If
            End If

            ' Outstanding figures are recomputed from the product row even when the price was
            ' negative and the row did not change.
            CalculateOutstanding(lProductListRow)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "   Procedures   "

    ''' <summary>
    ''' Checks the linked purchase order in a fixed order: closed status, completeness, then whether
    ''' it changed since it was loaded. It returns True only when all checks pass, and False on any
    ''' failure, including an exception or a result with no PurchaseOrder row.
    ''' </summary>
    Private Function CheckPOStatus() As Boolean

        Try
            ' A negative iPurchaseOrderID skips the web service call and every check.
            If iPurchaseOrderID < 0 Then
                Return True
            End If

            Dim dsPurchaseOrder As DataSet = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
            Dim drPurchaseOrder As DataRow = dsPurchaseOrder.Tables("PurchaseOrder").Rows(0)

            ' For status IDs 12 or 13, IsStatusFinalised is cleared and the save is refused as
            ' closed unless bCurrentCompleteFlag is set, in which case the checks below still run.
            If drPurchaseOrder("OrderStatusTypeID") = 12 Or drPurchaseOrder("OrderStatusTypeID") = 13 Then
                IsStatusFinalised = False

                If Not bCurrentCompleteFlag Then
                    MessageBox.Show("Changes are not allowed for " & lblReference.Text.Trim & " since purchase order " _
                                    & lblPO.Text.Trim & " is closed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If

            ' A DBNull bComplete counts as incomplete and refuses the save.
            Dim bCompleteFlag As Boolean = IIf(IsDBNull(drPurchaseOrder("bComplete")), False, drPurchaseOrder("bComplete"))

            If Not bCompleteFlag Then
                MessageBox.Show("Cannot save " & lblReference.Text.Trim & " purchase order " & lblPO.Text.Trim & " is incomplete.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The purchase order's last change time falls back to InsertedTime when UpdatedTime is
            ' DBNull. It must equal the form's dPOLastUpdatedDate, so any change made elsewhere
            ' since loading forces a reload.
            Dim dLastUpdatedDate As Date = IIf(IsDBNull(drPurchaseOrder("UpdatedTime")), drPurchaseOrder("InsertedTime"), drPurchaseOrder("UpdatedTime"))

            If dPOLastUpdatedDate <> dLastUpdatedDate Then
                MessageBox.Show("Cannot save " & lblReference.Text.Trim & " purchase order " & lblPO.Text.Trim & " has changed." & vbCrLf & "Please reload the GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Reopens a completed GRN after a user-right check and a confirmation that defaults to No. The
    ''' finalise and invoice flags are cleared before SaveChanges so the save runs with them off.
    ''' They stay cleared even if the save fails, and mdsReceivedGoods is dropped only after a
    ''' successful save.
    ''' </summary>
    Private Sub UndoComplete()

        Try
            If Not frmUserRightsValidate.VerifyUserRight(1051, 2, cSession.LogedInEmployeeID, False) Then
                MessageBox.Show("User doesn’t have rights to Undo Complete GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If MessageBox.Show("Are you sure you want to Undo Complete?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                bSetFinalise = False
                mbIsInvoice = False

                If SaveChanges() Then
                    MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mdsReceivedGoods = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as UndoComplete without the user-right check, also setting bCancelled before
    ''' SaveChanges; all three flags keep their new values if the user confirms but the save fails.
    ''' </summary>
    Private Sub CancelOrder()

        Try
            If MessageBox.Show("Are you sure you want to cancel GRN?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                bSetFinalise = False
                mbIsInvoice = False
                bCancelled = True

                If SaveChanges() Then
                    MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mdsReceivedGoods = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Records received stock for one product in tblInventory. It updates or adds the stock row for
    ''' iProductID at iLocationID, adds a second row with on-order and reserved changes, and with
    ''' mbExpandBinBulk updates the default container as well.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, _
                                        ByVal iRejectedQTY As Integer, ByVal iPurcharseOrderDetailID As Integer, Optional ByVal bIsOverReceive As Boolean = False)
        Try
            Dim lcmGRN As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim ldrvActiveGRNDate As DataRowView = lcmGRN.Current
            ' The product row comes from the grid's current row, not from iProductID, so the
            ' caller must have that product's row current.
            Dim lProductListRow As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & ldrvActiveGRNDate("ProductID"))(0)
            Dim lstrFindString As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim ldrInventoryRows() As DataRow = mdsReceivableProduct.Tables("tblInventory").Select(lstrFindString)

            ' The quantity rule used here and repeated for the new row, the reserved quantity and
            ' the container: a normal receipt adds 1 for a trackable item or iReceivedQTY
            ' otherwise. An over-receive (bIsOverReceive) adds iReceivedQTY minus iRejectedQTY for
            ' a non-trackable item and nothing for a trackable one.
            If ldrInventoryRows.Length <> 0 Then
                If ldrInventoryRows(0).Item("QtyInStock") Is DBNull.Value Then
                    ldrInventoryRows(0).Item("QtyInStock") = 0
                End If

                ldrInventoryRows(0).Item("SiteID") = LogedInSiteID
                ldrInventoryRows(0).Item("LocationID") = iLocationID
                ldrInventoryRows(0).Item("ProductID") = iProductID
                ldrInventoryRows(0).Item("Date") = Now

                If Not bIsOverReceive Then
                    ldrInventoryRows(0).Item("QtyInStock") = IIf(bIsTrackable, ldrInventoryRows(0).Item("QtyInStock") + 1, ldrInventoryRows(0).Item("QtyInStock") + iReceivedQTY)
                ElseIf Not bIsTrackable Then
                    ldrInventoryRows(0).Item("QtyInStock") += iReceivedQTY - iRejectedQTY
                End If

                ' Every other quantity and value column on the stock row is set to zero, leaving
                ' QtyInStock as its only quantity.
                ldrInventoryRows(0).Item("QtyReserved") = 0
                ldrInventoryRows(0).Item("QtyOnOrder") = 0
                ldrInventoryRows(0).Item("QtyInTransit") = 0
                ldrInventoryRows(0).Item("QtyAtRepairCenter") = 0
                ldrInventoryRows(0).Item("QtyOnLoan") = 0
                ldrInventoryRows(0).Item("QtyReserved") = 0
                ldrInventoryRows(0).Item("InStockValue") = 0
                ldrInventoryRows(0).Item("OnOrderValue") = 0
                ldrInventoryRows(0).Item("InTransitValue") = 0
                ldrInventoryRows(0).Item("ReturnPoolValue") = 0
                ldrInventoryRows(0).Item("AtRepairCenterValue") = 0
                ldrInventoryRows(0).Item("OnLoanValue") = 0
                ldrInventoryRows(0).Item("CreatedEmployeeID") = LogedInEmployeeID
                ldrInventoryRows(0).Item("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                ' A missing stock row starts from QtyInStock 0, so the same rule gives 1,
                ' iReceivedQTY, or received minus rejected.
                Dim ldrInventoryRow As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow
                With ldrInventoryRow
                    .Item("QtyInStock") = 0
                    .Item("SiteID") = LogedInSiteID
                    .Item("LocationID") = iLocationID
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    If Not bIsOverReceive Then
                        ldrInventoryRow("QtyInStock") = IIf(bIsTrackable, 1, iReceivedQTY)
                    ElseIf Not bIsTrackable Then
                        ldrInventoryRow("QtyInStock") += iReceivedQTY - iRejectedQTY
                    End If
                    .Item("QtyReserved") = 0
                    .Item("QtyOnOrder") = 0
                    .Item("QtyInTransit") = 0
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
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(ldrInventoryRow)
            End If

            ' bNotInPO counts as true only when it equals 1.
            Dim bIsNotInPO As Boolean = IIf(lProductListRow("bNotInPO") = 1, True, False)
            Dim iOutstandingQTY As Integer = lProductListRow("QTYOutstanding")
            Dim iTotalDisregarded As Integer
            ' A DBNull TotalDisregarded counts as zero in the over-receipt test.
            If IsDBNull(lProductListRow("TotalDisregarded")) Then
                iTotalDisregarded = 0
            Else
                iTotalDisregarded = lProductListRow("TotalDisregarded")
            End If

            Dim bIsOverReceived As Boolean
            ' This local bIsOverReceived, unlike the bIsOverReceive parameter, is worked out from
            ' the product row: OrderQuantity 10, TotalDisregarded 0 and TotalReceived 12 give 10 -
            ' 0 - 12 = -2, below 0, so over-received.
            If lProductListRow("OrderQuantity") - iTotalDisregarded - lProductListRow("TotalReceived") < 0 Then
                bIsOverReceived = True
            End If

            ' The two branches differ only in QtyOnOrder. When over-received it is minus
            ' QTYOutstanding; otherwise it is minus the received amount, -1 for a trackable item
            ' or, for example, -6 for 6 non-trackable units. For a product not in the purchase
            ' order it is 0 in both branches, and this row carries no LocationID.
            If bIsOverReceived Then
                Dim ldrInventoryRow2 As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow
                With ldrInventoryRow2
                    .Item("SiteID") = LogedInSiteID
                    .Item("ProductID") = iProductID
                    If bIsNotInPO Then
                        .Item("QtyOnOrder") = 0
                    Else
                        .Item("QtyOnOrder") = iOutstandingQTY * -1
                    End If

                    ' QtyReserved is set only when POReserved is on, with the same quantity rule
                    ' as the stock row; an over-received trackable item leaves it unset.
                    If POReserved Then
                        If Not bIsOverReceive Then
                            .Item("QtyReserved") = IIf(bIsTrackable, 1, iReceivedQTY)
                        ElseIf Not bIsTrackable Then
                            .Item("QtyReserved") = iReceivedQTY - iRejectedQTY
                        End If
                    End If

                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblInventory").Rows.Add(ldrInventoryRow2)
                End With
            Else
                Dim ldrInventoryRow2 As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow
                With ldrInventoryRow2
                    .Item("SiteID") = LogedInSiteID
                    .Item("ProductID") = iProductID
                    If bIsNotInPO Then
                        .Item("QtyOnOrder") = 0
                    Else
                        .Item("QtyOnOrder") = IIf(bIsTrackable, -1, iReceivedQTY * -1)
                    End If

                    If POReserved Then
                        If Not bIsOverReceive Then
                            .Item("QtyReserved") = IIf(bIsTrackable, 1, iReceivedQTY)
                        ElseIf Not bIsTrackable Then
                            .Item("QtyReserved") = iReceivedQTY - iRejectedQTY
                        End If
                    End If


                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblInventory").Rows.Add(ldrInventoryRow2)
                End With
            End If

            ' With bin expansion on, the product's default container for this purchase order
            ' detail gets the same stock quantity, with nothing moved in transit; an over-received
            ' trackable item passes 0.
            If mbExpandBinBulk Then
                Dim iTmpContainerID As Integer = GetDefaultContainerID(iPurcharseOrderDetailID, iProductID)
                Dim iQTYInStock As Integer = 0
                Dim iQTYMovedInTransit As Integer = 0

                If Not bIsOverReceive Then
                    iQTYInStock = IIf(bIsTrackable, 1, iReceivedQTY)
                ElseIf Not bIsTrackable Then
                    iQTYInStock += iReceivedQTY - iRejectedQTY
                End If

                UpdateInventoryContainer(iProductID, iLocationID, iTmpContainerID, iQTYInStock, iQTYMovedInTransit)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
