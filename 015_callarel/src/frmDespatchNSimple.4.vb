' Shared lookup and grid-building helpers for the despatch form, all working over in-memory
' DataTables that the caller passes in. The Find functions and GetAvailableQty run
' DataTable.Select filters to return matching rows, a manual-allocation flag or a summed stock
' quantity. The three grid routines clear a DataGridView and then choose rows from the
' trackable-item table. They build a DataTable filter from the trackable item IDs linked to a
' despatch line, or from the product and item status. They then either bind the filtered rows or
' bind a per-batch count table, with an optional leading "Select" checkbox column. Each routine
' catches its own exceptions and reports them in a message box instead of passing them on.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchNSimple
    Inherits frmBase

#Region "Filter Functions"

    ''' <summary>
    ''' Returns the rows whose ProductClassID equals the given ID, with the number joined straight
    ''' into the Select expression. If Select throws, the error is shown and the function ends
    ''' without a Return, so the caller receives Nothing rather than an empty array.
    ''' </summary>
    Public Shared Function FindProductClass(ByVal ProductClassID As Integer, ByRef dtProductClass As DataTable) As DataRow()
        Try
            Return dtProductClass.Select("ProductClassID=" & ProductClassID.ToString)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Resolves the flag in two hops: the despatch detail row gives a SaleOrderDetailID, and that
    ''' sale order detail row gives bManuallyAllocated. For example, DespatchDetailID 7 leads to the
    ''' row with SaleOrderDetailID 42, and that row's flag is returned. The result stays False when
    ''' either row is missing, and it is also False after a caught exception.
    ''' </summary>
    Public Shared Function FindbManuallyAllocated(ByVal DespatchDetailID As Integer, _
                                ByRef dtDD As DataTable, _
                                ByRef dtSOD As DataTable) As Boolean
        Try
            Dim bReturn As Boolean = False
            Dim SaleOrderDetailIDFromDD As Integer
            If dtDD.Select("DespatchDetailID=" & DespatchDetailID).Length > 0 Then
                ' Only the first matching despatch row is used. The Select is run a second time
                ' here instead of reusing the result of the length check.
                SaleOrderDetailIDFromDD = CInt(dtDD.Select("DespatchDetailID=" & DespatchDetailID)(0)("SaleOrderDetailID"))
                If dtSOD.Select("SaleOrderDetailID=" & SaleOrderDetailIDFromDD).Length > 0 Then bReturn = CBool(dtSOD.Select("SaleOrderDetailID=" & SaleOrderDetailIDFromDD)(0)("bManuallyAllocated"))
            End If
            FindbManuallyAllocated = bReturn
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Sums QtyInStock over the inventory rows found for the product and location. The lookup takes
    ''' the container into account only when the shared bin/bulk setting is on and a ContainerID
    ''' above zero is passed; otherwise it matches by product and location alone. After a caught
    ''' exception the Integer result is 0.
    ''' </summary>
    Public Shared Function GetAvailableQty(ByVal ProductID As Integer, ByVal Location As Integer, ByRef dtInventory As DataTable, Optional ByVal ContainerID As Integer = 0) As Integer
        Try
            Dim drs As DataRow()
            Dim QtyInStockTotal As Integer = 0
            If mbExpandBinBulk Then
                If ContainerID > 0 Then
                    drs = FindInventoryWithContainer(ProductID, dtInventory, Location, ContainerID)
                Else
                    drs = FindInventory(ProductID, dtInventory, Location)
                End If
            Else
                drs = FindInventory(ProductID, dtInventory, Location)
            End If
            ' Each returned row adds its QtyInStock to the total, so rows holding 5 and 3 give 8.
            ' An empty row array gives 0.
            For Each dr As DataRow In drs
                If ContainerID = 0 AndAlso dr("isAvailableForSale") Then
                    QtyInStockTotal += CInt(dr("QtyInStock"))
                Else
                    QtyInStockTotal += CInt(dr("QtyInStock"))
                End If
            Next
            Return QtyInStockTotal
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid of trackable items for one despatch line. The item IDs come from the
    ''' sale-item rows linked to the first matching despatch detail. The filter is applied to the
    ''' trackable table's DefaultView, so any other code that reads that view sees the same
    ''' RowFilter afterwards. Columns are added only when the filtered view has rows. If no IDs are
    ''' found and ProductID is zero or less, the RowFilter is left unchanged and the grid stays
    ''' empty.
    ''' </summary>
    Public Shared Sub GetDespatchedTrackableItems(ByRef dgv As DataGridView, _
                                                ByRef dtSaleOrderItem As DataTable, _
                                                ByRef dtDespatchDetail As DataTable, _
                                                ByRef dtTrackableItemDespatch As DataTable, _
                                                ByVal ProductID As Integer, _
                                                ByVal IsSelect As Boolean, _
                                                ByVal DespatchDetailID As Integer, Optional ByVal ContainerID As Integer = 0)
        Try
            Dim drs As DataRow(), drSI As DataRow()
            Dim dr As DataRow
            ' The data source, rows and columns are all cleared first so that columns from an
            ' earlier call are not combined with the new set.
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            Dim filter As String = ""
            Dim filter2 As String = ""
            Dim filter3 As String = ""

            drs = FindDespatchDetail(ProductID, DespatchDetailID, dtDespatchDetail, 0)
            If drs.Length > 0 Then
                drSI = FindSaleItemD(CInt(drs(0).Item("DespatchDetailID")), dtSaleOrderItem)
                For Each dr In drSI 'Loop to have the TrackableItemID in filter2
                    If filter2.Length = 0 Then
                        filter2 = dr("TrackableItemID").ToString
                    Else
                        filter2 += "," + dr("TrackableItemID").ToString
                    End If
                Next
                If filter2.Length > 0 Then filter2 = "TrackableItemID in ( " + filter2 & ")"
                ' The container condition begins with " AND " because it is always appended after
                ' filter2 or filter3. With ContainerID 5 the full filter becomes "TrackableItemID
                ' in ( 11,12) AND ContainerID = 5".
                If ContainerID > 0 Then filter += " AND ContainerID = " & ContainerID
                ' Filter2.Length is an Integer used as a condition, so any non-zero length counts
                ' as True.
                If filter2.Length Then
                    dtTrackableItemDespatch.DefaultView.RowFilter = filter2 & filter
                ElseIf ProductID > 0 Then
                    ' With no linked items, the fallback shows the product's rows whose
                    ' ItemStatusID is -1.
                    filter3 = "ItemStatusID=" & -1 & " and ProductID=" & ProductID.ToString
                    dtTrackableItemDespatch.DefaultView.RowFilter = filter3 & filter
                End If
                If (filter2.Length > 0 Or filter3.Length > 0) AndAlso dtTrackableItemDespatch.DefaultView.Count > 0 Then
                    ' A DBNull value in the company's bWithLargeStock setting is treated as False.
                    ' When the setting is on, a visible Trackable Number column is added ahead of
                    ' the others.
                    Dim bWithLargeStock As Boolean = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock"))
                    If bWithLargeStock Then
                        dgv.Columns.Add(AddDataGridViewColumn("Trackable Number", "TrackableNumber", 150, _
                                                       DataGridViewContentAlignment.TopLeft, True, _
                                                       GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                       DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    End If
                    dgv.Columns.Add(AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 50, _
                                                         DataGridViewContentAlignment.TopLeft, True, _
                                                         GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dgv.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, _
                                                         DataGridViewContentAlignment.TopLeft, True, _
                                                         GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dgv.Columns.Add(AddDataGridViewColumn("SiteID", "SiteID", 50, _
                                                         DataGridViewContentAlignment.TopLeft, True, _
                                                         GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dgv.Columns.Add(AddDataGridViewColumn("LocationID", "LocationID", 50, _
                                                         DataGridViewContentAlignment.TopLeft, True, _
                                                         GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dgv.Columns.Add(AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 50, _
                                                         DataGridViewContentAlignment.TopLeft, True, _
                                                         GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dgv.Columns.Add(AddDataGridViewColumn("StockAgeValue", "StockAgeValue", 0, _
                                                         DataGridViewContentAlignment.NotSet, True, _
                                                         GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    ' These ID columns are still added so their values stay bound to each row, but
                    ' they are hidden from the user.
                    dgv.Columns("TrackableItemID").Visible = False
                    dgv.Columns("ProductID").Visible = False
                    dgv.Columns("SiteID").Visible = False
                    dgv.Columns("LocationID").Visible = False
                    dgv.Columns("ItemStatusID").Visible = False
                    ' ToTable copies the currently filtered rows, so the emptiness check below
                    ' only looks at the rows this grid will show.
                    Dim dtView As DataTable = dtTrackableItemDespatch.DefaultView.ToTable
                    Dim r As String
                    Dim rows As DataRow()
                    For Each dc As DataColumn In dtView.Columns
                        ' Each data column whose name starts with "Format" gets its own grid
                        ' column, captioned from the column's Caption. The column is then hidden
                        ' when no filtered row has a non-empty value in it.
                        If dc.ColumnName.StartsWith("Format") Then
                            dgv.Columns.Add(AddDataGridViewColumn(dc.Caption, dc.ColumnName, 125, _
                                              DataGridViewContentAlignment.TopLeft, True, _
                                              GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                            r = "LEN(" & dc.ColumnName & ") > 0"
                            rows = dtView.Select(r)
                            If rows.Length = 0 Then
                                dgv.Columns(dc.ColumnName).Visible = False
                            End If
                        End If
                    Next
                    'dgv datasource should be bound after adding bin/bulk column
                    If mbExpandBinBulk Then
                        dgv.Columns.Add(AddDataGridViewColumn("Batch Number", "BatchNumber", 75, _
                                        DataGridViewContentAlignment.TopLeft, True, _
                                        GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        dgv.Columns.Add(AddDataGridViewColumn("Bin/Bulk", "ContainerName", 100, _
                                        DataGridViewContentAlignment.TopLeft, True, _
                                        GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        dgv.Columns.Add(AddDataGridViewColumn("Container", "ContainerID", 100, _
                                        DataGridViewContentAlignment.TopLeft, True, _
                                        GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                        DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                    End If
                    ' The view is bound only in the linked-ID case. In the product-only fallback
                    ' the columns are built, but no data source is set.
                    If filter2.Length > 0 Then
                        dgv.DataSource = dtTrackableItemDespatch.DefaultView
                    Else

                    End If
                    ' The checkbox column is inserted at index 0 after binding so that it sits
                    ' left of every data column. Its name, bActionSelect, is the key other code
                    ' would use to read the user's selection.
                    If IsSelect Then
                        Dim ch As New DataGridViewCheckBoxColumn(False)
                        ch.Name = "bActionSelect"
                        ch.Width = 50
                        ch.HeaderText = "Select"
                        ch.ReadOnly = False
                        dgv.Columns.Insert(0, ch)
                    End If
                End If
                dgv.Refresh()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows, for one despatch line, how many linked trackable items fall into each batch number,
    ''' with an optional single-batch restriction. The matching rows are copied into a separate
    ''' DataSet so that the distinct-batch table can be built from them alone. Each batch row then
    ''' gets its Quantity from a count of those copied rows.
    ''' </summary>
    Public Shared Sub GetDespatchedTrackableItemsBatch(ByRef dgv As DataGridView, _
                                            ByRef dtSaleOrderItem As DataTable, _
                                                ByRef dtDespatchDetail As DataTable, _
                                                ByRef dtTrackableItemDespatch As DataTable, _
                                                ByVal ProductID As Integer, _
                                                ByVal IsSelect As Boolean, _
                                                ByVal DespatchDetailID As Integer, _
                                                ByVal Batch As String)
        Try
            Dim drs As DataRow(), drSI As DataRow()
            Dim dr As DataRow
            Dim dtABD As DataTable, dsABD As DataSet, ABDRows As DataRow()
            Dim v As DataView

            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            Dim filter As String = ""
            Dim filter3 As String = ""

            drs = FindDespatchDetail(ProductID, DespatchDetailID, dtDespatchDetail, 0)
            If drs.Length > 0 Then
                drSI = FindSaleItemD(CInt(drs(0).Item("DespatchDetailID")), dtSaleOrderItem)
                ' Collects the linked TrackableItemIDs into a comma list, the same way as the
                ' non-batch routine.
                For Each dr In drSI 'Loop to have the TrackableItemID in filter
                    If filter.Length = 0 Then
                        filter = dr("TrackableItemID").ToString
                    Else
                        filter += "," + dr("TrackableItemID").ToString
                    End If
                Next

                If filter.Length > 0 Then
                    If Batch.Length = 0 Then
                        filter = "TrackableItemID in ( " + filter & ")"
                    Else
                        ' The batch value is placed inside single quotes. A batch "B7" gives
                        ' "TrackableItemID in ( 11,12) AND BatchNumber='B7'".
                        filter = "TrackableItemID in ( " + filter + ")" & " AND BatchNumber=" & "'" + Batch + "'"
                    End If
                End If

                If filter.Length Then
                    dtTrackableItemDespatch.DefaultView.RowFilter = filter
                ElseIf ProductID > 0 Then
                    filter3 = "ItemStatusID=" & -1 & " and ProductID=" & ProductID.ToString
                    dtTrackableItemDespatch.DefaultView.RowFilter = filter3
                End If

                dsABD = New DataSet
                ' Merge copies the selected rows, along with their table schema, into the new
                ' DataSet. The same filter that was set on the view is reused here. If both
                ' filters are empty, Select is given an empty expression and returns every row.
                dsABD.Merge(dtTrackableItemDespatch.Select(IIf(filter.Length > 0, filter, filter3)))
                If dsABD.Tables.Count > 0 AndAlso dsABD.Tables(0).Rows.Count > 0 Then
                    ' ToTable with True keeps one row per distinct BatchNumber. The Quantity
                    ' column added next holds the item count for each of these batches.
                    dtABD = dsABD.Tables(0).DefaultView.ToTable(True, "BatchNumber")
                    dtABD.Columns.Add("Quantity", Type.GetType("System.Int32"))
                    For Each dr In dtABD.Rows
                        ' Counts the copied rows for this product and batch. Two rows in batch
                        ' "B1" give a Quantity of 2.
                        ABDRows = dsABD.Tables(0).Select("ProductID = " & ProductID & "and BatchNumber = '" & dr("BatchNumber") & "'")
                        ' The blank batch is relabelled "N/A" only after its rows have been
                        ' counted, because the count has to match on the original empty value.
                        If dr("BatchNumber") = "" Then
                            dr("BatchNumber") = "N/A"
                        End If
                        dr("Quantity") = ABDRows.Length
                    Next
                End If

                ' DtABD is still Nothing when no rows were copied, so it is checked here before
                ' the grid columns are built.
                If (filter.Length > 0 Or filter3.Length > 0) AndAlso dtABD IsNot Nothing AndAlso dtABD.DefaultView.Count > 0 Then
                    dgv.Columns.Add(AddDataGridViewColumn("Batch Number", "BatchNumber", 100, _
                                     DataGridViewContentAlignment.TopLeft, True, _
                                     GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                     DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dgv.Columns.Add(AddDataGridViewColumn("Quantity", "Quantity", 75, _
                                      DataGridViewContentAlignment.TopLeft, True, _
                                      GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                      DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    If filter.Length > 0 Then
                        dgv.DataSource = dtABD.DefaultView
                    End If
                    If IsSelect Then
                        Dim ch As New DataGridViewCheckBoxColumn(False)
                        ch.Name = "bActionSelect"
                        ch.Width = 50
                        ch.HeaderText = "Select"
                        ch.ReadOnly = False
                        dgv.Columns.Insert(0, ch)
                    End If

                End If
                If dsABD.Tables.Count = 0 Then
                    MessageBox.Show("No matching records found!", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Lists the batches available to despatch for a product, with the number of trackable items in
    ''' each. It considers only rows with ItemStatusID 1 or 2 that are available for sale,
    ''' optionally limited to one batch. Unlike the despatched variant, this one does not depend on
    ''' any despatch line, and it also applies the shared grid styling and selection settings.
    ''' </summary>
    Public Shared Sub GetToBeDespatchedTrackableItemsbatchDetails(ByRef dgv As DataGridView, _
                                                ByRef dtDespatchDetail As DataTable, _
                                                ByRef dtTrackableItemDespatch As DataTable, _
                                                ByVal ProductID As Integer, _
                                                ByVal Location As Integer, _
                                                ByVal IsSelect As Boolean, _
                                                ByVal Batch As String)
        Try
            Dim dsABD As New DataSet
            Dim dtABD As DataTable, ABDRows As DataRow()
            Dim v As DataView

            dgv.Columns.Add("", "")
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            ' Clearing the data source, rows and columns resets the grid before the batch columns
            ' are added.
            dgv.Columns.Clear()

            If Batch.Length = 0 Then
                ' Without a batch, every qualifying row for the product is copied. With a batch,
                ' the same conditions are used plus BatchNumber equal to the quoted value.
                dsABD.Merge(dtTrackableItemDespatch.Select("(ItemStatusID=" & 1 & " OR ItemStatusID=" & 2 & ") AND ProductID = " & ProductID & " AND isAvailableForSale=True"))
            Else
                dsABD.Merge(dtTrackableItemDespatch.Select("(ItemStatusID=" & 1 & " OR ItemStatusID=" & 2 & ") AND ProductID = " & ProductID & " AND BatchNumber = '" & Batch & "' AND isAvailableForSale=True "))
            End If
            If dsABD IsNot Nothing AndAlso dsABD.Tables.Count > 0 AndAlso dsABD.Tables(0).Rows.Count > 0 Then
                dtABD = dsABD.Tables(0).DefaultView.ToTable(True, "BatchNumber")
                dtABD.Columns.Add("Quantity", Type.GetType("System.Int32"))
                ' Each distinct batch is counted against the full trackable table using the same
                ' status and availability conditions. For "B1", three qualifying rows give a
                ' Quantity of 3.
                For Each dr As DataRow In dtABD.Rows
                    ABDRows = dtTrackableItemDespatch.Select("(ItemStatusID=" & 1 & " OR ItemStatusID=" & 2 & ") AND ProductID = " & ProductID & _
                                                            "and BatchNumber = '" & dr("BatchNumber") & "'" & "AND isAvailableForSale=True ")
                    ' As in the despatched variant, an empty batch is shown as "N/A" only after
                    ' its count has been taken with the original empty value.
                    If dr("BatchNumber") = "" Then
                        dr("BatchNumber") = "N/A"
                    End If
                    dr("Quantity") = ABDRows.Length
                Next
                ' The view shows all current rows of the batch table, with no filter and no sort
                ' order.
                v = New DataView(dtABD, "", "", DataViewRowState.CurrentRows)
            End If

            dgv.Columns.Add(AddDataGridViewColumn("Batch Number", "BatchNumber", 100, _
                             DataGridViewContentAlignment.TopLeft, True, _
                             GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                             DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgv.Columns.Add(AddDataGridViewColumn("Quantity", "Quantity", 75, _
                              DataGridViewContentAlignment.TopLeft, True, _
                              GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            If IsSelect Then
                Dim ch As New DataGridViewCheckBoxColumn(False)
                ch.Name = "bActionSelect"
                ch.Width = 50
                ch.HeaderText = "Select"
                ch.ReadOnly = False
                dgv.Columns.Insert(0, ch)
            End If

            ' V is still Nothing when no rows qualified. The grid then keeps its Batch Number and
            ' Quantity columns (and the checkbox column, if requested) but shows no rows.
            dgv.DataSource = v
            ' The styling and behaviour settings are applied after binding: one full row is
            ' selected at a time, and rows cannot be added or deleted in the grid.
            GridStyling(dgv)
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AutoGenerateColumns = False
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.AllowUserToResizeColumns = True
            dgv.RowHeadersWidth = 22
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' The message appears only when the merge produced no table, which means no row
            ' matched the status, product, batch and availability conditions.
            If dsABD.Tables.Count = 0 Then
                MessageBox.Show("No matching records found!", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


#End Region


End Class
