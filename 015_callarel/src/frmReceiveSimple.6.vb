' Records the receipt of single trackable product units against a goods-received note held in the
' in-memory dataset mdsReceivedProducts, keeping its product list, GRN detail, trackable item and
' inventory tables in step. ReceiveTrackableItem is the entry point: it checks for over-receipt
' against the purchase order, may send the unit to the return pool through RejectTrackableItem,
' then updates the GRN detail and product totals, adds an item row and calls UpdateInventory.
' Receive and reject both recalculate the outstanding quantity with CalculateOutstanding and
' recolour the owner's grid when the owner is frmGRN. The user's over-receive answer is stored
' through SetOverReceivesToReturnPoolFlag, so later over-receipts follow it without asking while
' the flag keeps that value. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Partial Public Class frmReceiveSimple
    Inherits frmBase

#Region "   Class Level Variables and Properties    "

#End Region

#Region "   Receive Product Functions   "


    ''' <summary>
    ''' Receives exactly one unit (iQuantity is fixed at 1) of the product miProductID, which must
    ''' have a row in tblProductList; if there is none, indexing the empty Select result throws
    ''' before any table is touched. Every error is caught and shown in a message box, so the caller
    ''' gets no failure signal.
    ''' </summary>
    Private Function ReceiveTrackableItem()
        Try
            Dim iQuantity As Integer = 1
            Dim drProduct, drTrackableItem, drs() As DataRow
            Dim drReceivableProduct As DataRow
            Dim iPurchaseOrderDetailID As Integer
            Dim iStoreContainerID As Integer

            Dim bIsOverReceive As Boolean = False

            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)

            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")

            drs = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)

            ' Over-receipt is only checked for products on the purchase order; units of a product
            ' with bNotInPO = 1 are always received normally.
            If drProduct("bNotInPO") <> 1 Then
                Dim message As String
                Dim isExtraBuy As Boolean
                message = "You are receiving more than the ordered quantity." + vbNewLine + " Do you want to add the over-received items to the return pool?"
                isExtraBuy = False
                Dim iQTYOutstanding As Integer = drProduct("QTYOutstanding")
                ' With nothing outstanding, this unit exceeds the order. Flag 0 means no decision
                ' yet, so the user is asked with No as the default: Yes stores 1 and rejects the
                ' unit, No stores 2 and receives it normally. Flag 1 rejects silently; flag 2
                ' falls through and receives without asking.
                If iQTYOutstanding = 0 Then
                    'If there is no Outstanding quantity then just return the Item (from another receiving session)
                    If GetOverReceivesToReturnPoolFlag() = 0 Then
                        If MessageBox.Show(message, _
                                                "salestar connect", _
                                                MessageBoxButtons.YesNo, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            ' bIsOverReceive must be set before the rest of the method runs,
                            ' because it selects the return-pool status and location for the item
                            ' row, skips the fully-received message and is passed on to
                            ' UpdateInventory.
                            bIsOverReceive = True
                            SetOverReceivesToReturnPoolFlag(1)
                            ' RejectTrackableItem counts the unit as rejected on the GRN detail
                            ' and product rows; the code below still counts the same unit as
                            ' received too.
                            RejectTrackableItem(True)
                        Else
                            SetOverReceivesToReturnPoolFlag(2)
                        End If
                    ElseIf GetOverReceivesToReturnPoolFlag() = 1 Then
                        bIsOverReceive = True
                        RejectTrackableItem(True)
                    End If
                ElseIf iQTYOutstanding - 1 < 0 Then
                    'The quantity beign receiving is more than the Outstanding quantity.
                    Dim iQTYToReject As Integer = 1 - iQTYOutstanding
                    ' Reached only when QTYOutstanding is negative, since 0 is handled above and 1
                    ' or more leaves room for this unit; the flag handling then matches the zero
                    ' case.
                    If GetOverReceivesToReturnPoolFlag() = 0 Then
                        'Based on this flag, the user will be asked to reject overreceives or the flag can also be set to 'Reject all overreceives'
                        'When this flag is set to '1', all overreceived items will be rejected.
                        If MessageBox.Show(message, _
                                                "salestar connect", _
                                                MessageBoxButtons.YesNo, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            bIsOverReceive = True
                            SetOverReceivesToReturnPoolFlag(1)
                            RejectTrackableItem(True)
                        Else
                            SetOverReceivesToReturnPoolFlag(2)
                        End If
                    ElseIf GetOverReceivesToReturnPoolFlag() = 1 Then
                        bIsOverReceive = True
                        RejectTrackableItem(True)
                    End If
                End If
            End If


            ' The container comes from whichever of the bin or bulk options is checked; a selected
            ' value of 0, or neither option checked, becomes -1, which is later written as DBNull.
            ' Without mbExpandBinBulk, iStoreContainerID is never used.
            If mbExpandBinBulk Then
                If rdoBin.Checked Then
                    iStoreContainerID = IIf(cmbBin.SelectedValue = 0, -1, cmbBin.SelectedValue)
                ElseIf rdoBulk.Checked Then
                    iStoreContainerID = IIf(cmbBulk.SelectedValue = 0, -1, cmbBulk.SelectedValue)
                Else
                    iStoreContainerID = -1
                End If
            End If

            ' The GRN detail rows are looked up again because RejectTrackableItem may just have
            ' added one for this order line; reusing the earlier result would add a second row.
            ' Example: on the first over-received unit with no detail row yet, the reject adds a
            ' row with QtyRejected 1 and no QtyReceived, this lookup finds it, and the DBNull
            ' branch below sets QtyReceived to 1.
            drs = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)

            ' One tblGRNDetail row is kept per purchase order detail ID; only the first match is
            ' ever updated.
            If drs.Length = 0 Then
                'Check whether the tblGRNDetail row was added already
                'Add new row to tblGRNDetail
                drReceivableProduct = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drReceivableProduct
                    drReceivableProduct("GRNID") = miGRNID
                    drReceivableProduct("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    drReceivableProduct("ProductID") = drProduct("ProductID")
                    drReceivableProduct("SupplierID") = drProduct("SupplierID")
                    drReceivableProduct("StoreLocationID") = cmbLocation.SelectedValue
                    drReceivableProduct("QtyReceived") = iQuantity
                    drReceivableProduct("bTrackable") = drProduct("bTrackable")
                    drReceivableProduct("ProductPrice") = txtReceivingPrice.Amount
                    drReceivableProduct("Note") = ""
                    drReceivableProduct("UpdatedEmployeeID") = LogedInEmployeeID
                    drReceivableProduct("bNotInPO") = drProduct("bNotInPO")
                    If mbExpandBinBulk Then
                        If iStoreContainerID = -1 Then
                            drReceivableProduct("StoreContainerID") = DBNull.Value
                        Else
                            drReceivableProduct("StoreContainerID") = iStoreContainerID
                        End If
                    End If
                    mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drReceivableProduct)
                End With
            Else
                'Modify existing tblGRNDetail record
                drReceivableProduct = drs(0)
                drReceivableProduct("GRNID") = miGRNID
                drReceivableProduct("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                drReceivableProduct("ProductID") = drProduct("ProductID")
                drReceivableProduct("SupplierID") = drProduct("SupplierID")
                drReceivableProduct("StoreLocationID") = cmbLocation.SelectedValue
                ' A row created by RejectTrackableItem has no QtyReceived yet, so DBNull is
                ' replaced rather than incremented.
                If drReceivableProduct("QtyReceived") Is DBNull.Value Then
                    drReceivableProduct("QtyReceived") = iQuantity
                Else
                    drReceivableProduct("QtyReceived") += iQuantity
                End If
                drReceivableProduct("ProductPrice") = txtReceivingPrice.Amount
                drReceivableProduct("Note") = ""
                drReceivableProduct("UpdatedEmployeeID") = LogedInEmployeeID
                drReceivableProduct("bNotInPO") = drProduct("bNotInPO")
                If mbExpandBinBulk Then
                    If iStoreContainerID = -1 Then
                        drReceivableProduct("StoreContainerID") = DBNull.Value
                    Else
                        drReceivableProduct("StoreContainerID") = iStoreContainerID
                    End If
                End If
            End If

            'Update Received, Rejected and Outstanding fields in tblProductList
            drProduct("QTYReceived") += iQuantity
            ' TotalReceived feeds both CalculateOutstanding and the fully-received check below,
            ' and UpdateInventory reads it too, so it must be incremented before those run.
            drProduct("TotalReceived") += iQuantity
            drProduct("ProductPrice") = txtReceivingPrice.Amount


            'Recalculate Quantity Outstanding and Total
            CalculateOutstanding(drProduct)
            ' The message fires only on exact equality: with OrderQuantity 5 it shows when
            ' TotalReceived goes from 4 to 5 and not again at 6.
            If Not bIsOverReceive Then
                'If item is fully rejected then don't check for the Fullyrejected condition 
                If drProduct("TotalReceived") = drProduct("OrderQuantity") Then
                    bFullyReceived = True

                    Dim strMessage
                    strMessage = drProduct("ProductName") & " fully received."
                    lblErrorMsg.ForeColor = Color.Green
                    lblErrorMsg.Text = strMessage
                    pnlTrackableError.Visible = True
                    System.Media.SystemSounds.Asterisk.Play()
                End If
            End If

            ' The return location comes from the owner form; for any other owner it stays at the
            ' Integer default of 0.
            Dim iReturnLocation As Integer
            If TypeOf SalestarOwner Is frmGRN Then
                iReturnLocation = DirectCast(SalestarOwner, frmGRN).iDefaultReturnLocationID
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                iReturnLocation = DirectCast(SalestarOwner, frmReceiveAdvance).iDefaultReturnLocationID
            End If

            'Add row to tblTrackableItem
            drTrackableItem = mdsReceivedProducts.Tables("tblTrackableItem").NewRow
            With drTrackableItem
                .Item("SupplierID") = drProduct("SupplierID")
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = drProduct("ProductID")
                ' Over-received units get status 6, the status RejectTrackableItem labels Return
                ' Pool, and the owner's return location; other units get status 2 when POReserved
                ' is set, or 1 otherwise, at the selected location.
                If bIsOverReceive Then
                    .Item("ItemStatusID") = 6
                    .Item("LocationID") = iReturnLocation
                Else
                    If POReserved Then
                        .Item("ItemStatusID") = 2
                    Else
                        .Item("ItemStatusID") = 1
                    End If
                    .Item("LocationID") = cmbLocation.SelectedValue
                End If

                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                ' TempID gives each unsaved item row a distinct value by counting down from
                ' NewTempID: if NewTempID is 0, this row gets -1 and NewTempID becomes -1, so the
                ' next row gets -2.
                .Item("TempID") = NewTempID - 1
                NewTempID -= 1
                If mbExpandBinBulk Then
                    If iStoreContainerID = -1 Then
                        .Item("ContainerID") = DBNull.Value
                    Else
                        .Item("ContainerID") = iStoreContainerID
                    End If
                End If
                .Item("BatchNumber") = txtBatchNumber.Text.Trim
            End With

            mdsReceivedProducts.Tables("tblTrackableItem").Rows.Add(drTrackableItem)


            Dim drsTrackableItem() As DataRow
            ' Every item row of this product is re-priced to the current receiving price, so
            ' changing the price mid-session also changes the ActualCost of units already scanned.
            drsTrackableItem = mdsReceivedProducts.Tables("tblTrackableItem").Select("ProductID = " & drProduct("ProductID"))
            Dim i As Integer = 0

            For i = 0 To drsTrackableItem.Length - 1
                drsTrackableItem(i)("ActualCost") = txtReceivingPrice.Amount
            Next

            'Update Inventory table
            UpdateInventory(drProduct("ProductID"), cmbLocation.SelectedValue, True, 0, 0, bIsOverReceive)
            ' UpdateInventory, called just above with bIsTrackable True and zero quantities, adds
            ' one to stock at the selected location for a normal receipt and leaves that stock
            ' unchanged for an over-receipt, whose unit went to
            ' UpdateInventoryForNonTrackableReject at the return location instead.
            If TypeOf SalestarOwner Is frmGRN Then
                DirectCast(SalestarOwner, frmGRN).ColourGridRows()
            End If

        Catch e As Exception
            ' Changes made before the exception stay in the dataset; for example, a reject already
            ' recorded by RejectTrackableItem is not undone.
            MessageBox.Show(e.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Counts one unit of miProductID as rejected: it marks the last row of Table1 as Return Pool,
    ''' adds 1 to QtyRejected on the order line's GRN detail row (creating the row if needed),
    ''' passes the unit to UpdateInventoryForNonTrackableReject at the owner's return location, and
    ''' adds 1 to the product's rejected totals. It adds no tblTrackableItem row and leaves received
    ''' counts alone. Errors are shown and swallowed.
    ''' </summary>
    Private Function RejectTrackableItem(Optional ByVal bIsOverReceive As Boolean = False)
        Try
            Dim drs() As DataRow
            Dim drReceivableProduct, drProduct As DataRow
            Dim iPurchaseOrderDetailID, iTrackableRowCount, iQuantity As Integer

            iTrackableRowCount = mdsReceivedProducts.Tables("Table1").Rows.Count
            iQuantity = 1

            'Update previous row in tblTrackableItem
            If iTrackableRowCount <> 0 Then
                ' When Table1 is empty this step is skipped; otherwise only its last row is
                ' relabelled, whatever product it belongs to.
                Dim drTrackableItem As DataRow
                drTrackableItem = mdsReceivedProducts.Tables("Table1").Rows(iTrackableRowCount - 1)
                drTrackableItem("ItemStatusID") = 6
                drTrackableItem("ItemStatusID") = 6
                drTrackableItem.Item("ItemStatusname") = "Return Pool"
            End If

            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")


            drs = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)
            ' A new row here carries only QtyRejected, so QtyReceived stays DBNull until
            ' ReceiveTrackableItem sets it. An existing row keeps its location, price and other
            ' fields and only gains the reject.
            If drs.Length = 0 Then
                'Check whether the tblGRNDetail row was added already
                'Add new row to tblGRNDetail
                drReceivableProduct = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drReceivableProduct
                    drReceivableProduct("GRNID") = miGRNID
                    drReceivableProduct("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    drReceivableProduct("ProductID") = drProduct("ProductID")
                    drReceivableProduct("SupplierID") = drProduct("SupplierID")
                    drReceivableProduct("StoreLocationID") = cmbLocation.SelectedValue
                    drReceivableProduct("QtyRejected") = 1
                    drReceivableProduct("bTrackable") = drProduct("bTrackable")
                    drReceivableProduct("ProductPrice") = txtReceivingPrice.Amount
                    drReceivableProduct("Note") = ""
                    drReceivableProduct("UpdatedEmployeeID") = LogedInEmployeeID
                    drReceivableProduct("bNotInPO") = drProduct("bNotInPO")
                    mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drReceivableProduct)
                End With
            Else
                'Modify existing tblGRNDetail record
                drReceivableProduct = drs(0)
                If drReceivableProduct("QtyRejected") Is DBNull.Value Then
                    drReceivableProduct("QtyRejected") = iQuantity
                Else
                    drReceivableProduct("QtyRejected") += iQuantity
                End If
                drReceivableProduct("UpdatedEmployeeID") = LogedInEmployeeID
                drReceivableProduct("bNotInPO") = drProduct("bNotInPO")
            End If

            ' As in ReceiveTrackableItem, the return location stays 0 when the owner is neither
            ' frmGRN nor frmReceiveAdvance.
            Dim iReturnLocation As Integer
            If TypeOf SalestarOwner Is frmGRN Then
                iReturnLocation = DirectCast(SalestarOwner, frmGRN).iDefaultReturnLocationID
            ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                iReturnLocation = DirectCast(SalestarOwner, frmReceiveAdvance).iDefaultReturnLocationID
            End If

            ' The unit is passed as trackable, with 0 received and iQuantity (1) rejected.
            UpdateInventoryForNonTrackableReject(drProduct("ProductID"), iReturnLocation, True, 0, iQuantity, bIsOverReceive)

            ' QTYRejected and TotalRejected do not enter CalculateOutstanding, so a reject on its
            ' own leaves QTYOutstanding unchanged.
            drProduct("QTYRejected") += iQuantity
            drProduct("TotalRejected") += iQuantity

            'Recalculate Quantity Outstanding and Total
            CalculateOutstanding(drProduct)
            If TypeOf SalestarOwner Is frmGRN Then
                DirectCast(SalestarOwner, frmGRN).ColourGridRows()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Outstanding is the order quantity less what has been received or disregarded, floored at 0;
    ''' for example OrderQuantity 10, TotalReceived 8 and TotalDisregarded 3 give -1, stored as 0.
    ''' Total uses QTYReceived, not TotalReceived, times ProductPrice. The row passed in is changed
    ''' in place.
    ''' </summary>
    Private Function CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            drReceivableProduct("QTYOutstanding") = drReceivableProduct("OrderQuantity") - (drReceivableProduct("TotalReceived") + drReceivableProduct("TotalDisregarded"))
            If drReceivableProduct("QTYOutstanding") < 0 Then
                drReceivableProduct("QTYOutstanding") = 0
            End If
            drReceivableProduct("Total") = drReceivableProduct("QTYReceived") * drReceivableProduct("ProductPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the inventory effect of one receipt into tblInventory in two parts: the stock row for
    ''' the product and location is updated or created, then a separate row holding only site,
    ''' product, QtyOnOrder and sometimes QtyReserved is appended. Stock follows one rule
    ''' throughout: a normal receipt adds 1 if trackable or iReceivedQTY otherwise, a non-trackable
    ''' over-receipt sets iReceivedQTY minus iRejectedQTY, and a trackable over-receipt changes
    ''' nothing. Container stock is then updated when bin or bulk is in use.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceive As Boolean = False)
        Try
            Dim drs() As DataRow
            Dim drProduct, drNewInventory As DataRow
            Dim bNotInPO, bIsFullyReceived As Boolean
            Dim sLocationFilterCriteria As String
            Dim iTotalDisregarded As Integer

            'Update tblInventory
            sLocationFilterCriteria = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            drs = mdsReceivedProducts.Tables("tblInventory").Select(sLocationFilterCriteria)
            ' Only the first matching row is changed; a DBNull QtyInStock is first set to 0 so the
            ' increment works, and every other quantity and value column on the row is reset to 0.
            If drs.Length <> 0 Then
                'Product location exist in tblInventory => update existing QtyInStock column
                If drs(0)("QtyInStock") Is DBNull.Value Then
                    drs(0)("QtyInStock") = 0
                End If

                drs(0)("SiteID") = LogedInSiteID
                drs(0)("LocationID") = cmbLocation.SelectedValue
                drs(0)("ProductID") = iProductID
                drs(0)("Date") = Now
                If Not bIsOverReceive Then
                    drs(0)("QtyInStock") = IIf(bIsTrackable, drs(0)("QtyInStock") + 1, drs(0)("QtyInStock") + iReceivedQTY)
                ElseIf Not bIsTrackable Then
                    ' For a non-trackable over-receipt the count is assigned, not added: received
                    ' 5 and rejected 2 set QtyInStock to 3 whatever it held before.
                    drs(0)("QtyInStock") = iReceivedQTY - iRejectedQTY
                End If

                drs(0)("QtyReserved") = 0
                drs(0)("QtyOnOrder") = 0
                drs(0)("QtyInTransit") = 0
                drs(0)("QtyAtRepairCenter") = 0
                drs(0)("QtyOnLoan") = 0
                drs(0)("QtyReserved") = 0
                drs(0)("InStockValue") = 0
                drs(0)("OnOrderValue") = 0
                drs(0)("InTransitValue") = 0
                drs(0)("ReturnPoolValue") = 0
                drs(0)("AtRepairCenterValue") = 0
                drs(0)("OnLoanValue") = 0
                drs(0)("CreatedEmployeeID") = LogedInEmployeeID
                drs(0)("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                'Product location does not exist in tblInventory => add new row to tblInventory
                drNewInventory = mdsReceivedProducts.Tables("tblInventory").NewRow()
                ' A new row starts at 0 so that a trackable over-receipt, which sets nothing,
                ' leaves stock at 0.
                With drNewInventory
                    drNewInventory("QtyInStock") = 0
                    drNewInventory("SiteID") = LogedInSiteID
                    drNewInventory("LocationID") = cmbLocation.SelectedValue
                    drNewInventory("ProductID") = iProductID
                    drNewInventory("Date") = Now
                    If Not bIsOverReceive Then
                        drNewInventory("QtyInStock") = IIf(bIsTrackable, 1, iReceivedQTY)
                    ElseIf Not bIsTrackable Then
                        drNewInventory("QtyInStock") = iReceivedQTY - iRejectedQTY
                    End If
                    drNewInventory("QtyReserved") = 0
                    drNewInventory("QtyOnOrder") = 0
                    drNewInventory("QtyInTransit") = 0
                    drNewInventory("QtyAtRepairCenter") = 0
                    drNewInventory("QtyOnLoan") = 0
                    drNewInventory("QtyReserved") = 0
                    drNewInventory("InStockValue") = 0
                    drNewInventory("OnOrderValue") = 0
                    drNewInventory("InTransitValue") = 0
                    drNewInventory("ReturnPoolValue") = 0
                    drNewInventory("AtRepairCenterValue") = 0
                    drNewInventory("OnLoanValue") = 0
                    drNewInventory("CreatedEmployeeID") = LogedInEmployeeID
                    drNewInventory("UpdatedEmployeeID") = LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewInventory)
            End If


            'Get PurchaseOrderDetail row
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)

            ' bNotInPO decides below whether QtyOnOrder is reduced; a DBNull TotalDisregarded
            ' counts as 0.
            bNotInPO = IIf(drProduct("bNotInPO") = 1, True, False)
            If IsDBNull(drProduct("TotalDisregarded")) Then
                iTotalDisregarded = 0
            Else
                iTotalDisregarded = drProduct("TotalDisregarded")
            End If
            ' Fully received here means more received than the remaining order: OrderQuantity 5,
            ' nothing disregarded and TotalReceived 6 give -1 and set the flag, while
            ' TotalReceived 5 gives 0 and does not. ReceiveTrackableItem increments TotalReceived
            ' before calling, so the count includes this unit.
            If drProduct("OrderQuantity") - iTotalDisregarded - drProduct("TotalReceived") < 0 Then
                bIsFullyReceived = True
            End If

            '######## OnOrder logic ############

            If bIsFullyReceived Then
                ' When fully received, the appended row carries QtyOnOrder 0 instead of a
                ' reduction.
                drNewInventory = mdsReceivedProducts.Tables("tblInventory").NewRow()

                'If fully received, decrement OnOrder by qty
                'Update tblInventory QtyOnOrder only
                With drNewInventory
                    .Item("SiteID") = LogedInSiteID
                    .Item("ProductID") = iProductID
                    .Item("QtyOnOrder") = 0
                    ' With POReserved set, QtyReserved follows the same rule as QtyInStock;
                    ' otherwise it is left unset.
                    If POReserved Then
                        If Not bIsOverReceive Then
                            .Item("QtyReserved") = IIf(bIsTrackable, 1, iReceivedQTY)
                        ElseIf Not bIsTrackable Then
                            .Item("QtyReserved") = iReceivedQTY - iRejectedQTY
                        End If
                    End If
                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewInventory)
                End With
            Else
                'If not fully received, decrement OnOrder by bTrackable if bTrackable is set
                'otherwise decrement OnOrder with qty
                drNewInventory = mdsReceivedProducts.Tables("tblInventory").NewRow()
                With drNewInventory
                    .Item("SiteID") = LogedInSiteID
                    .Item("ProductID") = iProductID
                    ' Products not on the order carry QtyOnOrder 0; order products carry -1 if
                    ' trackable or minus iReceivedQTY otherwise, for example -4 for four units.
                    If bNotInPO Then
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
                    mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewInventory)
                End With
            End If

            ' Here a missing bin or bulk choice gives container ID 0 rather than the -1 used in
            ' ReceiveTrackableItem, and that value is passed on unchanged.
            If mbExpandBinBulk Then
                'Updating tblStoreContainerProduct table
                Dim iStoreContainerID As Integer
                If mbExpandBinBulk Then
                    If rdoBin.Checked Then
                        iStoreContainerID = cmbBin.SelectedValue
                    ElseIf rdoBulk.Checked Then
                        iStoreContainerID = cmbBulk.SelectedValue
                    Else
                        iStoreContainerID = 0
                    End If
                End If
                ' iQtyOutstanding follows the same rule as QtyInStock, and iDefaultQtyOutstanding
                ' is always passed as 0.
                Dim iQtyOutstanding As Integer = 0
                Dim iDefaultQtyOutstanding As Integer = 0
                If Not bIsOverReceive Then
                    iQtyOutstanding = IIf(bIsTrackable, 1, iReceivedQTY)
                ElseIf Not bIsTrackable Then
                    iQtyOutstanding = iReceivedQTY - iRejectedQTY
                End If

                UpdateInventoryContainer(iProductID, iLocationID, iStoreContainerID, iQtyOutstanding, iDefaultQtyOutstanding)
            End If

        Catch ex As Exception
            ' Any failure, including a missing tblProductList row, is shown and swallowed; rows
            ' already written to tblInventory before it remain.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

End Class
