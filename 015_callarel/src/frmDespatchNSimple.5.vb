' Builds grids of trackable stock items that a despatch line can draw from, and adjusts reserved
' inventory quantities. Both grid methods bind a DataGridView to a filtered DataView over the
' trackable item table. They add hidden key columns, optional "Format" columns, optional bin/bulk
' columns and an optional leftmost Select checkbox. The instance method can first merge more items
' from the web service and keep earlier status 3 markings. UpdateInventoryForDesregard changes
' QtyReserved in the new-inventory and inventory tables, and writes an audit entry between the
' inventory and reserved locations.
Option Compare Text
Imports System
Imports System.Linq
Imports System.Data
Imports System.Web.Mail
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Microsoft.Office.Interop
Imports Salestar.Report
Imports Calritro.View.Common
Imports System.Windows.Forms
Imports System.Threading
Partial Public Class frmDespatchNSimple
    Inherits frmBase



    ''' <summary>
    ''' Rebuilds dgv from nothing and binds it to the rows of dtTrackableItemDespatch with
    ''' ItemStatusID 1 or 2 for this product that are available for sale. A Location of 0 means any
    ''' location and a ContainerID of 0 or less means any container. Any exception is shown in a
    ''' message box, and the grid may then be left partly built.
    ''' </summary>
    Public Shared Sub GetToBeDespatchedTrackableItems(ByRef dgv As DataGridView, ByRef dtDespatchDetail As DataTable, ByRef dtTrackableItemDespatch As DataTable, ByVal ProductID As Integer, ByVal Location As Integer, ByVal IsSelect As Boolean, Optional ByVal ContainerID As Integer = 0)
        Try

            ' The DataSource is dropped first because a DataGridView refuses Rows.Clear while it
            ' is data-bound.
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()

            Dim sFilter As String = ""
            Dim biscolContainerName As Boolean = False

            ' For example, ProductID 17 and Location 4 give "(ItemStatusID=1 OR ItemStatusID=2)
            ' AND ProductID=17 AND LocationID=4 AND isAvailableForSale=True", and ContainerID 9
            ' then appends " AND ContainerID = 9".
            If Location = 0 Then
                sFilter = "(ItemStatusID=1 OR ItemStatusID=2) AND ProductID=" & ProductID.ToString & " AND isAvailableForSale=True"
            Else
                sFilter = "(ItemStatusID=1 OR ItemStatusID=2) AND ProductID=" & ProductID.ToString & " AND LocationID=" & Location.ToString & " AND isAvailableForSale=True"
            End If
            If ContainerID > 0 Then
                sFilter = sFilter & " AND ContainerID = " & ContainerID
            End If

            If sFilter.Length > 0 Then

                ' CurrentRows leaves out deleted rows, and the empty sort keeps table order; the
                ' view stays live, so later edits to the table show in the grid.
                Dim dv As New DataView(dtTrackableItemDespatch, _
                                       sFilter, _
                                       "", _
                                       DataViewRowState.CurrentRows)

                ' When no row matches, the grid is left with no columns and no data source.
                If dv.Count > 0 Then
                    ' A DBNull bWithLargeStock counts as False, and the read needs at least one
                    ' company row. Only large-stock companies get the wide Trackable Number column
                    ' first, with both scroll bars.
                    If (IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock"))) Then
                        dgv.Columns.Add(AddDataGridViewColumn("Trackable Number", "TrackableNumber", 555, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                        dgv.Columns(0).Resizable = DataGridViewTriState.True
                        dgv.ScrollBars = ScrollBars.Both
                    End If

                    ' These key and status columns are added and then hidden, so each grid row
                    ' still carries them without showing them.
                    dgv.Columns.Add(AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 150, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("SiteID", "SiteID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("LocationID", "LocationID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("StockAgeValue", "StockAgeValue", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                    dgv.Columns.Item("TrackableItemID").Visible = False
                    dgv.Columns.Item("ProductID").Visible = False
                    dgv.Columns.Item("SiteID").Visible = False
                    dgv.Columns.Item("LocationID").Visible = False
                    dgv.Columns.Item("ItemStatusID").Visible = False

                    Dim dt As DataTable
                    ' ToTable copies only the filtered rows, so the Format checks below look only
                    ' at items of this product and location.
                    dt = dv.ToTable()

                    For Each col As DataColumn In dt.Columns
                        ' Each table column whose name starts with "Format" gets a grid column
                        ' titled by its caption. It is hidden when no filtered row has a non-empty
                        ' value; for example, Format2 blank on every row is hidden.
                        If col.ColumnName.StartsWith("Format") Then
                            dgv.Columns.Add(AddDataGridViewColumn(col.Caption, col.ColumnName, 125, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))

                            Dim sFilterFormat As String
                            sFilterFormat = "LEN(" & col.ColumnName & ") > 0"

                            Dim foundProductFormat() As DataRow = dt.Select(sFilterFormat)

                            If foundProductFormat.Length = 0 Then
                                dgv.Columns(col.ColumnName).Visible = False
                            Else
                                biscolContainerName = True
                            End If

                        End If

                    Next

                    dgv.DataSource = dv

                    ' The shared mbExpandBinBulk flag adds batch, bin/bulk and container columns
                    ' after binding.
                    If frmDespatchNSimple.mbExpandBinBulk Then
                        dgv.Columns.Add(AddDataGridViewColumn("Batch Number", "BatchNumber", 75, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                        dgv.Columns.Add(AddDataGridViewColumn("Bin/Bulk", "ContainerName", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                        dgv.Columns.Add(AddDataGridViewColumn("Container", "ContainerID", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                    End If

                    ' The checkbox is inserted at index 0 after all other columns, so it is
                    ' leftmost; it is not bound to a table column, so ticks live only in the grid
                    ' and vanish when the grid is rebuilt.
                    If IsSelect Then

                        Dim Col1 As New DataGridViewCheckBoxColumn(False)
                        Col1.Name = "bActionSelect"
                        Col1.Width = 50
                        Col1.HeaderText = "Select"
                        Col1.ReadOnly = False
                        dgv.Columns.Insert(0, Col1)

                    End If


                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as GetToBeDespatchedTrackableItems but without the wide large-stock layout. It
    ''' can first load the product's items from the web service for the current despatch line, using
    ''' the form's iDespatchDetailID, iProductID, iStockSiteID and iSaleID.
    ''' </summary>
    Sub GetToBeDespatchedTrackableItemList(ByRef dgv As DataGridView, ByRef dtDespatchDetail As DataTable, ByRef dtTrackableItemDespatch As DataTable, ByVal ProductID As Integer, ByVal Location As Integer, ByVal IsSelect As Boolean, Optional ByVal ContainerID As Integer = 0)
        Try

            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()

            Dim sFilter As String = ""
            Dim biscolContainerName As Boolean = False

            If Location = 0 Then
                sFilter = "(ItemStatusID=1 OR ItemStatusID=2) AND ProductID=" & ProductID.ToString & " AND isAvailableForSale=True"
            Else
                sFilter = "(ItemStatusID=1 OR ItemStatusID=2) AND ProductID=" & ProductID.ToString & " AND LocationID=" & Location.ToString & " AND isAvailableForSale=True"
            End If
            If ContainerID > 0 Then
                sFilter = sFilter & " AND ContainerID = " & ContainerID
            End If

            If sFilter.Length > 0 Then
                ' AndAlso stops at the first false test, so the company Rows(0) read happens only
                ' once a row is known to exist. The load is considered only for large-stock
                ' companies, a first sale order whose SaleOrderTypeID is not 3, and
                ' iTrackableOption 2.
                If Not cSession.CompanyData.Tables("tblCompany") Is Nothing AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")) = True AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") <> 3 AndAlso iTrackableOption = 2 Then
                    Dim drDespatchDetail As DataRow
                    ' Rows.Find needs a primary key on dtDespatchDetail. If no row is found, the
                    ' next line throws and the outer Catch reports it.
                    drDespatchDetail = dtDespatchDetail.Rows.Find(iDespatchDetailID)
                    ' A null IsTrackableLoaded counts as 0, so the load is offered only while this
                    ' line's order detail row has not been loaded.
                    If dtSaleOrderDetail.Select("isnull(IsTrackableLoaded,0) = 0 and ProductID = " & iProductID & " and SaleOrderDetailID = " & drDespatchDetail("SaleOrderDetailID")).Length > 0 Then
                        ' Answering No switches iTrackableOption to 1 and hands over to
                        ' PopulateItemDetails, leaving this method with the grid cleared.
                        If MessageBox.Show("This will take several minutes." & Chr(13) & Chr(10) & "Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            iTrackableOption = 1
                            PopulateItemDetails()
                            Exit Sub
                        Else
                            Dim dtTrackableTempt As DataTable
                            Dim dr As DataRow
                            Dim drDespatchTrackableItem As DataRow()
                            ' The copy keeps pre-merge ItemStatusID values, because Merge on a
                            ' keyed table overwrites matching rows with the values returned by the
                            ' service.
                            dtTrackableTempt = dtTrackableItemDespatch.Copy
                            ' The flag is reset before the progress thread starts and is set True
                            ' in the Finally block, whether the service call succeeds or throws.
                            gbAbortPregressThread = False
                            gsProgressMessage = "Loading..."
                            Dim t As New Thread(AddressOf ShowProgressWindow)
                            t.Start()
                            Try
                                dtTrackableItemDespatch.Merge(oWS.TrackableItemList(iStockSiteID, 0, iProductID, 1, IIf(iSaleID = 0, 0, iSaleID), 0, "", cSession.DealerCode).Tables(0))
                            Finally
                                gbAbortPregressThread = True
                            End Try

                            ' Flags the unloaded order detail row of this despatch line, so the
                            ' load is not offered again for it.
                            dr = dtSaleOrderDetail.Select("isnull(IsTrackableLoaded,0) = 0 and ProductID = " & iProductID & " and SaleOrderDetailID = " & drDespatchDetail("SaleOrderDetailID"))(0)
                            dr("IsTrackableLoaded") = 1

                            ' Any item marked status 3 before the merge is marked 3 again in the
                            ' merged table, looked up by TrackableItemID, so the reload does not
                            ' undo it.
                            drDespatchTrackableItem = dtTrackableTempt.Select("ItemStatusID = 3", Nothing, DataViewRowState.CurrentRows)
                            For icount As Integer = 0 To drDespatchTrackableItem.Length - 1
                                Dim dr3 As DataRow
                                dr3 = drDespatchTrackableItem(icount)
                                Dim drtracka As DataRow()
                                drtracka = dtTrackableItemDespatch.Select("trackableItemID = " & dr3("TrackableItemID"))
                                If drtracka.Length > 0 Then
                                    drtracka(0)("ItemStatusID") = 3
                                End If
                            Next

                        End If
                    End If
                End If

                ' The view is built after any merge, so newly loaded items that pass the filter
                ' appear.
                Dim dv As New DataView(dtTrackableItemDespatch, _
                                       sFilter, _
                                       "", _
                                       DataViewRowState.CurrentRows)

                If dv.Count > 0 Then
                    If (IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock"))) Then
                        dgv.Columns.Add(AddDataGridViewColumn("Trackable Number", "TrackableNumber", 150, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    End If

                    dgv.Columns.Add(AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 150, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("SiteID", "SiteID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("LocationID", "LocationID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                    dgv.Columns.Add(AddDataGridViewColumn("StockAgeValue", "StockAgeValue", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                    dgv.Columns.Item("TrackableItemID").Visible = False
                    dgv.Columns.Item("ProductID").Visible = False
                    dgv.Columns.Item("SiteID").Visible = False
                    dgv.Columns.Item("LocationID").Visible = False
                    dgv.Columns.Item("ItemStatusID").Visible = False

                    Dim dt As DataTable
                    ' Unlike the shared method, this uses the whole table, so a Format column
                    ' stays visible if any row of any product has a value in it.
                    dt = dv.Table
                    For Each col As DataColumn In dt.Columns
                        If col.ColumnName.StartsWith("Format") Then
                            dgv.Columns.Add(AddDataGridViewColumn(col.Caption, col.ColumnName, 125, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))

                            Dim sFilterFormat As String
                            sFilterFormat = "LEN(" & col.ColumnName & ") > 0"

                            Dim foundProductFormat() As DataRow = dt.Select(sFilterFormat)

                            If foundProductFormat.Length = 0 Then
                                dgv.Columns(col.ColumnName).Visible = False
                            Else
                                biscolContainerName = True
                            End If

                        End If

                    Next

                    dgv.DataSource = dv

                    ' The bin/bulk columns again depend on the shared mbExpandBinBulk flag and are
                    ' added after binding.
                    If frmDespatchNSimple.mbExpandBinBulk Then
                        dgv.Columns.Add(AddDataGridViewColumn("Batch Number", "BatchNumber", 75, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                        dgv.Columns.Add(AddDataGridViewColumn("Bin/Bulk", "ContainerName", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
                        dgv.Columns.Add(AddDataGridViewColumn("Container", "ContainerID", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                    End If
                    ' The Select checkbox is inserted last at index 0, so it sits left of every
                    ' bound column.
                    If IsSelect Then

                        Dim Col1 As New DataGridViewCheckBoxColumn(False)
                        Col1.Name = "bActionSelect"
                        Col1.Width = 50
                        Col1.HeaderText = "Select"
                        Col1.ReadOnly = False
                        dgv.Columns.Insert(0, Col1)

                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Adds Quantity to QtyReserved, so a negative Quantity releases a reservation. The product's
    ''' row in dtInventoryNew is found or created, an audit entry is written, and the default
    ''' unlocated row of dtInventory is adjusted. It returns True, or False after showing the error,
    ''' with earlier table changes kept.
    ''' </summary>
    Public Shared Function UpdateInventoryForDesregard(ByVal StockSiteID As Integer, ByVal ProductID As Integer, ByVal SaleOrderID As Integer, ByVal Quantity As Integer, ByRef dtInventoryNew As DataTable, ByRef dtInventory As DataTable, ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable) As Boolean
        Try
            Dim dtFoundInventoryNewDefault() As DataRow
            Dim drInventoryNewDefault As DataRow
            Dim Found() As DataRow

            ' When FindInventoryNew returns no row, a new row starts with QtyReserved equal to
            ' Quantity; otherwise Quantity is added to the first match.
            Found = FindInventoryNew(ProductID, dtInventoryNew)
            If Found.Length = 0 Then
                drInventoryNewDefault = dtInventoryNew.NewRow
                drInventoryNewDefault("SiteID") = StockSiteID
                drInventoryNewDefault("ProductID") = ProductID
                drInventoryNewDefault("QtyReserved") = Quantity
                drInventoryNewDefault("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drInventoryNewDefault("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                dtInventoryNew.Rows.Add(drInventoryNewDefault)
            Else
                Found(0)("QtyReserved") += Quantity
                Found(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            ' The sign picks the audit direction: 5 records a move from Inventory to
            ' InventoryReserved, and -5 a move back. A Quantity of 0 takes the second branch.
            If Quantity > 0 Then
                'add to inventory audit with negative quantity
                InventoryAuditAdd(ProductID, 0, Quantity, cCommon.InventoryTransactionType.SoldForService, SaleOrderID, cCommon.InventoryTransactionLocations.Inventory, cCommon.InventoryTransactionLocations.InventoryReserved, dtInventoryAudit, dtInventoryAuditDetail)
            Else
                'add to inventory audit with postive quantity
                InventoryAuditAdd(ProductID, 0, Quantity, cCommon.InventoryTransactionType.SoldForService, SaleOrderID, cCommon.InventoryTransactionLocations.InventoryReserved, cCommon.InventoryTransactionLocations.Inventory, dtInventoryAudit, dtInventoryAuditDetail)
            End If

            'originally update inventory reserved
            dtFoundInventoryNewDefault = dtInventory.Select("ProductID=" & ProductID & " and LocationID is null", "IsDefault DESC")

            ' Sorting on IsDefault DESC puts the default row among those with no LocationID first.
            ' When there is no such row, only dtInventoryNew and the audit tables change.
            If dtFoundInventoryNewDefault.Length > 0 Then
                ' A DBNull QtyReserved is set to 0 first so the addition works; for example, null
                ' plus a Quantity of 3 gives 3.
                If dtFoundInventoryNewDefault(0)("QtyReserved") Is DBNull.Value Then
                    dtFoundInventoryNewDefault(0)("QtyReserved") = 0
                End If
                dtFoundInventoryNewDefault(0)("QtyReserved") += Quantity
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function

End Class
