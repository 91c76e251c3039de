' Sets up the trackable-item grid for the current product class, moves the product grid to its
' first or last row, and rejects trackable items into the return pool. RejectTrackableItem drives
' the rejection. It calls CheckDespatchedItems to deal with items from other sites and asks the
' web service whether removal is allowed. It then sets item status 6 ("Return Pool") and adds the
' rejected quantity to tblGRNDetail. Next it calls UpdateInventoryForNonTrackableReject to add
' inventory rows and CalculateOutstanding to refresh totals. CheckDefaultReturnLocation is the
' only shown code that sets iDefaultReturnLocationID, which the rejection code writes into GRN and
' inventory rows. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmInternalReceiveAdvance
    Inherits frmBase

#Region "Variables"
    'DataSets
#End Region

#Region "Load-> Show relevent fields in data grids"
    ''' <summary>
    ''' Every column is hidden first. Then the fixed columns are set up, and so is any column whose
    ''' name equals a TrackableFormatID configured for miProductClassID. Those format columns take
    ''' their header from the format's Name in mdtTrackableFormatAll.
    ''' </summary>
    Private Sub ShowRelevantFields()
        Try

            ' If the cache table is not loaded, the method exits before touching the grid, so the
            ' columns keep their previous state.
            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub
            ' miProductClassID is joined straight into the filter text, so it must hold a numeric
            ' ID.
            Dim dr() As DataRow = mdsCache.Tables("tblProductClassTracking").Select("ProductClassID =" & miProductClassID)

            ' The reset pass makes sure no column from a previously shown product class stays
            ' visible or editable.
            For Each column As DataGridViewColumn In Me.dgvTrackableInfo.Columns
                column.ReadOnly = True
                column.Visible = False
                column.HeaderText = ""
            Next

            For Each col As DataGridViewColumn In Me.dgvTrackableInfo.Columns
                Dim colname As String = col.Name
                If colname = "TempID" Then
                    col.Visible = False
                    col.ReadOnly = True
                    col.DataPropertyName = "TempID"
                    col.HeaderText = "TempID"
                ElseIf colname = "TrackableItemID" Then
                    col.Visible = False
                    col.ReadOnly = True
                    col.DataPropertyName = "TrackableItemID"
                    col.HeaderText = "TrackableItemID"
                ElseIf colname = "ItemStatusName" Then
                    col.Width = 75
                    col.ReadOnly = True
                    col.Visible = True
                    col.HeaderText = "Status"
                    col.DataPropertyName = "ItemStatusName"
                ElseIf colname = "Selected" Then
                    col.Width = 65
                    col.ReadOnly = False
                    col.Visible = True
                    col.DataPropertyName = "Selected"
                    ' A display index of 0 puts the checkbox column first, whatever its position
                    ' in the Columns collection.
                    col.DisplayIndex = 0
                ElseIf colname = "ActualCost" Then
                    col.Width = 100
                    col.ReadOnly = True
                    ' Actual Cost is shown only when both right checks pass for the logged-in
                    ' employee; if either fails, the column stays hidden.
                    Dim bCanSeeActualCost As Boolean = frmUserRightsValidate.VerifyUserRight(1027, cSession.AccessLevels.eCanView, cSession.LogedInEmployeeID, False)
                    Dim bActualCostTrackingRight As Boolean = frmUserRightsValidate.VerifyUserRight(1010, cSession.AccessLevels.eCanView, cSession.LogedInEmployeeID, False)
                    If bCanSeeActualCost And bActualCostTrackingRight Then
                        col.Visible = True
                    Else
                        col.Visible = False
                    End If
                    col.HeaderText = "Actual Cost"
                    col.DataPropertyName = "ActualCost"
                End If

                ' Checked for every column, including the fixed ones. For example, if the class
                ' has format ID 3 and a column named "3" exists, that column becomes visible and
                ' read-only with width 125. It is bound to data column "3" and headed with format
                ' 3's name.
                For i = 0 To dr.Length - 1
                    If CStr(dr(i).Item("TrackableFormatID")) = col.Name Then
                        col.ReadOnly = True
                        col.Visible = True
                        col.Width = 125

                        Dim oDetails As Object
                        ' Only the first matching format row is used. If the format is missing,
                        ' indexing (0) throws, the catch shows the message, and the remaining
                        ' columns are left unprocessed.
                        oDetails = mdtTrackableFormatAll.Select("TrackableFormatID=" & dr(i).Item("TrackableFormatID"))(0)

                        col.HeaderText = oDetails("Name")
                        col.DataPropertyName = dr(i).Item("TrackableFormatID")
                    End If
                Next

            Next

            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub
            Me.dgvTrackableInfo.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
#Region "Calculate Outstanding "
    ''' <summary>
    ''' Selects row 0 and makes its ProductCode cell current. miProductID is then read from
    ''' mbsProducts.Current rather than from the grid row, and the extra details are refilled. On an
    ''' empty grid, Rows(0) throws and the message box is shown.
    ''' </summary>
    Public Sub SelectFirstRowOfProductGrid()
        Try
            dgvProductDetails.Rows(0).Selected = True
            dgvProductDetails.CurrentCell = dgvProductDetails.Rows(0).Cells("ProductCode")
            Dim rvProduct As DataRowView = CType(mbsProducts.Current, DataRowView)
            miProductID = CInt(rvProduct.Item("ProductID"))
            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Does the same as SelectFirstRowOfProductGrid but for the row at Count - 1; an empty grid
    ''' gives index -1, which throws into the catch.
    ''' </summary>
    Public Sub SelectLastRowOfProductGrid()
        Try
            dgvProductDetails.Rows(dgvProductDetails.Rows.Count - 1).Selected = True
            dgvProductDetails.CurrentCell = dgvProductDetails.Rows(dgvProductDetails.Rows.Count - 1).Cells("ProductCode")
            Dim rvProduct As DataRowView = CType(mbsProducts.Current, DataRowView)
            miProductID = CInt(rvProduct.Item("ProductID"))
            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Change the tracking info from one state to another (possible states: Received, rejected, disregarded, RtnoSupplier)
    ''' </summary>
    ''' <remarks></remarks>
    Private Function RejectTrackableItem(Optional ByVal bIsOverReceive As Boolean = False)
        ' Number of units rejected by this call: the count of selected items on a normal reject,
        ' or 1 on an over-receive.
        Dim iGRNQTY As Integer
        Try
            Dim drNewGRNDetail As DataRow 'in this procedure new rows are added with GRNrtnSupplier
            Dim drTrackableItem As DataRow
            Dim cm As CurrencyManager
            Dim rvProduct As DataRowView
            Dim drProduct As DataRow
            Dim iDespatchDetailID As Integer
            Dim dr() As DataRow
            Dim drFounds() As DataRow
            Dim iFound As Integer
            Dim iDespatchedQTY As Integer
            ' A separate view over the same table as Me.dv. Checks and Select calls work on the
            ' underlying table, so Me.dv's sort or filter does not affect them.
            Dim dv As New DataView(Me.dv.Table)
            Dim bIsTrackableRejectAllowed As Boolean
            If Not bIsOverReceive Then
                ' If the user declines to drop items that belong to another site, the function
                ' exits before any status or quantity changes.
                If Not CheckDespatchedItems(dv) Then Exit Function
                Dim drTempArray() As DataRow
                ' Only selected items of the current despatch detail that are still status 1 are
                ' taken. Items already moved to status 6 are excluded, so a repeated reject does
                ' not count them twice.
                drTempArray = dv.Table.Select("Selected = 1 AND DespatchDetailID = " & miDespatchDetailID & " AND ItemStatusID = 1")
                If drTempArray.Length > 0 Then 'at least one row need to process
                    'reject all trackable items
                    iGRNQTY = drTempArray.Length
                    iGRNQTY = drTempArray.Length

                    ' Only items with a saved TrackableItemID are checked for deallocation; rows
                    ' that exist only under a TempID skip this check.
                    Dim drSelectedItems() As DataRow = dv.Table.Select("Selected = 1 AND DespatchDetailID = " & miDespatchDetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL")
                    iFound = drSelectedItems.Length
                    If iFound > 0 Then
                        SetQtysEffectedNow()
                        Dim iremotqty As Integer = CInt(Me.mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & Me.miProductID)(0).Item("RemovedQtyFromThisGRN"))
                        ' The web service gets the quantity already removed from this GRN plus the
                        ' new selection. For example, RemovedQtyFromThisGRN 2 with 3 selected
                        ' items checks 5.
                        bIsTrackableRejectAllowed = oWS.CheckIsRemovableForDeallocation(Me.miProductID, iremotqty + iFound, cSession.LogedInSiteID, cSession.DealerCode)
                        If Not bIsTrackableRejectAllowed Then
                            Dim sErrorIDList As String = ""
                            For iCount = 0 To drSelectedItems.Length - 1
                                sErrorIDList = sErrorIDList & "," & drSelectedItems(iCount).Item("TrackableItemID")
                            Next
                            ' Removes the leading comma left by the loop, so ",11,12" becomes
                            ' "11,12".
                            sErrorIDList = sErrorIDList.Remove(0, 1)
                            Dim sMsg As String = "Pick list is printed." & "Cannot reject item(s)" & CreateItemTrakcbleDetails(sErrorIDList) & "."
                            MessageBox.Show(sMsg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Leaves before any item, GRN or inventory row is changed, so the
                            ' dataset stays as it was.
                            Return False
                        End If
                    End If
                    ' Each item's status changes both in the grid table and in tblTrackableItem.
                    ' Unsaved items are matched by TempID and saved ones by TrackableItemID. If no
                    ' match exists, drFounds(0) throws into the catch.
                    For i = 0 To drTempArray.Length - 1
                        If drTempArray(i).Item("TrackableItemID") Is DBNull.Value Then
                            drFounds = Me.mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drTempArray(i).Item("TempID"))
                            drFounds(0).Item("ItemStatusID") = 6
                            drTempArray(i).Item("ItemStatusID") = 6
                            drTempArray(i).Item("ItemStatusname") = "Return Pool"

                        Else
                            drFounds = Me.mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drTempArray(i).Item("TrackableItemID"))
                            drFounds(0).Item("ItemStatusID") = 6
                            drTempArray(i).Item("ItemStatusID") = 6
                            drTempArray(i).Item("ItemStatusname") = "Return Pool"

                        End If


                    Next

                Else
                    Exit Function
                End If
            Else
                ' On over-receive, the last row of Table1 is moved to the return pool and the
                ' quantity is fixed at 1. If Table1 is empty, no item changes, but the quantities
                ' below are still updated.
                iDespatchedQTY = Me.mdsReceivedProducts.Tables("Table1").Rows.Count
                iGRNQTY = 1
                If iDespatchedQTY <> 0 Then
                    drTrackableItem = Me.mdsReceivedProducts.Tables("Table1").Rows(iDespatchedQTY - 1)
                    drTrackableItem("ItemStatusID") = 6
                    drTrackableItem("ItemStatusID") = 6
                    drTrackableItem("ItemStatusname") = "Return Pool"

                End If
            End If

            ' The product comes from the current row of the product grid, so that row must be the
            ' product whose items are being rejected.
            cm = CType(Me.BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            rvProduct = CType(cm.Current, DataRowView)
            drProduct = Me.mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & rvProduct("ProductID"))(0)
            iDespatchDetailID = CInt(drProduct.Item("DespatchDetailID"))
            ' Keeps one GRN detail row per despatch detail. The first reject creates it at the
            ' default return location; later rejects add to QtyRejected, so an existing 2 plus 3
            ' gives 5. A DBNull QtyRejected is overwritten rather than added to.
            dr = Me.mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            If dr.Length = 0 Then
                drNewGRNDetail = Me.mdsReceivedProducts.Tables("tblGRNDetail").NewRow
                With drNewGRNDetail
                    .Item("GRNID") = Me.miGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drProduct.Item("ProductID")
                    .Item("SupplierID") = drProduct.Item("SupplierID")
                    .Item("StoreLocationID") = iDefaultReturnLocationID
                    .Item("QtyRejected") = iGRNQTY
                    .Item("bTrackable") = drProduct.Item("bTrackable")
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("bNotInPO") = drProduct.Item("bNotInPO")
                    Me.mdsReceivedProducts.Tables("tblGRNDetail").Rows.Add(drNewGRNDetail)
                End With
            Else 'SU row exist, So add new data to existing set of data
                With dr(0)
                    If .Item("QtyRejected") Is DBNull.Value Then
                        .Item("QtyRejected") = iGRNQTY
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iGRNQTY
                    End If
                    ' update ID ed emp ID whne this action occured
                    .Item("bNotInPO") = drProduct.Item("bNotInPO")
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            End If

            ' Always passes bIsTrackable as True and a received quantity of 0; the over-receive
            ' flag decides whether stock is reduced.
            Call UpdateInventoryForNonTrackableReject(CInt(drProduct.Item("ProductID")), iDefaultReturnLocationID, True, 0, iGRNQTY, bIsOverReceive)

            ' Both rejected counters rise by the same amount. CalculateOutstanding works only from
            ' TotalReceived and TotalDisregarded, so rejecting does not change QTYOutstanding.
            drProduct.Item("QTYRejected") += iGRNQTY
            drProduct.Item("TotalRejected") += iGRNQTY
            Call CalculateOutstanding(drProduct)


            ' Clears the selection so the next action starts empty. Deleted rows are skipped
            ' because reading or writing their fields raises DeletedRowInaccessibleException.
            If Not bIsOverReceive Then
                For Each row As DataRow In Me.dv.Table.Rows
                    'Modify rows that are not deleted
                    If Not row.RowState = DataRowState.Deleted Then
                        row("Selected") = 0
                    End If
                Next
            End If
            Me.dgvTrackableInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function
    ''' <summary>
    ''' Loads the site's locations and stores the first location flagged isDefaultReturn. Returns
    ''' True only when one is found; with no default, or on an error, the function ends without a
    ''' Return, so the result is False.
    ''' </summary>
    Public Function CheckDefaultReturnLocation() As Boolean
        Try

            Dim ds As DataSet = oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode)
            Dim dr() As DataRow = ds.Tables("tblLocation").Select("isDefaultReturn = 1")
            If dr.Length > 0 Then
                iDefaultReturnLocationID = dr(0).Item("LocationID")
                Return True
            Else
                MessageBox.Show("A Default Return Location is not set." & vbNewLine & "You cannot Reject or Over Receive items.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' QTYOutstanding = OrderQuantity - (TotalReceived + TotalDisregarded), floored at zero. For
    ''' example, 10 ordered, 8 received and 4 disregarded gives -2, which is stored as 0. Total is
    ''' QTYReceived times ProductPrice.
    ''' </summary>
    Private Sub CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            drReceivableProduct("QTYOutstanding") = drReceivableProduct("OrderQuantity") - (drReceivableProduct("TotalReceived") + drReceivableProduct("TotalDisregarded"))
            If drReceivableProduct("QTYOutstanding") < 0 Then
                drReceivableProduct("QTYOutstanding") = 0
            End If
            drReceivableProduct("Total") = drReceivableProduct("QTYReceived") * drReceivableProduct("ProductPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Scans selected, saved items of the current despatch detail, and flags any whose
    ''' tblTrackableItem SiteID differs from the logged-in site. The question is asked only once
    ''' because msgResult starts as None. After Yes, every such item is deselected in the underlying
    ''' table; No returns False at once.
    ''' </summary>
    Private Function CheckDespatchedItems(ByRef dvSelectedItems As DataView) As Boolean
        Try
            Dim dr() As DataRow
            Dim iFound As Integer
            Dim iDifferentSiteID As Integer
            Dim msgResult As Windows.Forms.DialogResult
            For Each drv As DataRowView In dvSelectedItems
                If Not drv("TrackableItemID") Is DBNull.Value Then
                    If drv("DespatchDetailID") = miDespatchDetailID Then
                        If CBool(drv("Selected")) Then
                            dr = Me.mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID = " & drv("TrackableItemID"))
                            If dr.Length <> 0 Then
                                If dr(0).Item("SiteID") <> cSession.LogedInSiteID Then
                                    iDifferentSiteID += 1
                                    If iDifferentSiteID <> 0 Then
                                        If msgResult = Windows.Forms.DialogResult.None Then msgResult = MessageBox.Show("One or more item(s) you have selected belong to another site." & vbNewLine & "Do you want to remove them from the selection and continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                        Select Case msgResult
                                            Case Windows.Forms.DialogResult.Yes
                                                Dim selectedDataRow As DataRow = dvSelectedItems.Table.Select("TrackableItemID = " & drv("TrackableItemID"))(0)
                                                selectedDataRow("Selected") = 0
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

    ''' <summary>
    ''' Adds two tblInventory rows. The first goes at the default return location with QtyReturnPool
    ''' set to the rejected quantity. The second goes at the StoreLocationID of the product's first
    ''' GRN detail row. For example, rejecting 3 adds +3 to the return pool and -3 to stock.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Object
        Try
            'The second table is updated so as to reject backstock off the inventory
            'As we rejection backstock we must know where it is located
            'Where is it Located?    - Find Location recorded in GRN detail for specific product

            'Lets have a look at this row in Inventory - it could have any row state
            Dim drFound() As DataRow
            Dim drFirst As DataRow
            Dim drSecond As DataRow
            Dim iStoreLocationID As Integer
            Dim sCriteria As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            drFound = mdsReceivedProducts.Tables("tblInventory").Select(sCriteria)
            ''remove bak stock  from 
            drFirst = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drFirst
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With

            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drFirst)
            'get the store location to which whar house backj stock are delevered
            drFound = Me.mdsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            ' With no GRN detail row for the product, only the return-pool row is added.
            ' RejectTrackableItem creates or updates that detail row before calling here.
            If drFound.Length = 0 Then Exit Function
            iStoreLocationID = CInt(drFound(0).Item("StoreLocationID"))
            drSecond = mdsReceivedProducts.Tables("tblInventory").NewRow
            With drSecond
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iStoreLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' On over-receive, QtyInStock is not set, so the second row does not reduce stock.
                If Not bIsOverReceived Then
                    .Item("QtyInStock") = IIf(bIsTrackable, (iRejectedQTY * -1), (iRejectedQTY * -1))
                End If
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With

            'The inventory table is finally updated
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drSecond)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Adds a Boolean Selected column to Table1 once. Its default of 0 becomes False, so new rows
    ''' start unselected. The "Selected = 1" filters in RejectTrackableItem need this column, and
    ''' the existence check makes repeated calls harmless.
    ''' </summary>
    Private Sub AddSelectedToTrackableDS()
        Try
            If mdsReceivedProducts.Tables("Table1").Columns("Selected") Is Nothing Then
                Dim col As New DataColumn("Selected", Type.GetType("System.Boolean"))
                With col
                    .DefaultValue = 0
                    .ReadOnly = False
                End With
                mdsReceivedProducts.Tables("Table1").Columns.Add(col)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
