' Despatches stock from a despatch line one item at a time, using a partial form with two grids: a
' per-item grid and a per-batch grid. Ticking a row calls DespatchItemTrackable and, only if that
' succeeds, UpdateInventory to deduct stock. It then refreshes the details and recalculates
' DespatchTotal. When the line's QtyOutstandingLine reaches zero, the handlers set bCloseForm and
' click btnNext, and btnNavigate_Click closes the form if every line is fully despatched. The
' handlers share the form-level fields iProductID, iDespatchDetailID and iTrackableItemID, the
' despatch and inventory DataTables, and the flags bCloseForm, bExitSelectAll and
' bPopulateNotrequired. Option Compare Text makes the = and InStr string comparisons here
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.CardTransaction
Imports System.ServiceProcess
Imports Microsoft.Office.Interop
Imports System.IO

Partial Public Class frmDespatchNSimple
    Inherits frmBase
#Region "Private members"

#End Region

    ''' <summary>
    ''' Acts only when a bActionSelect cell changes to True, so the un-tick made on failure below,
    ''' and the un-ticks from chkSelectAll, pass through without effect.
    ''' </summary>
    Private Sub dgvSelectItems_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectItems.CellValueChanged
        Dim bSuccess As Boolean
        Dim iExpandedContainerID As Integer
        Dim iDespatchTypeID As Integer
        Dim iLocationID As Integer
        Dim iStockAgeSettingValue As Integer
        Dim iStockAgeValue As Integer
        Dim drDespatchDetail() As DataRow

        Try
            ' Header cells report an index of -1, which this check rules out.
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                If dgvSelectItems.Columns(e.ColumnIndex).Name = "bActionSelect" AndAlso dgvSelectItems.Rows(e.RowIndex).Cells("bActionSelect").Value = True Then
                    iExpandedContainerID = -1
                    ' Overwrites the form-level product and trackable item, which the batch grid
                    ' and the later lookups read as the current item.
                    iProductID = dgvSelectItems.Rows(e.RowIndex).Cells("ProductID").Value
                    iTrackableItemID = dgvSelectItems.Rows(e.RowIndex).Cells("TrackableItemID").Value
                    iLocationID = dgvSelectItems.Rows(e.RowIndex).Cells("LocationID").Value
                    ' A null StockAgeValue stays 0, and the stock-age check is then skipped.
                    iStockAgeValue = 0
                    If Not IsDBNull(dgvSelectItems.Rows(e.RowIndex).Cells("StockAgeValue").Value) Then
                        iStockAgeValue = dgvSelectItems.Rows(e.RowIndex).Cells("StockAgeValue").Value
                    End If

                    ' Skips the stock-age check if any of these holds: rights were already
                    ' verified, the item's age is 0 or less, the system settings table is missing
                    ' or empty, or no row has SystemSettingID=98.
                    If bVerifiedUserRights = True OrElse iStockAgeValue <= 0 OrElse (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count <= 0) OrElse (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length <= 0) Then GoTo ItemVaild
                    ' An empty setting value becomes 0, which also turns the check off.
                    If Not cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value") = "" Then
                        iStockAgeSettingValue = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value")
                    Else
                        iStockAgeSettingValue = 0
                    End If

                    ' Example: a setting of 30 and an item age of 45 gives 45 > 30, so
                    ' VerifyUserRight(1101, ...) must pass. If it fails, the details are refreshed
                    ' and the handler leaves without despatching.
                    If iStockAgeSettingValue > 0 Then

                        If iStockAgeValue > iStockAgeSettingValue Then
                            If Not frmUserRightsValidate.VerifyUserRight(1101, 2, cSession.LogedInEmployeeID, True) Then
                                PopulateItemDetails()
                                Exit Sub
                            End If
                        End If
                    End If

ItemVaild:
                    ' A container is passed only in bin/bulk expanded mode; a DBNull ContainerID
                    ' becomes -1.
                    If mbExpandBinBulk Then
                        iExpandedContainerID = IIf(dgvSelectItems.Rows(e.RowIndex).Cells("ContainerID").Value Is DBNull.Value, -1, dgvSelectItems.Rows(e.RowIndex).Cells("ContainerID").Value)
                    End If
                    ' The despatch type is the sale order's SaleOrderTypeID. If iSaleID has no row
                    ' in dtSaleOrder, indexing (0) throws, and the Catch below shows the message.
                    iDespatchTypeID = dtSaleOrder.Select("SaleOrderID = " & iSaleID)(0).Item("SaleOrderTypeID")
                    bSuccess = DespatchItemTrackable(iDespatchID, iSaleID, iProductID, iDespatchDetailID, iTrackableItemID, dtDespatchDetail, dtSaleOrderDetail, _
                                                dtSaleOrderItem, dtConnectionComponent, dtTrackableItemDespatch, dtConnection, _
                                                dtProduct, dtProductClass, mdtSaleOrderItemCopy, iDespatchTypeID, dtTrackableItem, bConnectAfterDispatch, True)


                    ' Inventory is only touched after DespatchItemTrackable reports success.
                    If bSuccess Then
                        Dim bStatus As Boolean = False

                        If mbExpandBinBulk Then
                            ' Expanded mode passes the container and both container tables. The
                            ' other branch passes -99 and Nothing instead.
                            bStatus = UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, iExpandedContainerID, dtInventoryContainer, dtInventoryContainerNew)
                        Else
                            bStatus = UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
                        End If
                        ' After stock is deducted, the details are refreshed, the total is
                        ' recalculated, and the detail line is re-read to get its current
                        ' QtyOutstandingLine.
                        If bStatus Then
                            PopulateItemDetails()
                            DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
                            drDespatchDetail = FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)
                            ' When the line is complete, bCloseForm is held True only for the
                            ' duration of the click. That lets btnNavigate_Click check every line
                            ' and possibly close the form, then move to the next line.
                            ' bExitSelectAll stops a running select-all loop.
                            If drDespatchDetail(0)("QtyOutstandingLine") = 0 Then
                                bCloseForm = True
                                btnNext.PerformClick()
                                bCloseForm = False
                                bExitSelectAll = True
                            End If
                        End If
                    Else
                        ' On failure the tick is reverted. Making the cell current and calling
                        ' RefreshEdit makes the grid show the False value. The resulting
                        ' CellValueChanged is ignored because the value is not True.
                        dgvSelectItems.CurrentCell = dgvSelectItems.Rows(e.RowIndex).Cells("bActionSelect")
                        dgvSelectItems.Rows(e.RowIndex).Cells("bActionSelect").Value = False
                        dgvSelectItems.RefreshEdit()
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' One tick on a batch row despatches the available trackable items of that batch for the
    ''' current product, one after another, until the line's outstanding quantity reaches zero.
    ''' </summary>
    Private Sub dgvSelectItemsBatch_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectItemsBatch.CellValueChanged
        Dim drDespatchDetail() As DataRow
        Dim sWhere As String
        Dim sBatchNumber As String
        Dim dsSerialData As DataSet
        Dim iQuantity As Integer
        Dim iDespatchTypeID As Integer
        Dim iExpandedContainerID As Integer
        Dim iLocationID As Integer
        Try
            If (e.RowIndex >= 0 And e.ColumnIndex >= 0) Then
                If dgvSelectItemsBatch.Columns(e.ColumnIndex).Name = "bActionSelect" AndAlso dgvSelectItemsBatch.Rows(e.RowIndex).Cells("bActionSelect").Value = True Then
                    sBatchNumber = ""
                    sWhere = ""
                    dsSerialData = New DataSet
                    iQuantity = 0
                    iExpandedContainerID = -1
                    sBatchNumber = dgvSelectItemsBatch.Rows(e.RowIndex).Cells("BatchNumber").Value
                    iQuantity = dgvSelectItemsBatch.Rows(e.RowIndex).Cells("Quantity").Value
                    ' "N/A" in the grid stands for items with no batch number, so it is turned
                    ' back into an empty string for the filter.
                    If sBatchNumber = "N/A" Then sBatchNumber = ""
                    drDespatchDetail = FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)
                    ' Guards in order: the line is already full; the batch holds more than is
                    ' outstanding; otherwise both quantities must be positive. Example: a batch of
                    ' 10 against 6 outstanding is refused, because the whole batch must fit the
                    ' line.
                    If (drDespatchDetail(0)("QtyOutstandingLine") = 0) Then
                        mCommon.MsgBox(strDespatchFullForItem, MsgBoxStyle.Information, "calritro connect")
                    ElseIf dgvSelectItemsBatch.Rows.Count > 0 AndAlso iQuantity > drDespatchDetail(0)("QtyOutstandingLine") Then
                        mCommon.MsgBox("All in-stock quantities of the selected batch require to be despatch.", MsgBoxStyle.Information, "calritro connect")
                    ElseIf dgvSelectItemsBatch.Rows.Count > 0 AndAlso iQuantity > 0 AndAlso drDespatchDetail(0)("QtyOutstandingLine") > 0 Then
                        ' Selects rows with status 1 or 2 that are available for sale and match
                        ' the product and batch. Single quotes in the batch number are doubled so
                        ' the DataTable.Select expression stays valid.
                        sWhere = "(ItemStatusID=1 OR ItemStatusID=2)" & " AND ProductID=" & iProductID.ToString & " AND isAvailableForSale=True" & " and BatchNumber = '" & Replace(sBatchNumber, "'", "''") & "'"
                        ' The matching rows are merged into a separate DataSet, so the loop walks
                        ' that set rather than dtTrackableItemDespatch while items are despatched.
                        dsSerialData.Merge(dtTrackableItemDespatch.Select(sWhere))
                        For Each dr As DataRow In dsSerialData.Tables(0).Rows
                            iProductID = dr("ProductID")
                            iTrackableItemID = dr("TrackableItemID")
                            iLocationID = dr("LocationID")
                            ' The type is re-read from dtSaleOrder for every item, using the same
                            ' iSaleID each time.
                            iDespatchTypeID = dtSaleOrder.Select("SaleOrderID = " & iSaleID)(0).Item("SaleOrderTypeID")
                            ' An item that fails to despatch is skipped, and the loop continues
                            ' with the next item in the batch.
                            If DespatchItemTrackable(iDespatchID, iSaleID, iProductID, iDespatchDetailID, iTrackableItemID, dtDespatchDetail, dtSaleOrderDetail, _
                                dtSaleOrderItem, dtConnectionComponent, dtTrackableItemDespatch, dtConnection, _
                                dtProduct, dtProductClass, mdtSaleOrderItemCopy, iDespatchTypeID, dtTrackableItem, bConnectAfterDispatch, True) Then
                                Dim bs As Boolean = False
                                If mbExpandBinBulk Then
                                    ' The container comes from the trackable item row itself, not
                                    ' from the grid, with DBNull becoming -1.
                                    iExpandedContainerID = IIf(dr("ContainerID") Is DBNull.Value, -1, dr("ContainerID"))
                                    bs = UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, iExpandedContainerID, dtInventoryContainer, dtInventoryContainerNew)
                                Else
                                    bs = UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
                                End If
                                If bs Then
                                    PopulateItemDetails()
                                    DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
                                    drDespatchDetail = FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)
                                    ' Leaves as soon as the line is full, so no item beyond the
                                    ' outstanding quantity is despatched, even if the batch has
                                    ' more.
                                    If drDespatchDetail(0)("QtyOutstandingLine") = 0 Then
                                        bCloseForm = True
                                        btnNext.PerformClick()
                                        bCloseForm = False
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Next
                        ' After the loop, focus passes through rdolocation and back to rdoBatch.
                        ' rdoBatch_CheckedChanged is where the batch grid is reloaded when
                        ' rdoBatch becomes checked.
                        rdolocation.Select()
                        rdoBatch.Select()
                    Else
                        mCommon.MsgBox("No item found to despatch with this batch.", MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both grids and told apart by control name. Committing at once makes a checkbox
    ''' click raise CellValueChanged immediately rather than when the cell loses focus.
    ''' </summary>
    Private Sub dgvSelectItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSelectItems.CurrentCellDirtyStateChanged, dgvSelectItemsBatch.CurrentCellDirtyStateChanged
        Try
            If DirectCast(sender, DataGridView).Name = "dgvSelectItems" Then
                ' Only Boolean cells are committed early; other cells keep normal edit behaviour.
                If dgvSelectItems.CurrentCell.ValueType Is Type.GetType("System.Boolean") Then
                    dgvSelectItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            Else
                If dgvSelectItemsBatch.CurrentCell.ValueType Is Type.GetType("System.Boolean") Then
                    dgvSelectItemsBatch.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        ' Only digit keys and backspace (character code 8) get through; any other key is marked
        ' handled and dropped.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)     ' allow backspace 
    End Sub
    ''' <summary>
    ''' Moves to the next or previous despatch line by asking the owning form. Only frmDespatchN and
    ''' frmDespatchNAdvance owners are handled; with any other owner, nothing happens.
    ''' </summary>
    Private Sub btnNavigate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, btnPrevious.Click
        Dim btnClicked As Button
        Dim NewRow As DataRow
        Dim IsAllDispatch As Boolean
        Dim selectRow As DataRow
        Try
            ' If the box was checked, unchecking it runs chkSelectAll_CheckedChanged, which
            ' unticks every row of dgvSelectItems.
            chkSelectAll.Checked = False
            If Not TypeOf (sender) Is Button Then
                Exit Sub
            End If

            btnClicked = CType(sender, Button)
            If String.Compare(btnClicked.Name, "btnNext") = 0 Then
                'Navigate between the SaleOrderItemDetail
                If TypeOf CalritroOwner Is frmDespatchN Then
                    ' The second argument picks the direction: True for the next row, False for
                    ' the previous one.
                    NewRow = CType(Me.CalritroOwner, frmDespatchN).SelectSubsequentRowOfGrid(iDespatchDetailID, True)
                ElseIf TypeOf CalritroOwner Is frmDespatchNAdvance Then
                    NewRow = CType(Me.CalritroOwner, frmDespatchNAdvance).SelectSubsequentRowOfGrid(iDespatchDetailID, True)
                Else
                    Exit Sub
                End If

            ElseIf String.Compare(btnClicked.Name, "btnPrevious") = 0 Then
                If TypeOf CalritroOwner Is frmDespatchN Then
                    NewRow = CType(Me.CalritroOwner, frmDespatchN).SelectSubsequentRowOfGrid(iDespatchDetailID, False)
                ElseIf TypeOf CalritroOwner Is frmDespatchNAdvance Then
                    NewRow = CType(Me.CalritroOwner, frmDespatchNAdvance).SelectSubsequentRowOfGrid(iDespatchDetailID, False)
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' bCloseForm is only True during the clicks made by the grid handlers after a line
            ' completes. The form closes only if no line has QtyOutstandingLine above zero.
            If bCloseForm Then
                IsAllDispatch = True
                For Each selectRow In dtDespatchDetail.Rows
                    If selectRow("QtyOutstandingLine") > 0 Then
                        IsAllDispatch = False
                        Exit For
                    End If
                Next
                If IsAllDispatch Then Me.Close()
            End If

            ' Execution continues after Close, so a returned row is still loaded.
            If IsNothing(NewRow) Then Exit Sub
            ' Leaves if either ID is not numeric; a DBNull value fails IsNumeric.
            If Not IsNumeric(NewRow("DespatchDetailID")) OrElse Not IsNumeric(NewRow("ProductID")) Then Exit Sub

            ' A positive ProductID makes the row the current line. The header, lookups and item
            ' details are then reloaded in that order.
            If NewRow("ProductID") > 0 Then
                iProductID = NewRow("ProductID")
                iDespatchDetailID = NewRow("DespatchDetailID")
                PopulateItemHeader()
                PopulateLookups()
                PopulateItemDetails()

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Lets the user pick an .xls or .csv file and records its path and name in sXlsFilepath and
    ''' sXlsFileName. Only an xls extension leads to ReadExcelFile.
    ''' </summary>
    Private Sub btnLoadExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadExcel.Click
        Dim dlgOpen As OpenFileDialog
        Dim sExtension As String

        Try
            dlgOpen = New OpenFileDialog
            dlgOpen.Title = "Select File To Upload"
            dlgOpen.Filter = "Excel Files (*.xls)|*.xls|CSV (*.csv)|*.csv"
            If dlgOpen.ShowDialog <> DialogResult.OK Then Exit Sub
            Application.DoEvents()

            sXlsFilepath = dlgOpen.FileName

            ' Gets the part after the last backslash by reversing the path. Example:
            ' "C:\data\items.xls" reversed has its first "\" at position 10, so Mid takes 9
            ' characters, which reverse back to "items.xls".
            sXlsFileName = StrReverse(Mid(StrReverse(dlgOpen.FileName), 1, InStr(StrReverse(dlgOpen.FileName), "\") - 1))
            Application.DoEvents()
            ' The same trick on the file name gives the text after the last dot: "slx.smeti" has
            ' "." at 4, giving "xls". A name with no dot gives a length of -1, and Mid raises an
            ' error that the Catch shows.
            sExtension = StrReverse(Mid(StrReverse(sXlsFileName), 1, InStr(StrReverse(sXlsFileName), ".") - 1))
            If sExtension.ToLower = "xls" Then
                ReadExcelFile()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub
    ''' <summary>
    ''' Batch mode disables the location and bin combos, swaps the visible grid, and loads the batch
    ''' grid. It filters by the selected location (0 when the value is not numeric) and by the
    ''' search text.
    ''' </summary>
    Private Sub rdoBatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBatch.CheckedChanged
        Try
            If rdoBatch.Checked = True Then
                cmbbinBulk.Enabled = False
                cmbLocation1.Enabled = False
                dgvSelectItems.Visible = False
                dgvSelectItemsBatch.Visible = True
                GetToBeDespatchedTrackableItemsbatchDetails(dgvSelectItemsBatch, dtDespatchDetail, dtTrackableItemDespatch, iProductID, IIf(IsNumeric(cmbLocation1.SelectedValue), CInt(cmbLocation1.SelectedValue), 0), True, txtBatchSearch.Text.Trim)
                txtBatchSearch.Enabled = True
                txtBatchSearch.Focus()
                btnSearch.Enabled = True
            Else
                cmbbinBulk.Enabled = True
                cmbLocation1.Enabled = True
                dgvSelectItems.Visible = True
                dgvSelectItemsBatch.Visible = False
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors rdoBatch_CheckedChanged for enabling and visibility, but never reloads the batch
    ''' grid.
    ''' </summary>
    Private Sub rdolocation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdolocation.CheckedChanged
        Try
            If rdoBatch.Checked = True Then
                cmbbinBulk.Enabled = False
                cmbLocation1.Enabled = False
                dgvSelectItems.Visible = False
                dgvSelectItemsBatch.Visible = True
                txtBatchSearch.Enabled = True
                btnSearch.Enabled = True

            Else
                cmbbinBulk.Enabled = True
                cmbLocation1.Enabled = True
                dgvSelectItems.Visible = True
                dgvSelectItemsBatch.Visible = False
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False


            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the progress window on its own thread, then ticks bActionSelect on row 0 on every
    ''' pass. Each tick runs dgvSelectItems_CellValueChanged synchronously, so each pass acts on
    ''' whichever row is first after the previous despatch.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            Dim iCounter As Integer
            Dim iCountTotal As Integer
            Dim th As System.Threading.Thread
            If chkSelectAll.Checked Then
                bExitSelectAll = False
                iCountTotal = dgvSelectItems.Rows.Count - 1
                gbAbortPregressThread = False
                gsProgressMessage = "Despatching..."
                th = New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                th.Start()
                For iCounter = 0 To iCountTotal
                    With dgvSelectItems.Rows.Item(0)
                        If Not bExitSelectAll Then
                            ' bPopulateNotrequired is True for passes below iCountTotal - 1.
                            ' Example: 5 rows give iCountTotal 4, so passes 0-2 set True and
                            ' passes 3 and 4 set False.
                            If iCounter < iCountTotal - 1 Then
                                bPopulateNotrequired = True
                            Else
                                bPopulateNotrequired = False
                            End If
                            .Cells("bActionSelect").Value = True
                        End If

                    End With

                    ' bExitSelectAll is set by the grid handler once the line is fully despatched,
                    ' which ends the loop early.
                    If bExitSelectAll Then
                        Exit For
                    End If
                Next
            Else
                ' Unticking fires CellValueChanged for each row, but the handler ignores False
                ' values, so nothing is reversed.
                For Each dgvr As DataGridViewRow In dgvSelectItems.Rows
                    dgvr.Cells("bActionSelect").Value = False
                Next
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            bPopulateNotrequired = False
            gbAbortPregressThread = True
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the search box reloads the batch grid with the same call as
    ''' btnSearch_Click.
    ''' </summary>
    Private Sub txtBatchSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBatchSearch.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                Cursor = Cursors.WaitCursor
                GetToBeDespatchedTrackableItemsbatchDetails(dgvSelectItemsBatch, dtDespatchDetail, dtTrackableItemDespatch, iProductID, IIf(IsNumeric(cmbLocation1.SelectedValue), CInt(cmbLocation1.SelectedValue), 0), True, txtBatchSearch.Text.Trim)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the batch grid with the current location and search text, then returns focus to the
    ''' search box. The Finally block restores the cursor even on error.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            GetToBeDespatchedTrackableItemsbatchDetails(dgvSelectItemsBatch, dtDespatchDetail, dtTrackableItemDespatch, iProductID, IIf(IsNumeric(cmbLocation1.SelectedValue), CInt(cmbLocation1.SelectedValue), 0), True, txtBatchSearch.Text.Trim)
            txtBatchSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
