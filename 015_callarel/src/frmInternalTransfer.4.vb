' Builds the column layout of the internal transfer results grid and, for the grid's current row,
' opens the trackable item dialog and writes its outcome back into the product list.
' CreateGridColumnStyle picks one of two column sets from mbBinBulkActive. The ID columns it adds
' (ProductID, LocationID, ItemStatusID, ContainerID) are the cells ShowTrackableNumbers reads to
' find the matching data rows. ShowTrackableNumbers ticks the current row and copies every ticked
' row of mdsProducts into a new mdsSelectedProduct. It hands that dataset and mdsTrackableItems to
' the dialog, then copies quantity, new location, status and bin/bulk back into each ticked row
' once the dialog closes.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmInternalTransfer
    Inherits callarel.frmBase

#Region "Grid Coloumn Settings"


    ''' <summary>
    ''' Rebuilds the grid's columns from scratch. Both branches clear the column collection first,
    ''' so calling it again never duplicates columns. The grid does not generate columns itself, so
    ''' only the columns listed here appear, bound by their data property names.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            With dgvResults
                .AllowUserToAddRows = False
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .ScrollBars = ScrollBars.Both
                .RowHeadersVisible = True
                .RowHeadersWidth = 22
                .MultiSelect = False
                .ColumnHeadersHeight = 44
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End With
            ' Both branches add the same columns in the same order, so lookups by column name work
            ' in either mode. They differ in widths and in one flag that is True on both bin/bulk
            ' columns here but False on them in the other branch. That flag is also False on the
            ' ID columns and on bTrackable.
            If mbBinBulkActive = True Then
                With dgvResults.Columns
                    .Clear()
                    .Add(AddDataGridViewColumn(" ", "bIsSelect", 25, DataGridViewContentAlignment.NotSet, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bTrackable", "bTrackable", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("ProductID", "ProductID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("ContainerID", "ContainerID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Product Name", "ProductName", 190, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Current Location", "LocationName", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("LocationID", "LocationID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("Current Status", "CurrentStatus", 70, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Current Bin/Bulk", "CurrentBinBulk", 58, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Available Quantity", "AvailableQuantity", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' Transfer Quantity and the three New columns are the only ones created with
                    ' the fifth argument False; every other column passes True. The data property
                    ' name is spelled TranferQuantity, and the later code reads that same name
                    ' from the data rows.
                    .Add(AddDataGridViewColumn("Transfer Quantity", "TranferQuantity", 60, DataGridViewContentAlignment.NotSet, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' The three New columns are combo boxes bound to lookup lists. Each stores the
                    ' list's ID field, ItemStatusID, LocationID or ContainerID, and displays
                    ' Description or Name. The bin/bulk list is loaded with ListBinBulk(0), so it
                    ' is not filtered by the row's location here.
                    .Add(AddDataGridViewColumn("New Status", "NewItemStatusID", 85, DataGridViewContentAlignment.NotSet, False, GridColumnType.ComboColumn, "", Nothing, ListStatus(), "Description", "ItemStatusID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("New Location", "NewLocation", 103, DataGridViewContentAlignment.NotSet, False, GridColumnType.ComboColumn, "", Nothing, ListLocation().DefaultView, "Name", "LocationID", DataGridViewColumnSortMode.Automatic, mintGRNReceiveLocationID, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("New Bin/Bulk", "NewBinBulk", 70, DataGridViewContentAlignment.NotSet, False, GridColumnType.ComboColumn, "", Nothing, ListBinBulk(0), "Name", "ContainerID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            Else
                With dgvResults.Columns
                    .Clear()
                    .Add(AddDataGridViewColumn(" ", "bIsSelect", 25, DataGridViewContentAlignment.NotSet, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("bTrackable", "bTrackable", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("ProductID", "ProductID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("ContainerID", "ContainerID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Product Name", "ProductName", 200, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Current Location", "LocationName", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("LocationID", "LocationID", 10, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("Current Status", "CurrentStatus", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Current Bin/Bulk", "CurrentBinBulk", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("Available Quantity", "AvailableQuantity", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Transfer Quantity", "TranferQuantity", 60, DataGridViewContentAlignment.NotSet, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("New Status", "NewItemStatusID", 70, DataGridViewContentAlignment.NotSet, False, GridColumnType.ComboColumn, "", Nothing, ListStatus(), "Description", "ItemStatusID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("New Location", "NewLocation", 100, DataGridViewContentAlignment.NotSet, False, GridColumnType.ComboColumn, "", Nothing, ListLocation().DefaultView, "Name", "LocationID", DataGridViewColumnSortMode.Automatic, mintGRNReceiveLocationID, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("New Bin/Bulk", "NewBinBulk", 80, DataGridViewContentAlignment.NotSet, False, GridColumnType.ComboColumn, "", Nothing, ListBinBulk(0), "Name", "ContainerID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                End With


            End If

            ' Each column is added with Automatic sort mode, but this loop turns sorting off on
            ' every column afterwards, so header clicks never reorder the rows.
            For Each oColumn As DataGridViewColumn In dgvResults.Columns
                oColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        Catch ex As Exception
            ' An error here leaves the grid with whatever columns were added before the failure,
            ' because the collection was already cleared.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Opens the trackable item dialog for the grid's current row, using the ticked rows of the
    ''' product list as the dialog's data. Afterwards it copies the dialog's values back into every
    ''' ticked row. sTrackableNumber is passed straight through to the dialog.
    ''' </summary>
    Private Sub ShowTrackableNumbers(ByVal sTrackableNumber As String)
        Try
            Dim nRowIndex As Integer
            If dgvResults.CurrentRow Is Nothing = False Then
                Dim nNewLocationID, nNewBinBulkID, nProductID, nLocationID, nItemStatusID As Integer
                ' A DBNull new location or bin/bulk becomes 0. IIf evaluates both branches, so the
                ' cell value is read in both cases, and the result relies on implicit conversion
                ' to Integer.
                nNewLocationID = IIf(IsDBNull(dgvResults.CurrentRow.Cells("NewLocation").Value), 0, dgvResults.CurrentRow.Cells("NewLocation").Value)
                nNewBinBulkID = IIf(IsDBNull(dgvResults.CurrentRow.Cells("NewBinBulk").Value), 0, dgvResults.CurrentRow.Cells("NewBinBulk").Value)
                ' CInt throws if one of these ID cells is DBNull, and the outer Catch then shows
                ' the error instead of the dialog.
                nProductID = CInt(dgvResults.CurrentRow.Cells("ProductID").Value)
                nLocationID = CInt(dgvResults.CurrentRow.Cells("LocationID").Value)
                nItemStatusID = CInt(dgvResults.CurrentRow.Cells("ItemStatusID").Value)
                If mbBinBulkActive Then
                    ' The bin/bulk lookup table is emptied before the merge so that only rows for
                    ' this product remain. Merging alone would keep the rows left over from a
                    ' previously shown product.
                    If mdsLookdUp.Tables.Contains("tblBinBulkListWithInstockQty") Then
                        If mdsLookdUp.Tables("tblBinBulkListWithInstockQty").Rows.Count > 0 Then
                            mdsLookdUp.Tables("tblBinBulkListWithInstockQty").Clear()

                        End If
                    End If

                    mdsLookdUp.Merge(oWS.BinBulkListWithInstockQty(0, 0, 0, cSession.LogedInSiteID, nProductID, cSession.DealerCode))

                End If

                Dim ds As DataSet = cSession.dsCache
                Dim nContainerID As Integer = IIf(mbBinBulkActive = True And dgvResults.CurrentRow.Cells("ContainerID").Value.ToString <> "", dgvResults.CurrentRow.Cells("ContainerID").Value, 0)
                mdsSelectedProduct = New DataSet
                Dim dtInternalTransferProductList As DataTable = mdsProducts.Tables("tblInternalTransferProductList")
                ' The clicked row is ticked in the underlying table even if the user did not tick
                ' it, so it is always among the rows sent to the dialog. The filter picks the row
                ' by product, location, status and container. For example, ProductID 12,
                ' LocationID 3, ItemStatusID 1 and a null container give "ProductID =12 And
                ' LocationID =3 And ItemStatusID =1 And ContainerID is null". Index (0) throws if
                ' no row matches.
                If dgvResults.CurrentRow.Cells("bIsSelect").Value = False Then
                    dtInternalTransferProductList.Select("ProductID =" & nProductID & " And LocationID =" & nLocationID & _
                                                         " And ItemStatusID =" & nItemStatusID & " And ContainerID " & _
                                                         IIf(IsDBNull(dgvResults.CurrentRow.Cells("ContainerID").Value) = True, _
                                                         "is null", "=" & dgvResults.CurrentRow.Cells("ContainerID").Value) & "")(0)("bIsSelect") = True

                End If
                mdsSelectedProduct.Merge(dtInternalTransferProductList.Select("bIsSelect = 'True'"))
                Dim frmTrackable As New frmInternalTransferTrackableItem
                frmTrackable.CalritroOwner = Me
                frmTrackable.StartPosition = FormStartPosition.CenterScreen
                frmTrackable.WindowState = FormWindowState.Normal
                frmTrackable.LocationID = nNewLocationID
                frmTrackable.BinBulkID = nNewBinBulkID
                nRowIndex = 0
                ' If dsSelectedProduct has no tables, the method returns before the dialog is
                ' shown, and no ticked row is updated.
                If dsSelectedProduct.Tables.Count <= 0 Then Exit Sub
                ' Finds the current row again inside the selected-products copy. Its position
                ' there, not in the grid, is what the dialog receives. For example, if the ticked
                ' rows are A, C and the current row D, D gets index 2.
                Dim dr() As DataRow = dsSelectedProduct.Tables(0).Select("ProductID=" & nProductID & _
                                                                       " And LocationID=" & nLocationID & _
                                                                       " And ItemStatusID=" & nItemStatusID & _
                                                                       " And ContainerID" & _
                                                                       IIf(IsDBNull(dgvResults.CurrentRow.Cells("ContainerID").Value) = True, _
                                                                       " is null", "=" & dgvResults.CurrentRow.Cells("ContainerID").Value & ""))


                nRowIndex = dsSelectedProduct.Tables("tblInternalTransferProductList").Rows.IndexOf(dr(0))
                ' Assigns the row index through the dialog's parameterized default property. The
                ' selected products, the lookup tables, the chosen batch number, mintGRNID and the
                ' trackable number are the arguments. These must be set before ShowDialog.
                frmTrackable(mdsSelectedProduct, mdsLookdUp, CStr(cmbBatchNo.SelectedValue), mintGRNID, sTrackableNumber) = nRowIndex
                ' The dialog gets the same mdsTrackableItems reference that the loop below counts
                ' rows in to set trackable quantities.
                frmTrackable.dsTrackables = mdsTrackableItems
                frmTrackable.ShowDialog()
                frmTrackable.Dispose()
                ' Only ticked rows are updated. Each one is matched to the dialog's copy by
                ' product, location, status and container.
                For Each oDr As DataRow In mdsProducts.Tables("tblInternalTransferProductList").Rows
                    ' The values are read from mdsSelectedProduct, the dataset handed to the
                    ' dialog. dr2(0) throws if a ticked row has no counterpart there.
                    If oDr("bIsSelect") <> True Then Continue For
                    Dim dr2() As DataRow = mdsSelectedProduct.Tables(0).Select("ProductID=" & oDr("ProductID") & _
                                                                         " And LocationID=" & oDr("LocationID") & _
                                                                         " And ItemStatusID=" & oDr("ItemStatusID") & _
                                                                         " And ContainerID" & _
                                                                         IIf(IsDBNull(oDr("ContainerID")), " is null", "=" & oDr("ContainerID")) & "")
                    ' For trackable products, the transfer quantity is the number of trackable
                    ' item rows that match the row's product, status, current location and
                    ' container. Three matching rows give a quantity of 3. If mdsTrackableItems is
                    ' Nothing or has no tables, the quantity is left as it was. Non-trackable
                    ' products take the quantity entered in the dialog.
                    If dr2(0)("bTrackable") = True Then
                        If Not mdsTrackableItems Is Nothing AndAlso mdsTrackableItems.Tables.Count > 0 Then
                            oDr("TranferQuantity") = mdsTrackableItems.Tables("tblTrackableItem").Select("ProductID=" & oDr("ProductID") & _
                            " And ItemStatusID=" & oDr("ItemStatusID") & _
                            " And LocationID=" & oDr("LocationID") & _
                            " And ContainerID" & _
                            IIf(IsDBNull(oDr("ContainerID")), " is null", "=" & oDr("ContainerID")) & "").Length
                        End If
                    Else
                        oDr("TranferQuantity") = dr2(0)("TranferQuantity")
                    End If
                    oDr("NewLocation") = dr2(0)("NewLocation")
                    oDr("NewItemStatusID") = dr2(0)("NewItemStatusID")
                    oDr("NewBinBulk") = dr2(0)("NewBinBulk")
                    ' A row that ends with quantity 0 is unticked, and the select-all box is
                    ' cleared because not every row is ticked any more.
                    If oDr("TranferQuantity") = 0 Then
                        oDr("bIsSelect") = False
                        chkSelectAll.Checked = False
                    End If
                Next

            Else
                ' Reached only when the grid has no current row; the dialog is not opened.
                MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            ' Any failure, such as a null ID cell or a filter that matches no row, ends the method
            ' here. Rows already processed in the loop keep their updated values.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Toolbar Editing"

#End Region

#Region "Sub - Routine"

#End Region


End Class
