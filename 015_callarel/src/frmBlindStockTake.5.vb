' Saves, opens and fills a blind stock take on this form. The form keeps local DataTables for the
' header, departments, per-product detail rows and per-trackable-number item rows, plus
' dtDetailDisplay, which feeds the grid. A scanned value is first matched against the loaded
' product codes and barcodes. If that fails, the value is sent to the web service as a trackable
' number, which can add a detail header row and then an item row under it. SaveChanges sends only
' the pending changes of the four stock take tables and reloads what the service returns. Option
' Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmBlindStockTake
    Inherits frmBase

    ''' <summary>
    ''' Returns True after a successful save. On any exception it shows the message and falls
    ''' through to the Function's default return value, False.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ds As New DataSet
            ' These two calls run first so that header and department edits made on screen reach
            ' their tables before GetChanges is read.
            SetBlindStockTake()
            SetDepartmentTable()
            ' GetChanges returns Nothing when a table has no added, modified or deleted rows. Each
            ' table is merged only when it has changes, so unchanged data is not sent to the
            ' service.
            If dtStockTake IsNot Nothing AndAlso dtStockTake.GetChanges IsNot Nothing Then
                ds.Merge(dtStockTake.GetChanges)
            End If
            If dtStockTakeDepartment IsNot Nothing AndAlso dtStockTakeDepartment.GetChanges IsNot Nothing Then
                ds.Merge(dtStockTakeDepartment.GetChanges)
            End If
            If dtStockTakeDetail IsNot Nothing AndAlso dtStockTakeDetail.GetChanges IsNot Nothing Then
                ds.Merge(dtStockTakeDetail.GetChanges)
            End If
            If dtStockTakeItem IsNot Nothing AndAlso dtStockTakeItem.GetChanges IsNot Nothing Then
                ds.Merge(dtStockTakeItem.GetChanges)
            End If
            ' The service receives the merged changes and returns the saved stock take, which
            ' replaces dsBlindStockTake.
            dsBlindStockTake = oWS.SaveBlindStockTake(ds, cSession.DealerCode)
            If dsBlindStockTake IsNot Nothing Then
                If dsBlindStockTake.Tables("tblStockTake") IsNot Nothing Then
                    ' The ID is read from the first row of tblStockTake, with DBNull mapped to 0.
                    ' If that table comes back with no rows, the exception is caught below and the
                    ' method returns False.
                    BlindStockTakeID = IIf(IsDBNull(dsBlindStockTake.Tables("tblStockTake").Rows(0).Item("StockTakeID")), 0, dsBlindStockTake.Tables("tblStockTake").Rows(0).Item("StockTakeID"))
                    DisplayBlindStickTake(iBlindStockTakeID, False, False)
                End If
            End If
            ' A linked task is updated only when TaskID is above 0. The values that btnNew and the
            ' search button set to 0 skip this step.
            If TaskID > 0 Then
                oWS.TaskUpdate(3, (TaskID), cSession.DealerCode)
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Starts a new stock take by dropping any task link, setting the stock take ID to -1 and then
    ''' clearing and redisplaying the screen.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            SetWithTask = False
            SetWithTaskSiteID = 0
            TaskID = 0
            BlindStockTakeID = -1
            flpnlMain.Enabled = True
            ClaerScreen()
            DisplayBlindStickTake(iBlindStockTakeID, True, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOpenSaleorder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSaleorder.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The current ID is kept as an Object so it can be compared after the search dialog
            ' returns.
            Dim iOldBlindStockTakeID As Object = iBlindStockTakeID
            Dim frmBlindStockTakeSearch As New frmBlindStockTakeSearch
            frmBlindStockTakeSearch.CalritroOwner = Me
            frmBlindStockTakeSearch.StartPosition = FormStartPosition.CenterScreen
            ' The dialog is modal and gets this form as CalritroOwner, and it may change
            ' iBlindStockTakeID. The dialog is disposed as soon as it closes.
            frmBlindStockTakeSearch.ShowDialog()
            frmBlindStockTakeSearch.Dispose()
            ' The screen is reset and reloaded only when the ID differs after the dialog closes.
            ' If the dialog closes with the same ID, unsaved edits stay on screen.
            If iOldBlindStockTakeID <> iBlindStockTakeID Then
                SetWithTask = False
                SetWithTaskSiteID = 0
                TaskID = 0
                flpnlMain.Enabled = True
                ClaerScreen()
                DisplayBlindStickTake(iBlindStockTakeID, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a string from the checked department items. With bWithNewLine it returns each Value
    ''' on its own line. Otherwise it returns each Field1 followed by a comma, for example "3,7,"
    ''' with the trailing comma. It returns an empty string when nothing is checked.
    ''' </summary>
    Public Function GetSelectedDepartments(ByVal bWithNewLine As Boolean) As String
        Dim sSelectedValues As String = ""
        For Each ItemObject As cListItems In chkListProductDepartments.CheckedItems
            If bWithNewLine Then
                sSelectedValues &= ItemObject.Value.Trim & vbNewLine
            Else
                sSelectedValues &= ItemObject.Field1.Trim & ","
            End If
        Next
        Return sSelectedValues
    End Function

    ''' <summary>
    ''' Returns True when a current row in dtStockTakeItem already holds this trackable item ID.
    ''' CurrentRows leaves out deleted rows, so an item removed from the grid can be scanned again.
    ''' </summary>
    Public Function TrackableNumberExists(ByVal iTrackableIremID As Integer) As Boolean
        Dim bISScaned As Boolean = True
        Dim dr() As DataRow = dtStockTakeItem.Select("TrackableItemID=" & iTrackableIremID, Nothing, DataViewRowState.CurrentRows)
        If dr.Length <= 0 Then
            bISScaned = False
        End If
        Return bISScaned
    End Function

    ''' <summary>
    ''' Background playback returns at once, so the scan loop is not held up while the sound plays.
    ''' </summary>
    Private Sub PlayAudio(ByVal bSuccess As Boolean)
        If bSuccess Then
            My.Computer.Audio.Play(WinResourceFile.Success_wav, AudioPlayMode.Background)
        Else
            My.Computer.Audio.Play(WinResourceFile.Error_wav, AudioPlayMode.Background)
        End If
    End Sub

    ''' <summary>
    ''' A scan is processed only on Enter with non-empty text, which suits scanners that send Enter
    ''' after the code.
    ''' </summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Try
            If e.KeyCode = Keys.Enter AndAlso txtScanItem.Text.Length > 0 Then
                AddDataIntoGrid()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' This restores the cursor even when AddDataIntoGrid throws or takes its early message
            ' path, since neither of those reaches AddDataIntoGrid's own cursor reset.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Looks the scanned text up as a ProductCode first, then as a Barcode, adds any match through
    ''' AddProductToGrid and returns its ProductID. It returns -1 when nothing matches or dtProduct
    ''' is Nothing, and 0 after a caught exception.
    ''' </summary>
    Private Function ScanItem(ByVal sScanItem As String) As Integer
        Try
            Dim iProductID As Integer = -1
            If dtProduct IsNot Nothing Then
                ' Single quotes are doubled so that the scanned text stays a literal inside the
                ' DataTable filter expression.
                Dim drProduct() As DataRow = dtProduct.Select("ProductCode='" & sScanItem.Replace("'", "''") & "'")
                If drProduct.Length > 0 Then
                    AddProductToGrid(drProduct)
                    iProductID = drProduct(0).Item("ProductID")
                Else
                    ' For a barcode match, the product is read again from dtProduct by ID. If that
                    ' product is not loaded, the grid is left unchanged but the ID is still
                    ' returned.
                    Dim drProductBarcode() As DataRow = dtProductBarcode.Select("Barcode='" & sScanItem.Replace("'", "''") & "'")
                    If drProductBarcode.Length <> 0 Then
                        iProductID = drProductBarcode(0).Item("ProductID")
                        drProduct = dtProduct.Select("ProductID=" & iProductID)
                        If drProduct.Length > 0 Then
                            AddProductToGrid(drProduct)
                        End If
                    End If
                End If
            End If
            Return iProductID
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Processes one scan. A product code or barcode is handled by ScanItem. Any other value is
    ''' treated as a trackable number and looked up through the web service. The textbox is then
    ''' cleared and refocused for the next scan.
    ''' </summary>
    Private Sub AddDataIntoGrid()
        Me.Cursor = Cursors.WaitCursor
        ' A lone quote is rejected before any lookup. The early return skips the textbox clear and
        ' cursor reset at the end, and the KeyUp handler restores the cursor.
        If txtScanItem.Text.Trim = "'" Then
            MsgBox("Please enter valid product code.", MsgBoxStyle.Information, "calritro connect")
        Else
            Dim iContainerID As Integer = IIf(cmbBinBulk.SelectedIndex > 1, cmbBinBulk.SelectedValue, 0)
            Dim iProductID As Object = ScanItem(txtScanItem.Text.Trim)
            ' ScanItem returns a value of 0 or below when no product code or barcode matched, so
            ' only then is the text tried as a trackable number.
            If Not iProductID > 0 Then
                Dim sSelectedDepartments As String = GetSelectedDepartments(False)
                ' The service lookup is limited to the checked departments. With none checked, the
                ' scan just plays the error sound.
                If sSelectedDepartments.Length <= 0 Then
                    PlayAudio(False)
                Else
                    ' When cmbLocation2 has no items, 0 is used. This matches rows with a null
                    ' LocationID through the ISNULL(LocationID,0) filters below.
                    Dim iLocationID As Integer = IIf(cmbLocation2.Items.Count > 0, cmbLocation2.SelectedValue, 0)
                    If cmbBinBulk.SelectedValue = 1 Then iContainerID = 0 ''Bulk
                    ' The service receives the scanned text, the comma-separated department list
                    ' and the selected site.
                    Dim ds As DataSet = oWS.GetScanedItemForBlindStockTake(txtScanItem.Text.Trim, sSelectedDepartments, 0, cmbSite.SelectedValue, 0, 0, cSession.DealerCode)
                    If ds IsNot Nothing AndAlso ds.Tables("tblScanedItemForBlindStockTake") IsNot Nothing AndAlso ds.Tables("tblScanedItemForBlindStockTake").Rows.Count > 0 Then
                        Dim iItemStatusID As Integer = ds.Tables("tblScanedItemForBlindStockTake").Rows(0).Item("ItemStatusID")
                        ' Any status other than 6 becomes 1. A returned status of 6 shows as
                        ' "Return Pool", while, say, 3 becomes 1 and shows as "In Stock".
                        If iItemStatusID <> 6 Then
                            iItemStatusID = 1
                        End If
                        Dim iTrackableItemID As Integer = ds.Tables("tblScanedItemForBlindStockTake").Rows(0).Item("TrackableItemID")
                        Dim iProduct As Integer = ds.Tables("tblScanedItemForBlindStockTake").Rows(0).Item("ProductID")
                        Dim sTackableNoDetail As String = ds.Tables("tblScanedItemForBlindStockTake").Rows(0).Item("TackableNoDetail")
                        Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProduct)
                        ' A detail header row for this product and status is created only once. It
                        ' is also created only when the product is loaded in dtProduct, because
                        ' its code, name and category come from there.
                        If Not ProductHeaderExists(iProduct, iItemStatusID) Then
                            If drProduct.Length > 0 Then
                                Dim drStockTakeDetail As DataRow = dtStockTakeDetail.NewRow
                                ' iStockTakeDetailID is decremented after use, so each unsaved
                                ' header gets a different negative-direction ID, which item rows
                                ' then reference.
                                drStockTakeDetail.Item("StockTakeDetailID") = iStockTakeDetailID
                                drStockTakeDetail.Item("StockTakeID") = iBlindStockTakeID
                                drStockTakeDetail.Item("ProductID") = iProduct
                                drStockTakeDetail.Item("ItemStatusID") = iItemStatusID
                                drStockTakeDetail.Item("ScannedQty") = 0
                                drStockTakeDetail.Item("SystemQty") = 0
                                drStockTakeDetail.Item("DiscrepancyTypeID") = 1
                                drStockTakeDetail.Item("CreatedUserID") = cSession.LogedInEmployeeID
                                ' ContainerID is set only when the bin/bulk selector is expanded
                                ' and its index is above 0. Index 1 stores DBNull, and higher
                                ' indexes store the selected container. Otherwise the column is
                                ' left as created.
                                If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                                    If cmbBinBulk.SelectedIndex = 1 Then
                                        drStockTakeDetail.Item("ContainerID") = DBNull.Value
                                    Else
                                        drStockTakeDetail.Item("ContainerID") = cmbBinBulk.SelectedValue
                                    End If
                                End If
                                If cmbLocation2.Items.Count > 0 Then
                                    drStockTakeDetail.Item("LocationID") = cmbLocation2.SelectedValue
                                    drStockTakeDetail.Item("LocationName") = cmbLocation2.Text
                                End If
                                dtStockTakeDetail.Rows.Add(drStockTakeDetail)

                                ' dtDetailDisplay mirrors the detail row for the grid. bHeader = 1
                                ' marks it as the product header line, whose ScannedQty is raised
                                ' as items are added under it.
                                Dim drDetailDisplay As DataRow = dtDetailDisplay.NewRow
                                drDetailDisplay.Item("StockTakeDetailID") = iStockTakeDetailID
                                drDetailDisplay.Item("StockTakeID") = iBlindStockTakeID
                                drDetailDisplay.Item("ProductID") = iProduct
                                drDetailDisplay.Item("ScannedQty") = 0
                                drDetailDisplay.Item("SystemQty") = 0
                                drDetailDisplay.Item("DiscrepancyTypeID") = 1
                                drDetailDisplay.Item("bHeader") = 1
                                drDetailDisplay.Item("ProductCode") = drProduct(0).Item("ProductCode")
                                drDetailDisplay.Item("ProductName") = drProduct(0).Item("Name")
                                drDetailDisplay.Item("ProductCategory") = GetProductCategoryName(drProduct(0).Item("ProductCategoryID"))
                                drDetailDisplay.Item("Status") = IIf(iItemStatusID = 6, "Return Pool", "In Stock")
                                drDetailDisplay.Item("bTrackable") = 1
                                drDetailDisplay.Item("bSelect") = 0
                                drDetailDisplay.Item("StockTakeItemID") = 0
                                drDetailDisplay.Item("ItemStatusID") = iItemStatusID
                                If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                                    If cmbBinBulk.SelectedIndex = 1 Then
                                        drDetailDisplay.Item("ContainerID") = DBNull.Value
                                    Else
                                        drDetailDisplay.Item("ContainerID") = cmbBinBulk.SelectedValue
                                    End If
                                End If
                                If cmbLocation2.Items.Count > 0 Then
                                    drDetailDisplay.Item("LocationID") = cmbLocation2.SelectedValue
                                    drDetailDisplay.Item("LocationName") = cmbLocation2.Text
                                End If
                                dtDetailDisplay.Rows.Add(drDetailDisplay)
                                iStockTakeDetailID -= 1
                                SetGridImage()
                            End If
                        End If
                        ' A trackable number already in the item table is not added twice. The
                        ' scan only selects the existing grid row and still plays the success
                        ' sound.
                        If TrackableNumberExists(iTrackableItemID) Then
                            PlayAudio(True)
                            'item already scaned
                            Dim dr() As DataRow = dtStockTakeItem.Select("TrackableItemID =" & iTrackableItemID, Nothing, DataViewRowState.CurrentRows)
                            If dr.Length > 0 Then
                                Dim iStockTakeItemIDNew As Integer = IIf(IsDBNull(dr(0).Item("StockTakeItemID")), 0, dr(0).Item("StockTakeItemID"))
                                Dim iStockTakeDetailIDNew As Integer = IIf(IsDBNull(dr(0).Item("StockTakeDetailID")), 0, dr(0).Item("StockTakeDetailID"))
                                SetSelecteRow(iStockTakeDetailIDNew, iStockTakeItemIDNew)
                                lblTrackableInfo.Text = txtScanItem.Text.Trim
                            End If
                        Else
                            'item not scaned
                            Dim dr() As DataRow = dtStockTakeDetail.Select("ProductID=" & iProduct & " AND ItemStatusID =" & iItemStatusID & "And ISNULL(LocationID,0)=" & iLocationID, Nothing, DataViewRowState.CurrentRows)
                            ' With no detail row for this product, status and location, there is
                            ' nothing to attach the item to, so only the error sound plays.
                            If dr.Length <= 0 Then
                                PlayAudio(False)
                            Else
                                PlayAudio(True)
                                ' The new item row takes the current iStockTakeItemID, which is
                                ' decremented after the row is selected. Each scanned trackable
                                ' number counts as a quantity of 1.
                                Dim drStockTakeItem As DataRow = dtStockTakeItem.NewRow
                                drStockTakeItem.Item("StockTakeItemID") = iStockTakeItemID
                                drStockTakeItem.Item("StockTakeDetailID") = dr(0).Item("StockTakeDetailID")
                                drStockTakeItem.Item("TrackableItemID") = iTrackableItemID
                                drStockTakeItem.Item("ScannedQty") = 1
                                drStockTakeItem.Item("SystemQty") = 0
                                drStockTakeItem.Item("DiscrepancyTypeID") = 1
                                drStockTakeItem.Item("CreatedUserID") = cSession.LogedInEmployeeID
                                If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                                    If cmbBinBulk.SelectedIndex = 1 Then
                                        drStockTakeItem.Item("ContainerID") = DBNull.Value
                                    Else
                                        drStockTakeItem.Item("ContainerID") = cmbBinBulk.SelectedValue
                                    End If
                                End If
                                If cmbLocation2.Items.Count > 0 Then
                                    drStockTakeItem.Item("LocationID") = cmbLocation2.SelectedValue
                                End If
                                dtStockTakeItem.Rows.Add(drStockTakeItem)

                                Dim drDetailDisplay As DataRow = dtDetailDisplay.NewRow
                                drDetailDisplay.Item("StockTakeDetailID") = dr(0).Item("StockTakeDetailID")
                                drDetailDisplay.Item("StockTakeID") = iBlindStockTakeID
                                drDetailDisplay.Item("ProductID") = iProduct
                                drDetailDisplay.Item("ScannedQty") = 1
                                drDetailDisplay.Item("SystemQty") = 0
                                drDetailDisplay.Item("DiscrepancyTypeID") = 1
                                drDetailDisplay.Item("bHeader") = 0
                                ' The child display line shows the trackable number detail
                                ' returned by the service in place of a product code.
                                drDetailDisplay.Item("ProductCode") = sTackableNoDetail
                                drDetailDisplay.Item("ProductName") = drProduct(0).Item("Name")
                                drDetailDisplay.Item("ProductCategory") = GetProductCategoryName(drProduct(0).Item("ProductCategoryID"))
                                drDetailDisplay.Item("Status") = IIf(iItemStatusID = 6, "Return Pool", "In Stock")
                                drDetailDisplay.Item("bTrackable") = 1
                                drDetailDisplay.Item("bSelect") = 0
                                drDetailDisplay.Item("StockTakeItemID") = iStockTakeItemID
                                drDetailDisplay.Item("ItemStatusID") = iItemStatusID
                                If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                                    If cmbBinBulk.SelectedIndex = 1 Then
                                        drDetailDisplay.Item("ContainerID") = DBNull.Value
                                    Else
                                        drDetailDisplay.Item("ContainerID") = cmbBinBulk.SelectedValue
                                    End If
                                End If
                                If cmbLocation2.Items.Count > 0 Then
                                    drDetailDisplay.Item("LocationID") = cmbLocation2.SelectedValue
                                    drDetailDisplay.Item("LocationName") = cmbLocation2.Text
                                End If
                                dtDetailDisplay.Rows.Add(drDetailDisplay)
                                SetGridImage()

                                ' The parent detail row's count goes up by one, with DBNull
                                ' treated as 0, so 4 becomes 5 and a DBNull becomes 1.
                                dr(0).Item("ScannedQty") = IIf(IsDBNull(dr(0).Item("ScannedQty")), 0, dr(0).Item("ScannedQty")) + 1
                                ' The matching header line in the display table is found by detail
                                ' ID, bHeader, status and location, and its count is raised so the
                                ' grid matches the detail row.
                                Dim drDD() As DataRow = dtDetailDisplay.Select("StockTakeDetailID=" & dr(0).Item("StockTakeDetailID") & "And bHeader= 1 And ItemStatusID =" & iItemStatusID & "And ISNULL(LocationID,0)=" & iLocationID, Nothing, DataViewRowState.CurrentRows)
                                If drDD.Length > 0 Then
                                    drDD(0).Item("ScannedQty") = CInt(IIf(IsDBNull(drDD(0).Item("ScannedQty")), 0, drDD(0).Item("ScannedQty"))) + 1
                                End If

                                lblTrackableInfo.Text = txtScanItem.Text.Trim
                                ' The new item line is selected and the scanned text is shown in
                                ' lblTrackableInfo as feedback for the last scan.
                                SetSelecteRow(dr(0).Item("StockTakeDetailID"), iStockTakeItemID)
                                iStockTakeItemID -= 1
                            End If
                        End If
                    Else
                        ' The service returned no row for the value, so the user is told to record
                        ' it as a manual discrepancy.
                        PlayAudio(False)
                        MessageBox.Show("Entered item is not in the system. Please add manual discrepancy.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
            ' Clearing and refocusing the textbox lets the next scan follow without a click. This
            ' step is skipped if an exception escapes to the KeyUp handler.
            txtScanItem.Text = ""
            txtScanItem.Focus()
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

End Class
