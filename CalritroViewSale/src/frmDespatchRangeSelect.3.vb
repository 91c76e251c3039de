' Lets the user search a product's trackable items, tick which ones to send, and add the ticked
' items to a despatch. A presenter runs the search; SetGridDetails then binds the result table
' (mdsSearchResults.Tables(0)) to dgvDetails through GetToBeDespatchedTrackableItems. Because the
' grid is bound to a DataView over that table, ticks made in the bActionSelect column land on the
' table's rows, and btnAddToDespatch_Click reads them back from there. Each ticked row goes
' through DespatchItems, which records the despatch and adjusts inventory in the form's shared
' tables. After that, the average actual cost is written to the matching sale order detail row.
Imports Calritro.View.Common
Imports Calritro.View.SaleView

Partial Public Class frmDespatchRangeSelect
    Inherits Calritro.View.Common.frmBase
    Implements IDespatchRangeSelectView

    ''' <summary>
    ''' Rebuilds the result grid from mdsSearchResults. Checked is cleared first and then set only
    ''' when rows exist, so the later set to True always raises chkSelectAll_CheckedChanged, which
    ''' ticks every row except those in untickedList.
    ''' </summary>
    Private Sub SetGridDetails()
        Try
            lblSearchedQty.Text = ""
            chkSelectAll.Checked = False
            GridInitialize(dgvDetails)
            If Not mdsSearchResults Is Nothing AndAlso Not mdsSearchResults.Tables(0) Is Nothing AndAlso mdsSearchResults.Tables(0).Rows.Count > 0 Then
                GetToBeDespatchedTrackableItems(dgvDetails, mdtDespatchDetail, _
                       mdsSearchResults.Tables(0), ProductID, 0, True, 0)
                ' Shows the number of rows in the whole result table, which can differ from the
                ' rows the grid filter keeps.
                lblSearchedQty.Text = mdsSearchResults.Tables(0).Rows.Count
                chkSelectAll.Checked = True
            Else
                ' No Records Found
                dgvDetails.DataSource = Nothing
            End If
        Catch ex As Exception
            ' Rethrows, so the calling handler's message box reports the error.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Despatches one trackable item from a result row. The inventory update runs only when
    ''' DespatchItemTrackable returns True, and the grid and total are refreshed only when
    ''' UpdateInventory returns True.
    ''' </summary>
    Private Sub DespatchItems(ByVal dr As DataRow)
        Try
            Dim binId As Integer
            Dim locationId As Integer
            Dim trackableItemId As Integer
            Dim blIsContainer As Boolean

            If Not dr Is Nothing Then
                ' -1 is the bin value whenever bin/bulk expansion is off or the row has no
                ' ContainerID.
                binId = -1
                trackableItemId = CInt(dr("TrackableItemID"))
                locationId = CInt(dr("LocationID"))
                If mIsExpandBinBulk Then
                    binId = IIf(dr("ContainerID") Is DBNull.Value, -1, dr("ContainerID"))
                End If
                ' Requires a row for SaleOrderID in mdtSaleOrder; if there is none, indexing (0)
                ' on the empty Select result throws.
                Dim saleOrderTypeId As Integer = CInt(mdtSaleOrder.Select("SaleOrderID = " & SaleOrderID)(0)("SaleOrderTypeID"))
                If DespatchItemTrackable(DespatchID, SaleOrderID, ProductID, DespatchDetailID, _
                            trackableItemId, mdtDespatchDetail, mdtSaleOrderDetail, mdtSaleOrderItem, _
                            mdtConnectionComponent, mdtTrackableItemDespatch, mdtConnection, _
                            mdtProduct, mdtProductClass, dtSaleOrderItemCopy, saleOrderTypeId, mdtTrackableItem, _
                            IsConnectAfterDispatch, True, mdsSearchResults.Tables(0), dr _
                        ) Then

                    blIsContainer = False
                    If mIsExpandBinBulk Then
                        ' With bin/bulk expansion on, the row's container and the container
                        ' inventory tables are passed in.
                        blIsContainer = UpdateInventory(locationId, -1, ProductID, trackableItemId, SiteID, SaleOrderID, _
                                mdtInventoryNew, mdtInventory, mdtInventoryAudit, mdtInventoryAuditDetail, mdtDespatchDetail, _
                                binId, mdtInventoryContainer, mdtInventoryContainerNew)
                    Else
                        ' Without expansion, -99 and Nothing replace the bin and container tables.
                        blIsContainer = UpdateInventory(locationId, -1, ProductID, trackableItemId, SiteID, SaleOrderID, _
                                mdtInventoryNew, mdtInventory, mdtInventoryAudit, mdtInventoryAuditDetail, mdtDespatchDetail, _
                                -99, Nothing, Nothing)
                    End If

                    If blIsContainer Then
                        ' Refresh the datagrid
                        PopulateItemDetails()
                        ' Recomputed after the refresh so the total reflects the despatch detail
                        ' rows that DespatchItemTrackable and UpdateInventory have just changed.
                        DespatchTotal = CalculateDespatchTotal(mdtDespatchDetail, mdtSaleOrderDetail)

                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Filters the trackable items down to the despatchable ones for a product, then builds the
    ''' grid columns. Fixed hidden ID columns come first, then one column per Format* field, then
    ''' the bin/bulk columns. Errors are shown here and not rethrown, so SetGridDetails carries on
    ''' to set its count label and checkbox.
    ''' </summary>
    Public Sub GetToBeDespatchedTrackableItems(ByRef dgv As DataGridView, _
            ByRef dtDespatchDetail As DataTable, _
            ByRef dtTrackableItemDespatch As DataTable, _
            ByVal ProductID As Integer, _
            ByVal Location As Integer, _
            ByVal IsSelect As Boolean, _
            Optional ByVal ContainerID As Integer = 0) Implements IDespatchRangeSelectView.GetToBeDespatchedTrackableItems
        Try
            Dim strCriteria As String
            Dim dv As DataView
            Dim HasFormat As Boolean
            Dim dr() As DataRow
            Dim selectCriteria As String
            Dim timeStr As String
            Dim dc As DataColumn

            ' Clears the source, rows and columns, so a second call does not keep columns from the
            ' previous search.
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            strCriteria = ""
            HasFormat = False

            ' Check If Stock Is From Main Stock
            If Location = 0 Then
                ' Location 0 means every location. The filter keeps item status 1 or 2 that is
                ' available for sale, and only that product.
                strCriteria = "(ItemStatusID=1 OR ItemStatusID=2) AND ProductID=" & ProductID.ToString & " AND isAvailableForSale=True"
            Else
                ' Check If Stock Is From Local Stock
                strCriteria = "(ItemStatusID=1 OR ItemStatusID=2) AND ProductID=" & ProductID.ToString & " AND LocationID=" & Location.ToString & " AND isAvailableForSale=True"
            End If
            ' If a container is selected, search criteria changes
            If ContainerID > 0 Then
                ' Only a positive ContainerID narrows the filter; 0, the default, and negative
                ' values leave it unchanged.
                strCriteria = strCriteria & " AND ContainerID = " & ContainerID
            End If
            If strCriteria.Length > 0 Then
                dv = New DataView(dtTrackableItemDespatch, strCriteria, "", DataViewRowState.CurrentRows)
                ' With no matching rows, the grid stays empty and has no columns.
                If dv.Count > 0 Then
                    ' The Select checkbox column is added only when IsSelect is True. The other
                    ' methods in this file read bActionSelect cells and table values, so they
                    ' depend on it.
                    If IsSelect Then
                        dgv.Columns.Add(mCommon.AddDataGridViewColumn("Select", "bActionSelect", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.Check, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    End If
                    dgv.Columns.Add(mCommon.AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    dgv.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    dgv.Columns.Add(mCommon.AddDataGridViewColumn("SiteID", "SiteID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    dgv.Columns.Add(mCommon.AddDataGridViewColumn("LocationID", "LocationID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    dgv.Columns.Add(mCommon.AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    dgv.Columns.Add(mCommon.AddDataGridViewColumn("StockAgeValue", "StockAgeValue", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))

                    dgv.Columns("TrackableItemID").Visible = False
                    dgv.Columns("ProductID").Visible = False
                    dgv.Columns("SiteID").Visible = False
                    dgv.Columns("LocationID").Visible = False
                    dgv.Columns("ItemStatusID").Visible = False

                    ' A copied table, used only to test which Format columns hold data. The grid
                    ' itself is bound to dv.
                    Dim dt As DataTable = dv.ToTable
                    mVisibleFormatList = New List(Of Integer)()
                    For Each dc In dt.Columns
                        ' A Format column is hidden when no row has a non-empty value. Otherwise
                        ' its numeric suffix is recorded; for example, Format3 adds 3 to
                        ' mVisibleFormatList, while a bare Format or a non-numeric suffix such as
                        ' FormatA adds nothing.
                        If dc.ColumnName.StartsWith("Format") Then
                            dgv.Columns.Add(mCommon.AddDataGridViewColumn(dc.Caption, dc.ColumnName, 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                            ' Check If Format Is Blank
                            selectCriteria = "LEN(" & dc.ColumnName & ") > 0"
                            dr = dt.Select(selectCriteria)
                            If dr.Length = 0 Then
                                dgv.Columns(dc.ColumnName).Visible = False
                            Else
                                HasFormat = True
                                timeStr = dc.ColumnName.Replace("Format", "")
                                If Not timeStr = String.Empty AndAlso IsNumeric(timeStr) Then
                                    ' Add To Visible Format List
                                    mVisibleFormatList.Add(Integer.Parse(timeStr))
                                End If
                            End If
                        End If
                    Next dc
                    ' Binding to the DataView, not the copy, keeps grid edits flowing to
                    ' dtTrackableItemDespatch's rows.
                    dgv.DataSource = dv
                    ' Add bin/bulk and container columns if expanded
                    If mIsExpandBinBulk Then
                        ' These columns are added after binding, so they come after the Format
                        ' columns.
                        dgv.Columns.Add(mCommon.AddDataGridViewColumn("Batch Number", "BatchNumber", 75, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                        dgv.Columns.Add(mCommon.AddDataGridViewColumn("Bin/Bulk", "ContainerName", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                        dgv.Columns.Add(mCommon.AddDataGridViewColumn("Container", "ContainerID", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The busy cursor is restored in Finally even when Initialize or the presenter's load handler
    ''' throws.
    ''' </summary>
    Private Sub frmDespatchRangeSelect_Load(sender As Object, _
                              e As EventArgs) Handles MyBase.Load
        Try
            Cursor = cSession.BusyMousePointer
            Initialize()
            Presenter.OnFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnSearch_Click(sender As Object, _
                                e As EventArgs) Handles btnSearch.Click
        Try
            Cursor = cSession.BusyMousePointer
            ' Asks for confirmation only when results are already showing. Declining returns
            ' early, and Finally still restores the cursor.
            If dgvDetails.Rows.Count > 0 Then
                If Not Confirm(TranslateText("Current search will be cleared. Do you wish to continue?", "")) Then
                    Return
                End If
            End If
            Presenter.OnSearch()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, _
                               e As EventArgs) Handles btnClose.Click
        Try
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoQty_CheckedChanged(sender As Object, _
                                      e As EventArgs) Handles rdoQty.CheckedChanged
        Try
            ' Both range radio buttons route here. When they share a group, one switch raises
            ' CheckedChanged on each button, so RangeOptionChanged can run twice.
            RangeOptionChanged()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoEndSerial_CheckedChanged(sender As Object, _
                                            e As EventArgs) Handles rdoEndSerial.CheckedChanged
        Try
            RangeOptionChanged()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtQuantity_KeyPress(sender As Object, _
                   e As Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        Try
            ' Lets through only digits and control keys such as Backspace; every other typed
            ' character is swallowed.
            If (Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(sender As Object, _
             e As EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If chkSelectAll.Checked Then
                ' Used when the box is ticked, including the programmatic tick from
                ' SetGridDetails. Rows whose TrackableItemID is in untickedList stay unticked.
                For rowItem As Integer = 0 To dgvDetails.Rows.Count - 1
                    Dim currentRow = dgvDetails.Rows(rowItem)
                    If (Not untickedList Is Nothing) AndAlso (untickedList.Count > 0) Then
                        ' List.Find returns the matching element itself, or 0 when none matches,
                        ' so pos holds a TrackableItemID and not a position. Only a found nonzero
                        ' ID reaches the False branch.
                        Dim pos As Integer = untickedList.Find(Function(x) x = currentRow.Cells("TrackableItemID").Value)
                        If pos > 0 Then
                            currentRow.Cells("bActionSelect").Value = False
                        Else
                            currentRow.Cells("bActionSelect").Value = True
                        End If
                    Else
                        currentRow.Cells("bActionSelect").Value = True
                    End If
                Next
            Else
                ' Unticking the box clears every row, whatever untickedList holds.
                For Each row As DataGridViewRow In dgvDetails.Rows
                    row.Cells("bActionSelect").Value = False
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnSearchWithinResult_Click(sender As Object, _
              e As EventArgs) Handles btnSearchWithinResult.Click
        Try
            ' Trim the serial number
            txtFindSerial.Text = txtFindSerial.Text.Trim
            ' The serial number cannot be empty
            If txtFindSerial.Text.Length > 0 Then
                ' Blank input after trimming is ignored, and nothing is searched unless
                ' IsValidScanText accepts the text.
                If IsValidScanText(txtFindSerial.Text) Then
                    SearchTrackableNumber(txtFindSerial.Text)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub txtFindSerial_KeyUp(sender As Object, _
            e As KeyEventArgs) Handles txtFindSerial.KeyUp
        Try
            ' Only Enter triggers a search. Unlike the button path, the text is cleared
            ' afterwards, ready for the next scan.
            If e.KeyCode = Keys.Enter Then
                ' Trim the serial number
                txtFindSerial.Text = txtFindSerial.Text.Trim
                ' The serial number cannot be empty
                If txtFindSerial.Text.Length > 0 Then
                    If IsValidScanText(txtFindSerial.Text) Then
                        SearchTrackableNumber(txtFindSerial.Text)
                        ' Clear the serial number
                        txtFindSerial.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Despatches every ticked result row, then sets the matching sale order detail's Actualcost to
    ''' the average of its sale order items. It either resets the form for a new search or, if
    ''' mIsExitSelectAll ends up True, rebuilds the grid with the earlier unticked items still
    ''' unticked.
    ''' </summary>
    Private Sub btnAddToDespatch_Click(sender As Object, _
                                       e As EventArgs) Handles btnAddToDespatch.Click
        Try
            Dim ticked As EnumerableRowCollection(Of DataRow)
            Dim unTicked As EnumerableRowCollection(Of Integer)
            Dim SaleDetailResults() As DataRow
            Dim DespatchDetailResults() As DataRow
            Dim SaleorderDetailIDstr As String
            Dim Actualcost As Decimal
            Dim ActualcostSum As Decimal

            Cursor = cSession.BusyMousePointer
            ' Reset before the despatch loop, so only this run's despatches decide which path is
            ' taken at the end.
            mIsExitSelectAll = False

            untickedList = New List(Of Integer)()


            If dgvDetails.Rows.Count > 0 AndAlso Not mdsSearchResults Is Nothing AndAlso Not mdsSearchResults.Tables(0) Is Nothing Then
                ' The query reads the bActionSelect values the grid wrote into the table rows. The
                ' IDs of rows left unticked are kept so that SetGridDetails can restore their
                ' state if the grid is rebuilt.
                unTicked = (From row In mdsSearchResults.Tables(0) Where CBool(row("bActionSelect")) = False _
                                Select CInt(row("TrackableItemID")))

                If unTicked IsNot Nothing AndAlso unTicked.ToList.Count > 0 Then

                    untickedList.AddRange(unTicked.ToList)

                End If
                ticked = From row In mdsSearchResults.Tables(0) Where CBool(row("bActionSelect")) = True Select row

                If Not ticked Is Nothing AndAlso ticked.ToList.Count > 0 Then

                    ' ToList takes a snapshot first, so changes DespatchItems makes to the table
                    ' do not change which rows are processed.
                    ticked.ToList.ForEach(Sub(dr As DataRow)
                                         DespatchItems(dr)

                                     End Sub)
                    ' With no specific despatch detail, the detail that
                    ' FindDespatchDetailMostNeeded returns is used. Only the first result is used
                    ' either way.
                    If DespatchDetailID = 0 Then
                        DespatchDetailResults = FindDespatchDetailMostNeeded(ProductID, True, mdtDespatchDetail)
                    Else
                        DespatchDetailResults = FindDespatchDetail(ProductID, DespatchDetailID, mdtDespatchDetail, 0)
                    End If
                    If (Not DespatchDetailResults Is Nothing AndAlso DespatchDetailResults.Length > 0) Then
                        SaleDetailResults = FindSaleDetail(ProductID, DespatchDetailResults(0)("SaleOrderDetailID"), mdtSaleOrderDetail)
                        ' Assumes FindSaleDetail returned at least one row; indexing (0) throws
                        ' otherwise.
                        SaleorderDetailIDstr = CStr(SaleDetailResults(0)("SaleOrderDetailID"))


                        ' A DBNull sum, when no items match, becomes 0.
                        ActualcostSum = IIf(IsDBNull(mdtSaleOrderItem.Compute("sum(Actualcost)", "SaleorderDetailID= '" & SaleorderDetailIDstr & "'")), 0, mdtSaleOrderItem.Compute("sum(Actualcost)", "SaleorderDetailID= '" & SaleorderDetailIDstr & "'"))

                        Actualcost = mdtSaleOrderItem.Compute("count(SaleorderDetailID)", "SaleorderDetailID= '" & SaleorderDetailIDstr & "'")

                        ' The stored value is the average cost per item. For example, 3 items
                        ' costing 30 in total store 10.
                        SaleDetailResults(0)("Actualcost") = ActualcostSum / Actualcost

                    End If
                End If
                ' If mIsExitSelectAll is True at this point, the grid is rebuilt from the current
                ' results. That rebuild runs before Finally clears untickedList, so the earlier
                ' unticked rows stay unticked.
                If mIsExitSelectAll Then
                    SetGridDetails()
                    MsgBox(TranslateText("All selected items not despatched", ""), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
                Else
                    ' All the selected items are despatched
                    SearchResults = Nothing
                    ' Success path: the search results are cleared and the controls reset, ready
                    ' for the next range.
                    InitializeControls(True)
                    txtStartingSerial.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            ' The shared selection state is always cleared here, whatever the outcome, so the next
            ' run or the select-all handler does not see stale lists.
            mIsExitSelectAll = False
            untickedList = Nothing
            despatchList = Nothing
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

End Class
