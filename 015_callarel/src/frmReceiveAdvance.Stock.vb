' Keeps the receive screen's pending GRN changes in the in-memory data set mdsReceivedProducts.
' Undo-receive, undo-reject, disregard and undo-disregard adjust the current product's
' tblProductList counts and its tblGRNDetail line, append signed quantity rows to tblInventory,
' and recalculate outstanding. The product acted on is the one current in dgvProductDetails, read
' through the form's binding context, so a grid row must be current before these calls. Receiving,
' rejecting, location checks and the over-receive flag are passed on to the frmGRN or
' frmReceiveSimple held in CalritroOwner. The rest moves and colours the product grid's rows,
' filters it, locks panels once the owner's GRN is complete, and formats trackable numbers for
' display.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The receiving actions of frmReceiveAdvance (frmGRN's advanced receive) that its pieces call
''' and no piece holds: the same as its internal-transfer twin frmInternalReceiveAdvance (.5-.7)
''' does for frmGRNInternal, here for frmGRN.
''' </summary>
Partial Public Class frmReceiveAdvance


    ''' <summary>
    ''' Stock taken back when received items are undone: iUndoQTY out of stock at the location and
    ''' back on order (or the over-receive's adjusted quantity) for the site, the reservation
    ''' undone for a reserved order, as frmGRN does. With bContainerOnly only the bin/bulk
    ''' container's stock (iContainerID) at the location is taken back.
    ''' </summary>
    Private Function UpdateInventoryForUndoReceive(ByVal iUndoQTY As Integer, ByVal iProductID As Integer, ByVal ilocationID As Integer, ByVal iPurcharseOrderDetailID As Integer, _
                                                   Optional ByVal bIsOverReceived As Boolean = False, Optional ByVal iAdjestedQTYOnOrder As Integer = 0, _
                                                   Optional ByVal bContainerOnly As Boolean = False, Optional ByVal iContainerID As Integer = 0)
        ' Returns True once the rows are queued, or on the container-only path. Returns False
        ' after showing the error when building a row fails.
        Try
            ' On the container-only path, the bin/bulk container's stock changes only when
            ' mbExpandBinBulk is set. Otherwise nothing is written, yet the result is still True.
            If bContainerOnly Then
                If mbExpandBinBulk Then UpdateInventoryContainer(iProductID, ilocationID, iContainerID, iUndoQTY * -1, 0)
                Return True
            End If
            ' Rows in tblInventory carry signed changes, not totals. Undoing 3 units writes
            ' QtyInStock -3 at ilocationID.
            Dim drInventoryNew As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drInventoryNew
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = ilocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyInStock") = iUndoQTY * -1
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventoryNew)
            ' This row has no LocationID, so it is the site-level change. Undoing 3 units that
            ' were not over-received gives QtyOnOrder +3. On a reserved order it also gives
            ' QtyReserved -3.
            Dim dr As DataRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With dr
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                ' When over-received, on order changes by the caller's adjusted amount.
                .Item("QtyOnOrder") = If(bIsOverReceived, iAdjestedQTYOnOrder, iUndoQTY)
                If POReserved Then .Item("QtyReserved") = iUndoQTY * -1
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>The container a purchase order line is received into: the GRN line's, else the product's default container at the site (as frmGRN).</summary>
    Private Function GetDefaultContainerID(ByVal PurchaseOrderDetailID As Integer, ByVal ProductID As Integer) As Integer
        ' A GRN line already made for this purchase order line decides the container.
        Dim aryGRNDetail() As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & PurchaseOrderDetailID)
        ' If a GRN line exists but its StoreContainerID is DBNull, the result is 0 and the product
        ' default is not consulted.
        If aryGRNDetail.Length > 0 Then Return CInt(IIf(IsDBNull(aryGRNDetail(0)("StoreContainerID")), 0, aryGRNDetail(0)("StoreContainerID")))
        ' With no GRN line, the container list is fetched from the server for the current supplier
        ' and the signed-in site. The first row for the product wins. The result is 0 when the
        ' table, the row or its ContainerID is missing.
        Dim ds As DataSet = oWS.ProductSiteContainerListForGRN(CInt(iCurrentSupplierID), 0, cSession.LogedInSiteID, cSession.DealerCode)
        If ds Is Nothing OrElse Not ds.Tables.Contains("tblProductSiteContainer") Then Return 0
        Dim rows() As DataRow = ds.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID)
        If rows.Length = 0 OrElse IsDBNull(rows(0)("ContainerID")) Then Return 0
        Return CInt(rows(0)("ContainerID"))
    End Function

    ''' <summary>Shows the current product's items of the status chosen (all, in stock, return pool) and, when ticked, of the batch chosen.</summary>
    Private Sub FilterTrackableDetails(ByVal sFilter As String)
        ' The conditions are ANDed onto the caller's filter, so sFilter must already be a complete
        ' expression. In stock means status 2 on a reserved order and status 1 otherwise. For a
        ' product filter "ProductID = 5" on a reserved order, the result is "ProductID = 5 AND
        ' ItemStatusID = 2". The "all" choice adds nothing.
        If rbtnInStock.Checked Then
            sFilter &= If(POReserved, " AND ItemStatusID = 2", " AND ItemStatusID = 1")
        ElseIf rbtnReturnPool.Checked Then
            sFilter &= " AND ItemStatusID = 6"
        End If
        ' Single quotes in the batch text are doubled so the value stays one string literal.
        ' O'Neil becomes 'O''Neil'.
        If chkBatchNumber.Checked Then sFilter &= " AND BatchNumber = '" & cmbBatchNumber.Text.Replace("'", "''") & "'"
        BindTrackable(sFilter)
    End Sub

    Private Function UndoRejectTrackableItem()

        Dim drOldReceivedProduct() As DataRow
        Dim drReceivedProduct As DataRow
        Dim dvView As DataView
        Dim iRejectedCount As Integer
        Dim cm As CurrencyManager
        Dim drTemp1() As DataRow
        Dim drRow1 As DataRowView
        Dim drTempProduct1 As Data.DataRow
        Dim drTempReceive As Data.DataRow
        Dim dtProduct1 As Data.DataTable
        Dim drProduct() As Data.DataRow
        Dim iPurchaseOrderDetailID As Integer

        Dim drGRNDetailList() As Data.DataRow
        Dim drReceiveList() As DataRow
        Dim iCounter As Integer
        Dim iLocationID As Integer

        Try
            dvView = New DataView(dv.Table)
            ' Only ticked items of the current purchase order line that are in the return pool
            ' (status 6) are taken back.
            drOldReceivedProduct = dvView.Table.Select("Selected = 1 AND PODetailID = " & miPODetailID & " AND ItemStatusID=6")

            If drOldReceivedProduct.Length > 0 Then

                iRejectedCount = drOldReceivedProduct.Length

                For iCounter = 0 To drOldReceivedProduct.Length - 1
                    ' A unit not saved yet has no TrackableItemID, so its cached tblTrackableItem
                    ' row is matched by TempID instead. In both cases the cache row and the grid
                    ' row are set back to status 1, "In Stock".
                    If drOldReceivedProduct(iCounter).Item("TrackableItemID") Is DBNull.Value Then
                        Dim dr As DataRow() = mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drOldReceivedProduct(iCounter).Item("TempID"))
                        dr(0).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusname") = "In Stock"
                    Else
                        Dim dr() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drOldReceivedProduct(iCounter).Item("TrackableItemID"))
                        dr(0).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusname") = "In Stock"

                    End If
                Next

                ' The product is the grid's current row. Its first tblProductList row gives the
                ' purchase order line whose GRN line is changed.
                cm = DirectCast(Me.BindingContext(Me.dgvProductDetails.DataSource), CurrencyManager)
                drRow1 = DirectCast(cm.Current, DataRowView)
                drTempProduct1 = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drRow1.Item("ProductID"))(0)

                iLocationID = -1
                iPurchaseOrderDetailID = CInt(drTempProduct1.Item("PurchaseOrderDetailID"))
                ' The GRN line's QtyRejected falls by the number of units taken back. A DBNull
                ' count becomes the negative count, so undoing 2 from DBNull gives -2.
                drGRNDetailList = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseOrderDetailID = " & iPurchaseOrderDetailID)
                drTempReceive = drGRNDetailList(0)
                If drTempReceive.Item("QtyRejected") Is DBNull.Value Then
                    drTempReceive.Item("QtyRejected") = -iRejectedCount
                Else
                    drTempReceive.Item("QtyRejected") = drTempReceive.Item("QtyRejected") - iRejectedCount
                End If
                drTempReceive.Item("UpdatedEmployeeID") = LogedInEmployeeID
                ' The units go back to the GRN line's store location, or to 0 when that is DBNull.
                iLocationID = IIf(IsDBNull(drGRNDetailList(0).Item("StoreLocationID")), 0, Convert.ToInt32(drGRNDetailList(0).Item("StoreLocationID")))
                drTempReceive = Nothing


                ' Moves the units from the return pool back into stock at that location. It passes
                ' True for trackable and 0 received.
                UpdateInventoryForNonUndoTrackableReject(drTempProduct1.Item("ProductID"), iLocationID, True, 0, drOldReceivedProduct.Length)

                ' Keeps the product list's rejected counts in step with the GRN line before
                ' outstanding is recalculated.
                drTempProduct1.Item("QTYRejected") = drTempProduct1.Item("QTYRejected") - iRejectedCount
                drTempProduct1.Item("TotalRejected") = drTempProduct1.Item("TotalRejected") - iRejectedCount

                CalculateOutstanding(drTempProduct1)

                ' Clearing Selected on every row means a repeat call finds nothing to undo.
                ' Deleted rows are skipped because reading or writing a deleted DataRow throws.
                For Each dtrow As DataRow In dv.Table.Rows
                    If Not dtrow.RowState = DataRowState.Deleted Then
                        dtrow.Item("Selected") = 0

                    End If
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Queues the stock movement for units taken back from the return pool. Both callers pass the
    ''' number of units as iRejectedQTY.
    ''' </summary>
    Private Function UpdateInventoryForNonUndoTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer)
        Dim drInventoryRow2() As Data.DataRow
        Dim dr1 As Data.DataRow
        Dim dr2 As Data.DataRow
        Dim dr3 As Data.DataRow
        Dim sWhereClause As String
        Try

            sWhereClause = "ProductID = " & iProductID & "And LocationID =" & iLocationID

            drInventoryRow2 = mdsReceivedProducts.Tables("tblInventory").Select(sWhereClause)
            ' The return pool falls at the default return location. Taking back 2 units writes
            ' QtyReturnPool -2 there.
            dr1 = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With dr1
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID

                .Item("ProductID") = iProductID
                .Item("Date") = Now()

                .Item("QtyReturnPool") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr1)

            ' The same units are added to stock at iLocationID, which writes QtyInStock +2 for the
            ' example above.
            dr2 = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With dr2
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY, iRejectedQTY)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID

            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr2)

            ' This third row carries the site, product, location and employee, but no quantity.
            dr3 = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With dr3
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("LocationID") = iLocationID
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr3)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Disregards units of the current product's purchase order line. It updates or creates the GRN
    ''' line, raises the product list's disregarded counts and lowers the site's on-order quantity.
    ''' Returns True on success and False when the quantity is refused or an error is shown.
    ''' </summary>
    Public Function DisregardNonTrackableItem(ByVal iDisregardQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)

            Dim iPurchaseOrderDetailID As Integer
            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseOrderDetailID = " & iPurchaseOrderDetailID)

            ' A quantity larger than the line's outstanding quantity is refused. With 5
            ' outstanding, 6 is rejected and 5 is accepted.
            If iDisregardQTY > drProduct("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim iLocationID As Integer
            ' A new GRN line is placed at the default return location. An existing line's
            ' StoreLocationID replaces this value.
            iLocationID = iDefaultReturnLocationID

            ' With no GRN line yet, one is created holding just this disregarded quantity.
            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow

                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                ' An existing line adds to its disregarded quantity, with DBNull taken as none. It
                ' also clears the rejection reason and note.
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = iDisregardQTY Else .Item("QtyDisregarded") += iDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            ' The product list's counts rise by the same amount, so its totals match the GRN line.
            drProduct("QTYDisregarded") += iDisregardQTY
            drProduct("TotalDisregarded") += iDisregardQTY

            ' Passes False, so the site's on-order quantity falls by the whole amount.
            ' Disregarding 2 writes QtyOnOrder -2.
            Me.UpdateInventoryForNonTrackableDisregarded(drProduct("ProductID"), iLocationID, False, 0, iDisregardQTY)

            ' Outstanding is recalculated after the counts change so the grid shows what is still
            ' to receive.
            CalculateOutstanding(drProduct)
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Queues one site-level tblInventory row, with no location or date, lowering the quantity on
    ''' order.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iDisregardedQTY As Integer)
        Try
            Dim drNewRow As DataRow
            drNewRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drNewRow
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                ' The trackable branch always writes -1 whatever the quantity. Both shown callers
                ' pass False, so the change is minus the quantity.
                .Item("QtyOnOrder") = IIf(bIsTrackable, -1, iDisregardedQTY * -1)
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewRow)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps and checks as the non-trackable disregard, including passing False to
    ''' the inventory helper. The on-order quantity therefore falls by the full quantity.
    ''' </summary>
    Public Function DisregardTrackableItem(ByVal iDisregardQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)

            Dim iPurchaseOrderDetailID As Integer
            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseOrderDetailID = " & iPurchaseOrderDetailID)

            If iDisregardQTY > drProduct("QTYOutstanding") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim iLocationID As Integer
            iLocationID = iDefaultReturnLocationID

            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow

                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyDisregarded") = iDisregardQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = iDisregardQTY Else .Item("QtyDisregarded") += iDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            drProduct("QTYDisregarded") += iDisregardQTY
            drProduct("TotalDisregarded") += iDisregardQTY

            Me.UpdateInventoryForNonTrackableDisregarded(drProduct("ProductID"), iLocationID, False, 0, iDisregardQTY)

            CalculateOutstanding(drProduct)
            Return True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Undoes a disregard on the current product's line. It lowers the GRN line's and the product
    ''' list's disregarded counts and raises the on-order quantity again.
    ''' </summary>
    Public Function UndoDisregardNonTrackableItem(ByVal iUndoDisregardQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)


            Dim iPurchaseOrderDetailID As Integer
            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseOrderDetailID = " & iPurchaseOrderDetailID)

            ' A zero quantity leaves before any change. The function then returns False.
            If iUndoDisregardQTY = 0 Then Exit Function

            ' No more than the product list's disregarded quantity can be undone. With 2
            ' disregarded, 3 is refused.
            If iUndoDisregardQTY > drProduct("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If


            Dim iLocationID As Integer
            iLocationID = iDefaultReturnLocationID

            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow
                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    .Item("QtyDisregarded") = iUndoDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            Else

                ' The existing GRN line is lowered by the quantity. A DBNull count becomes the
                ' negative quantity.
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = -iUndoDisregardQTY Else .Item("QtyDisregarded") -= iUndoDisregardQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            ' The product list's counts fall by the same amount as the GRN line's.
            drProduct("QTYDisregarded") -= iUndoDisregardQTY
            drProduct("TotalDisregarded") -= iUndoDisregardQTY

            ' The site's on-order quantity rises by the undone amount. Undoing 2 writes QtyOnOrder
            ' +2.
            Me.UpdateInventoryForNonTrackableUndoDisregarded(drProduct("ProductID"), iLocationID, False, 0, iUndoDisregardQTY)

            CalculateOutstanding(drProduct)
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Undoes a disregard for a trackable product by the same steps as the non-trackable version.
    ''' This version has no early exit for a zero quantity.
    ''' </summary>
    Public Function UndoDisregardTrackableItem(ByVal iUndoDisregardedQTY As Integer) As Boolean
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)

            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)


            Dim iPurchaseOrderDetailID As Integer
            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseOrderDetailID = " & iPurchaseOrderDetailID)

            ' No more than the product list's disregarded quantity can be undone.
            If iUndoDisregardedQTY > drProduct("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If


            Dim iLocationID As Integer
            iLocationID = iDefaultReturnLocationID

            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow

                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyDisregarded") = iUndoDisregardedQTY
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
                mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewRow)
            Else
                ' The existing line is lowered by the quantity, with DBNull becoming its negative.
                ' The rejection reason and note are cleared.
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    .Item("RejectionReasonID") = 0
                    If .Item("QtyDisregarded") Is System.DBNull.Value Then .Item("QtyDisregarded") = -iUndoDisregardedQTY Else .Item("QtyDisregarded") -= iUndoDisregardedQTY
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            drProduct("QTYDisregarded") -= iUndoDisregardedQTY
            drProduct("TotalDisregarded") -= iUndoDisregardedQTY

            ' Passes False, so on order rises by the full quantity rather than by 1.
            Me.UpdateInventoryForNonTrackableUndoDisregarded(drProduct("ProductID"), iLocationID, False, 0, iUndoDisregardedQTY)

            CalculateOutstanding(drProduct)
            Return True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Queues one site-level row raising the quantity on order: by 1 on the trackable branch,
    ''' otherwise by the quantity.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableUndoDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iUndoDisregardedQTY As Integer)
        Try
            Dim drNewRow As DataRow
            drNewRow = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drNewRow

                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyOnOrder") = IIf(bIsTrackable, 1, iUndoDisregardedQTY)
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID

            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewRow)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Takes back rejected non-trackable units of the current product. It lowers the GRN line's and
    ''' the product list's rejected counts, then moves the units from the return pool into stock at
    ''' the GRN line's location.
    ''' </summary>
    Private Function UndoRejectNonTrackableItem(ByVal iUndoRejectQTY As Integer) As Boolean

        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(cm.Current, DataRowView)


            Dim drProduct As DataRow
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvView("ProductID"))(0)


            Dim iPurchaseOrderDetailID As Integer
            iPurchaseOrderDetailID = drProduct("PurchaseOrderDetailID")

            Dim drGRN() As DataRow

            drGRN = mdsReceivedProducts.Tables("tblGRNDetail").Select("PurchaseOrderDetailID = " & iPurchaseOrderDetailID)

            ' When the request exceeds the product's rejected count, the box is reset to that
            ' count so the user sees the most that can be undone.
            If iUndoRejectQTY > drProduct("QTYRejected") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNTUndoReject.Text = drProduct("QTYRejected")
                Return False
            End If

            Dim iLocationID As Integer
            iLocationID = -1

            ' Without a GRN line for this purchase order line there is nothing rejected on this
            ' GRN, so the method warns and leaves with no change, returning False.
            If drGRN.Length = 0 Then
                Dim drNewRow As DataRow
                drNewRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewRow
                    MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End With

            Else
                With drGRN(0)
                    .Item("GRNID") = Me.miGRNID
                    .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("SupplierID") = drProduct("SupplierID")
                    ' A DBNull rejected count on the line is refused the same way.
                    If .Item("QtyRejected") Is System.DBNull.Value Then
                        MessageBox.Show("Cannot undo reject items, which are not rejected in this GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Function
                    Else
                        ' The GRN line's own rejected count also bounds the request, because it
                        ' can be lower than the product list's count checked above.
                        If .Item("QtyRejected") < iUndoRejectQTY Then
                            MessageBox.Show("Cannot undo reject items, more than rejected in this GRN", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Function
                        Else
                            .Item("QtyRejected") -= iUndoRejectQTY
                        End If
                    End If
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    iLocationID = IIf(IsDBNull(drGRN(0)("StoreLocationID")), 0, Convert.ToInt32(drGRN(0)("StoreLocationID")))
                End With
            End If

            ' The product list's counts fall to match the GRN line before outstanding is
            ' recalculated.
            drProduct("QTYRejected") -= iUndoRejectQTY
            drProduct("TotalRejected") -= iUndoRejectQTY

            ' Outstanding is recalculated before the stock rows are queued. The stock rows do not
            ' affect it.
            Call CalculateOutstanding(drProduct)

            'do the stock adjustment
            Me.UpdateInventoryForNonUndoTrackableReject(drProduct("ProductID"), iLocationID, False, iUndoRejectQTY, iUndoRejectQTY)

            ' After success, the box shows the rejected quantity that is left.
            txtNTUndoReject.Text = drProduct("QTYRejected")
            Return True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Selects a product's grid row, makes it current and refreshes the detail panel for it.
    ''' </summary>
    Public Sub SelectGridRowByProductID(ByVal iProductID As Integer)
        Try
            ' The index from mbsProducts.Find is used as the grid row index. When the product is
            ' absent, Find gives -1, and the error is shown by the catch.
            dgvProductDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Selected = True
            ' Setting CurrentCell is what moves the grid's current row. Selected alone does not.
            Me.dgvProductDetails.CurrentCell = dgvProductDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Cells("ProductCode")
            ' miProductID must be set before FillProductMoreInfo, which fills the panel for that
            ' product.
            Me.miProductID = iProductID
            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves to the next product row and returns its ProductID. Returns -1 when already on the last
    ''' row.
    ''' </summary>
    Public Function SelectNextRowOfProductGrid() As Integer

        Try
            If mbsProducts.Position >= (dgvProductDetails.Rows.Count - 1) Then

                Return -1

            End If
            Me.dgvProductDetails.Rows(mbsProducts.Position + 1).Selected = True

            ' Advancing the binding source position is what makes mbsProducts.Current the next
            ' row, from which the ProductID is read.
            Me.mbsProducts.Position = Me.mbsProducts.Position + 1

            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            Dim drvView As DataRowView = CType(Me.mbsProducts.Current, DataRowView)
            miProductID = drvView("ProductID")

            FillProductMoreInfo()
            Return miProductID

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Moves to the previous product row and returns its ProductID. Returns -1 when already on the
    ''' first row.
    ''' </summary>
    Public Function SelectPreviousRowOfProductGrid() As Integer
        Try
            'set to previous row on grid - do not skip any rows inc groups
            If mbsProducts.Position <= 0 Then Return -1
            dgvProductDetails.Rows(mbsProducts.Position - 1).Selected = True
            mbsProducts.Position = mbsProducts.Position - 1
            Dim cm As CurrencyManager
            cm = CType(BindingContext.Item(dgvProductDetails.DataSource), CurrencyManager)
            Dim drv As DataRowView = (CType(mbsProducts.Current, DataRowView))
            miProductID = CInt(drv("ProductID"))
            FillProductMoreInfo()

            Return miProductID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Asks the owning frmGRN or frmReceiveSimple for the product's location status. Any other
    ''' owner gives False.
    ''' </summary>
    Public Function CheckLocationStatusByProductID(ByVal iProductID As Integer) As Boolean
        Try



            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).CheckLocationStatusByProductID(iProductID)

            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                Return CType(CalritroOwner, frmReceiveSimple).CheckLocationStatusByProductID(iProductID)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Receiving is done by the owning frmGRN or frmReceiveSimple. Any other owner gives False.
    ''' </summary>
    Public Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer, ByVal dProductPrice As Decimal, ByVal iLocationID As Integer, ByVal iProductID As Integer) As Boolean
        Try


            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                Return CType(CalritroOwner, frmReceiveSimple).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rejecting is done by the owner, passing the over-received flag on. Any other owner gives
    ''' False.
    ''' </summary>
    Public Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Boolean
        Try


            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                Return CType(CalritroOwner, frmReceiveSimple).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Undoing a receive is done by the owner. Any other owner gives False.
    ''' </summary>
    Public Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer, ByVal iProductID As Integer) As Boolean
        Try


            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                Return CType(CalritroOwner, frmReceiveSimple).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Colours each product row: rows not on the purchase order first, then complete or incomplete
    ''' by outstanding quantity.
    ''' </summary>
    Private Sub ColourGridRows()
        Try
            ' An empty grid needs no colouring.
            If dgvProductDetails.Rows.Count <= 0 Then Exit Sub
            For Each r As DataGridViewRow In dgvProductDetails.Rows
                If dgvProductDetails("bNotInPO", r.Index).Value = 1 Then 'red  row is not in PO
                    r.DefaultCellStyle.BackColor = RowColorNew
                Else
                    If dgvProductDetails("QtyOutstanding", r.Index).Value <= 0 Then
                        'green means qty outstanding is <=0 so nothing more to receive
                        r.DefaultCellStyle.BackColor = RowColorComplete
                    Else
                        'yellow as none of the conditions are satisfied we cant set to complete
                        r.DefaultCellStyle.BackColor = RowColorInComplete
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmGRN exposes the flag as a field, while frmReceiveSimple exposes it
    ''' through a method. Any other owner gives 0.
    ''' </summary>
    Public Function GetOverReceivesToReturnPoolFlag() As Integer
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).iOverReceivesToReturnPool
            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                Return CType(CalritroOwner, frmReceiveSimple).GetOverReceivesToReturnPoolFlag()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' frmGRN takes the flag as a field and frmReceiveSimple through a method. Any other owner
    ''' ignores it.
    ''' </summary>
    Public Sub SetOverReceivesToReturnPoolFlag(ByVal iValue As Integer)
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                CType(CalritroOwner, frmGRN).iOverReceivesToReturnPool = iValue
            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                CType(CalritroOwner, frmReceiveSimple).SetOverReceivesToReturnPoolFlag(iValue)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The owning frmGRN or frmReceiveSimple applies its quantities now. Any other owner does
    ''' nothing.
    ''' </summary>
    Public Sub SetQtysEffectedNow()
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                CType(CalritroOwner, frmGRN).SetQtysEffectedNow()
            ElseIf TypeOf CalritroOwner Is frmReceiveSimple Then
                CType(CalritroOwner, frmReceiveSimple).SetQtysEffectedNow()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the product grid's row filter from the filter controls and applies it, or searches by
    ''' product code when one is entered.
    ''' </summary>
    Private Sub ApplyFilter()
        Try
            Dim strFilter As String = ""
            ' With the filter panel at height 50, only the product code is used, and it is
            ' searched with an empty filter. An empty code changes nothing.
            If pnlFilterContainer.Height = 50 Then
                If Not Len(txtProductCode.Text) = 0 Then
                    mstrBarcode = txtProductCode.Text.Trim
                    SearchProduct(strFilter)
                End If
                Exit Sub
            End If
            ' A choice of 0 gives "<> 0", which matches every category but also drops rows whose
            ' category is 0. Category 4, department 0 and outstanding-only gives
            ' "ProductCategoryID = 4 AND DepartmentID <> 0  AND QTYOutStanding > 0".
            If cmbProductCategory.SelectedValue = 0 Then
                strFilter = "ProductCategoryID <> 0 "
            Else
                strFilter = "ProductCategoryID = " & cmbProductCategory.SelectedValue
            End If
            If cmbDepartment.SelectedValue = 0 Then
                strFilter &= " AND DepartmentID <> 0 "
            Else
                strFilter &= " AND DepartmentID = " & cmbDepartment.SelectedValue
            End If
            If chkOutstandingOnly.Checked = True Then
                strFilter &= " AND QTYOutStanding > 0"
            End If
            ' A product code takes precedence: it is searched within the filter. Without a code,
            ' the filter is applied to the product lines directly.
            If Not Len(txtProductCode.Text) = 0 Then
                mstrBarcode = txtProductCode.Text.Trim
                SearchProduct(strFilter)
            Else
                FilterProductLine(strFilter)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CheckCompleteStatus()
        Try
            ' Only a frmGRN owner can lock editing here. This method never re-enables the
            ' controls.
            If TypeOf CalritroOwner Is frmGRN Then
                If (CType(CalritroOwner, frmGRN).bCurrentCompleteFlag = True) Then
                    EnableControls(Panel3, False)
                    EnableControls(Panel4, False)
                    EnableControls(pnlMoreDetails, False)
                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the enabled state of the editable controls under a container and goes into nested
    ''' panels and tab pages. Control types not listed, such as labels, are left as they are.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        For Each CTRL As Control In OwnerCTRL.Controls
            ' Get all the Control Data

            If TypeOf CTRL Is TextBox Then
                Dim TXT As String = CType(CTRL, TextBox).Name
                ' Text boxes and combo boxes with no name are left as they are.
                If TXT = "" Then
                Else
                    CType(CTRL, TextBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is ComboBox Then
                Dim CTM As String = CType(CTRL, ComboBox).Name
                If CTM = "" Then
                Else
                    CType(CTRL, ComboBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is CheckedListBox Then
                CType(CTRL, CheckedListBox).Enabled = bValue
            ElseIf TypeOf CTRL Is CheckBox Then
                ' Of the check boxes, only chkSelectAll is switched.
                Dim CHK As String = CType(CTRL, CheckBox).Name
                If CHK = "chkSelectAll" Then
                    CType(CTRL, CheckBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is Button Then

                CType(CTRL, Button).Enabled = bValue
            ElseIf TypeOf CTRL Is DataGridView Then

                ' Grids are made read-only rather than disabled, so they can still be scrolled and
                ' selected.
                CType(CTRL, DataGridView).ReadOnly = Not bValue
            ElseIf TypeOf CTRL Is GroupBox Then

                CType(CTRL, GroupBox).Enabled = bValue
            ElseIf TypeOf CTRL Is Panel Or TypeOf CTRL Is TabPage Then
                EnableControls(CTRL, bValue)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds display text listing each given trackable item's numbers, using the format names from
    ''' mdtTrackableFormatAll. strTrackableItemIDs is a comma-separated ID list placed inside an IN
    ''' clause.
    ''' </summary>
    Private Function CreateItemTrakcbleDetails(ByVal strTrackableItemIDs As String) As String
        Try
            Dim mdrItemTrackableDetails As DataRow() = mdsReceivedProducts.Tables("Table1").Select("TrackableItemID IN ( " + strTrackableItemIDs + ")")
            ' The array has 21 slots for format IDs, and unused slots stay 0.
            Dim iAryFormatIDs(20) As Integer
            Dim iAryFormatCnt As Integer = 0
            Dim iTmpID As Integer = 0
            Dim strAll As String
            If mdrItemTrackableDetails.Length > 0 Then
                For i1 As Integer = 0 To mdsReceivedProducts.Tables("Table1").Columns.Count - 1 'get how many formats there are used for these trackable items
                    ' In Table1, a column whose name parses as an integer is a trackable format
                    ' ID. Other columns are ignored.
                    If Integer.TryParse(mdsReceivedProducts.Tables("Table1").Columns(i1).ColumnName, iTmpID) Then 'IF CAN BE CONVERTED TO NUMERIC THEN IT IS A TRACKABLE FORMAT ID
                        iAryFormatIDs.SetValue(iTmpID, iAryFormatCnt)
                        iAryFormatCnt += 1
                    End If
                Next

                For i1 As Integer = 0 To mdrItemTrackableDetails.Length - 1 ' loop over the trackable items
                    ' Each item starts a new line. Because of this, strAll is never empty at the
                    ' check below, and every pair is prefixed with a space.
                    strAll &= vbNewLine
                    For i2 As Integer = 0 To iAryFormatIDs.Length - 1  ' loop over the trackbale formats
                        ' Zero slots are unused and are skipped.
                        If iAryFormatIDs(i2) <> 0 Then
                            ' The name comes from the first mdtTrackableFormatAll row with that
                            ' format ID.
                            Dim strFormatName As String = mdtTrackableFormatAll.Select("TrackableFormatID=" & iAryFormatIDs(i2))(0)("Name")
                            ' DBNull or empty values are left out, so an item with no numbers
                            ' gives an empty line.
                            If Not IsDBNull(mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString)) Then
                                If Not mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString).ToString = "" Then
                                    If strAll = "" Then
                                        strAll = strFormatName & " : " & mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString)
                                    Else
                                        ' For format columns "1" and "3", an item gives a line
                                        ' such as " <name of 1> : value <name of 3> : value".
                                        strAll &= " " & strFormatName & " : " & mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString)
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
                Return strAll
            End If
            ' An empty string is returned when none of the IDs match a row in Table1.
            Return ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
