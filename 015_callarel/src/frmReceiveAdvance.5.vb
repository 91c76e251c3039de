' Rejects received items into the site's default return location, recording the change only in the
' tables of mdsReceivedProducts. RejectTrackableItem gathers the rows to reject, sets them to
' status 6 "Return Pool" and adds the count to the GRN detail row's QtyRejected. It then appends
' inventory delta rows through UpdateInventoryForNonTrackableReject and recomputes the product's
' outstanding quantity. Every rejection writes iDefaultReturnLocationID, which
' CheckDefaultReturnLocation sets. CheckDespatchedItems first removes other-site items from the
' selection. With Option Compare Text, string comparisons in this file ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveAdvance
    Inherits callarel.frmBase

#Region "Common Method"


#Region "Reject TrackbleItem"

    ''' <summary>
    ''' Has two modes. In the normal mode it rejects the rows for the current PO detail that are
    ''' marked Selected, have status 1 (or 1 or 2 when POReserved is set) and, if chkBatchNumber is
    ''' ticked, match the chosen batch. In over-receive mode it rejects only the last row of Table1,
    ''' counted as 1. It returns Nothing when nothing matches and False when the pick-list check
    ''' blocks the rejection.
    ''' </summary>
    Private Function RejectTrackableItem(Optional ByVal bIsOverReceive As Boolean = False)
        Try
            ' The new view shares its rows with the table behind dv, so when CheckDespatchedItems
            ' clears Selected, the Select queries below see the change.
            Dim vdv As New DataView(dv.Table)
            Dim iQtySelected As Integer = 0
            If bIsOverReceive = False Then


                ' This runs before the queries so that other-site rows the user agrees to drop are
                ' already deselected, and answering No stops the whole rejection.
                If Me.CheckDespatchedItems(vdv) = False Then
                    Return Nothing
                End If

                Dim drSelectedItems() As DataRow
                ' Single quotes in the batch text are doubled so that the filter literal stays
                ' valid; for example, AB'1 becomes AB''1.
                If chkBatchNumber.Checked Then
                    If POReserved Then
                        drSelectedItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID = 1 OR ItemStatusID = 2) AND BatchNumber = '" & cmbBatchNumber.Text.Trim.Replace("'", "''") & "'")
                    Else
                        drSelectedItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID = 1 AND BatchNumber = '" & cmbBatchNumber.Text.Trim.Replace("'", "''") & "'")
                    End If
                Else
                    If POReserved Then
                        drSelectedItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID = 1 OR ItemStatusID = 2)")
                    Else
                        drSelectedItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID = 1")
                    End If
                End If


                ' With no matching rows nothing is rejected, and the GRN, inventory and total
                ' updates below are skipped.
                If drSelectedItems.Length > 0 Then
                    ' The rejected quantity is the number of matched rows, so three selected rows
                    ' give QtyRejected and TotalRejected increases of 3.
                    iQtySelected = drSelectedItems.Length

                    ' This uses the same filter as above, narrowed to rows that already carry a
                    ' TrackableItemID. Only those rows go through the deallocation check.
                    Dim drSelectedTrackableItems() As DataRow
                    If chkBatchNumber.Checked Then
                        If POReserved Then
                            drSelectedTrackableItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID= 1 OR ItemStatusID= 2) AND TrackableItemID IS NOT NULL  AND BatchNumber = '" & cmbBatchNumber.Text.Trim.Replace("'", "''") & "'")
                        Else
                            drSelectedTrackableItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL  AND BatchNumber = '" & cmbBatchNumber.Text.Trim.Replace("'", "''") & "'")
                        End If
                    Else
                        If POReserved Then
                            drSelectedTrackableItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND (ItemStatusID= 1 OR ItemStatusID= 2) AND TrackableItemID IS NOT NULL")
                        Else
                            drSelectedTrackableItems = vdv.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL")
                        End If
                    End If


                    Dim iQtySelectedWithTrackableItem As Integer = drSelectedTrackableItems.Length

                    If iQtySelectedWithTrackableItem > 0 Then
                        SetQtysEffectedNow()

                        ' This takes the first product-list row for the product. If none exists,
                        ' indexing (0) throws, and the outer handler shows the message.
                        Dim iRemovedQtyFromThisGRN As Integer = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)("RemovedQtyFromThisGRN")

                        ' The service is asked about the running total. For example, 2 items
                        ' already removed from this GRN plus 3 now selected are checked as 5.
                        Dim bIsRemovable As Boolean = oWS.CheckIsRemovableForDeallocation(miProductID, iRemovedQtyFromThisGRN + iQtySelectedWithTrackableItem, cSession.LogedInSiteID, cSession.DealerCode)

                        If bIsRemovable = False Then

                            Dim sTrackableItemIDs As String = ""
                            For i As Integer = 0 To drSelectedTrackableItems.Length - 1
                                sTrackableItemIDs = sTrackableItemIDs & "," & drSelectedTrackableItems(i)("TrackableItemID")

                            Next
                            ' This strips the leading comma the loop adds, so ",12,15" becomes
                            ' "12,15".
                            sTrackableItemIDs = sTrackableItemIDs.Remove(0, 1)
                            Dim sMessage As String = "Pick list is printed.Cannot reject item(s)" & Me.CreateItemTrakcbleDetails(sTrackableItemIDs) & "."
                            MessageBox.Show(sMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False

                        End If

                    End If
                    ' Rows without a TrackableItemID are matched in tblTrackableItem by TempID;
                    ' the others are matched by TrackableItemID. Both the grid row and the
                    ' trackable row get status 6 and the return location. If no trackable row
                    ' matches, indexing (0) throws.
                    For i As Integer = 0 To drSelectedItems.Length - 1
                        If drSelectedItems(i)("TrackableItemID") Is DBNull.Value Then

                            Dim drTrackable() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drSelectedItems(i)("TempID"))

                            drTrackable(0)("LocationID") = iDefaultReturnLocationID
                            drTrackable(0)("ItemStatusID") = 6
                            drSelectedItems(i)("ItemStatusID") = 6
                            drSelectedItems(i)("ItemStatusname") = "Return Pool"


                        Else


                            Dim drTrackable() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drSelectedItems(i)("TrackableItemID"))
                            drTrackable(0)("LocationID") = iDefaultReturnLocationID
                            drTrackable(0)("ItemStatusID") = 6
                            drSelectedItems(i)("ItemStatusID") = 6
                            drSelectedItems(i)("ItemStatusname") = "Return Pool"


                        End If

                    Next
                Else
                    Return Nothing
                End If


            Else
                ' In over-receive mode the quantity is fixed at 1, and it is still booked below
                ' even when Table1 has no rows.
                Dim iRowCount As Integer = mdsReceivedProducts.Tables("Table1").Rows.Count()
                iQtySelected = 1
                If Not iRowCount = 0 Then
                    Dim drSelectedItems As DataRow = mdsReceivedProducts.Tables("Table1").Rows(iRowCount - 1)
                    drSelectedItems("ItemStatusID") = 6
                    drSelectedItems("ItemStatusID") = 6
                    drSelectedItems("ItemStatusname") = "Return Pool"
                End If

            End If
            Dim cmcurrencymgr As CurrencyManager
            ' The product row that gets the GRN and inventory updates is the current row of
            ' dgvProductDetails, taken through its CurrencyManager rather than from miProductID.
            cmcurrencymgr = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(cmcurrencymgr.Current, DataRowView)


            Dim drProductList As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drv.Item("ProductID"))(0)
            Dim iPODetailID As Integer = drProductList("PurchaseOrderDetailID")
            'adding reject useing in non trackble items including trackable
            Dim drGRNDetail() As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            ' There is one GRN detail row per PO detail line. A new row starts with QtyRejected
            ' set to this quantity; an existing row adds to it, and DBNull counts as zero.
            If drGRNDetail.Length = 0 Then
                Dim drGRNDetailNew As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drGRNDetailNew
                    .Item("GRNID") = miGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProductList("ProductID")
                    .Item("SupplierID") = drProductList("SupplierID")
                    ' For a new row, StoreLocationID is the return location.
                    ' UpdateInventoryForNonTrackableReject later reads it back as the location
                    ' whose stock is reduced.
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyRejected") = iQtySelected
                    .Item("bTrackable") = drProductList("bTrackable")
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drProductList("bNotInPO")

                    mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drGRNDetailNew)
                End With
            Else
                With drGRNDetail(0)
                    If .Item("QtyRejected") Is DBNull.Value Then
                        .Item("QtyRejected") = iQtySelected
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iQtySelected
                    End If
                    .Item("bNotInPO") = drProductList("bNotInPO")
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID

                End With
            End If

            'Summary List
            UpdateInventoryForNonTrackableReject(drProductList("ProductID"), iDefaultReturnLocationID, True, 0, iQtySelected, bIsOverReceive)


            ' Both counters rise by the same amount. CalculateOutstanding then recomputes
            ' QTYOutstanding and Total from the updated row.
            drProductList("QTYRejected") += iQtySelected
            drProductList("TotalRejected") += iQtySelected
            Me.CalculateOutstanding(drProductList)

            If bIsOverReceive = False Then
                ' Selection is cleared on every row, not just the rejected ones. Deleted rows are
                ' skipped because reading or writing their fields throws.
                For Each dr As DataRow In dv.Table.Rows

                    If Not dr.RowState = DataRowState.Deleted Then
                        dr("Selected") = 0
                    End If
                Next
            End If
            dgvTrackableInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Loads the site's locations from the service and stores the ID of the first one flagged
    ''' isDefaultGRNReturn. If there is no such location, or an exception occurs, it shows a message
    ''' and the function ends with the Boolean default, False.
    ''' </summary>
    Public Function CheckDefaultReturnLocation() As Boolean
        Try
            Dim dsTemp As DataSet = oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode)

            Dim drTemp() As DataRow = dsTemp.Tables("tblLocation").Select("isDefaultGRNReturn  = 1")
            If drTemp.Length > 0 Then
                Me.iDefaultReturnLocationID = drTemp(0)("LocationID")
                Return True
            Else
                MessageBox.Show("A Default Return Location is not set." & vbNewLine & _
                        "You cannot Reject or Over Receive items.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Outstanding is OrderQuantity minus TotalReceived plus TotalDisregarded, floored at zero. For
    ''' example, an order of 10 with 8 received and 4 disregarded gives -2, which is stored as 0.
    ''' Rejected quantities are not part of this formula. Total is QTYReceived times ProductPrice.
    ''' </summary>
    Private Sub CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            With drReceivableProduct
                .Item("QTYOutstanding") = .Item("OrderQuantity") - (.Item("TotalReceived") + .Item("TotalDisregarded"))
                If .Item("QTYOutstanding") < 0 Then
                    .Item("QTYOutstanding") = 0
                End If
                .Item("Total") = .Item("QTYReceived") * .Item("ProductPrice")

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "Check Non Removable"
    ''' <summary>
    ''' Walks the rows that are selected, belong to the current PO detail and have a
    ''' TrackableItemID. For each one, it compares the item's SiteID in tblTrackableItem with the
    ''' logged-in site. It returns True when the walk completes, and False when the user answers No
    ''' or an exception occurs.
    ''' </summary>
    Private Function CheckDespatchedItems(ByRef dvSelectedItems As DataView) As Boolean
        Try

            Dim iNonRemocableCount As Integer
            Dim UserResult As System.Windows.Forms.DialogResult


            For Each drv As DataRowView In dvSelectedItems

                If Not drv("TrackableItemID") Is DBNull.Value Then

                    If drv("PODetailID") = miPODetailID Then

                        If drv("Selected") Then


                            Dim drTrackableItem() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID = " & drv("TrackableItemID"))


                            If drTrackableItem.Length <> 0 Then
                                If drTrackableItem(0)("SiteID") <> cSession.LogedInSiteID Then
                                    iNonRemocableCount += 1

                                    If iNonRemocableCount <> 0 Then
                                        ' UserResult keeps the first answer, so the question is
                                        ' asked at most once and the same answer applies to every
                                        ' later other-site row.
                                        If UserResult = DialogResult.None Then
                                            UserResult = MessageBox.Show("One or more item(s) you have selected belong to another site." & vbNewLine & _
                                                           "Do you want to remove them from the selection and continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                        End If
                                        Select Case UserResult
                                            Case Windows.Forms.DialogResult.Yes
                                                ' The row is found again in the underlying table by
                                                ' TrackableItemID, and its Selected flag is cleared.
                                                ' This keeps it out of RejectTrackableItem's
                                                ' Selected = 1 queries.
                                                Dim drSelectedItem As DataRow = dvSelectedItems.Table.Select("TrackableItemID = " & drv("TrackableItemID"))(0)
                                                drSelectedItem("Selected") = 0

                                            Case Windows.Forms.DialogResult.No
                                                Return False

                                        End Select


                                    End If

                                End If
                            End If

                        End If

                    End If

                End If
            Next
        Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Add Trackable Item "

#Region "UpdateRecords in non trackableInventoryList and Summary "
    ''' <summary>
    ''' Records the rejection as new inventory rows rather than editing existing ones. Rejecting 3
    ''' items normally adds three rows: QtyReturnPool 3 at the default return location, QtyInStock
    ''' -3 at the GRN detail's StoreLocationID, and QtyReserved -3 when POReserved is set. In
    ''' over-receive mode the stock and reserved quantities are left out.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        Try

            Dim sSelect As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID

            Dim drInventory() As DataRow = mdsReceivedProducts.Tables("tblInventory").Select(sSelect)
            Dim drInventoryNew As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow


            With drInventoryNew
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID

            End With

            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventoryNew)

            'Inventory for Unreceived QTY in GoodsIN 

            Dim drgoodsIN() As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & iProductID)

            ' Without a GRN detail row for the product, only the return-pool row is added.
            ' RejectTrackableItem always creates that GRN detail row before calling here.
            If drgoodsIN.Length = 0 Then
                Exit Function
            Else


                ' When the product has several GRN detail rows, the location comes from the first
                ' match.
                Dim iReturnLocationID As Integer = drgoodsIN(0)("StoreLocationID")

                Dim drSelectedInventory As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow
                With drSelectedInventory
                    .Item("SiteID") = LogedInSiteID
                    .Item("LocationID") = iReturnLocationID
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    ' In over-receive mode QtyInStock is not assigned on this row.
                    If bIsOverReceived = False Then
                        .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                    End If

                    .Item("CreatedEmployeeID") = LogedInEmployeeID

                    .Item("UpdatedEmployeeID") = LogedInEmployeeID


                End With

                mdsReceivedProducts.Tables("tblInventory").Rows.Add(drSelectedInventory)
                If Me.POReserved Then

                    If bIsOverReceived = False Then
                        ' The reserved adjustment row sets neither LocationID nor Date.
                        Dim drReservedUnTrackale As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow
                        With drReservedUnTrackale
                            .Item("SiteID") = LogedInSiteID
                            .Item("ProductID") = iProductID
                            .Item("QtyReserved") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                            .Item("CreatedEmployeeID") = LogedInEmployeeID
                            .Item("UpdatedEmployeeID") = LogedInEmployeeID

                            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drReservedUnTrackale)
                        End With

                    End If

                End If
                'Container Expansion

                If mbExpandBinBulk = True Then


                    ' When mbExpandBinBulk is set, matching container rows are added: the
                    ' return-pool quantity with no container, and the stock change in the PO
                    ' line's default container at the return location.
                    UpdateInventoryContainer(iProductID, iDefaultReturnLocationID, 0, 0, iRejectedQTY)

                    Dim iDefaultContainerID As Integer = GetDefaultContainerID(drgoodsIN(0)("PurchaseOrderDetailID"), iProductID)
                    Dim iQtyInStock As Integer = 0
                    If bIsOverReceived = False Then
                        iQtyInStock = CInt(IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1))

                    End If

                    UpdateInventoryContainer(iProductID, iReturnLocationID, iDefaultContainerID, iQtyInStock, 0)

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends one tblInventoryContainer row. A container ID of 0 is stored as DBNull. Errors are
    ''' rethrown, so the caller's handler reports them.
    ''' </summary>
    Private Function UpdateInventoryContainer(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iContainerID As Integer, ByVal iQtyInStock As Integer, ByVal iQtyReturnPool As Integer)
        Try

            Dim drInventoryContainer As DataRow = mdsReceivedProducts.Tables("tblInventoryContainer").NewRow
            With drInventoryContainer
                .Item("QtyInStock") = 0
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iLocationID
                .Item("ProductID") = iProductID
                .Item("ContainerID") = IIf(iContainerID = 0, System.DBNull.Value, iContainerID)
                .Item("QtyInStock") = iQtyInStock
                .Item("QtyReturnPool") = iQtyReturnPool
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventoryContainer").Rows.Add(drInventoryContainer)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#End Region


#Region " Common Code For REJECT AND OVERDELIVERY"

#Region "Common Variable"

    ''' <summary>
    ''' Makes sure Table1 has a Boolean Selected column defaulting to false, so "Selected = 1"
    ''' filters and assignments to Selected work on it. When the column already exists, the table is
    ''' left unchanged, so repeat calls are harmless.
    ''' </summary>
    Private Sub AddSelectedToTrackableDS()

        Try
            If Not mdsReceivedProducts.Tables("Table1").Columns("Selected") Is Nothing Then
                ' Column exists
            Else
                ' Column does not exist so add it
                Dim dcSelectedt As New DataColumn("Selected", System.Type.GetType("System.Boolean"))
                dcSelectedt.DefaultValue = 0
                dcSelectedt.ReadOnly = False
                mdsReceivedProducts.Tables("Table1").Columns.Add(dcSelectedt)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#End Region

#End Region

End Class
