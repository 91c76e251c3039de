' Runs the screen for receiving a despatch into a goods received note. The despatch lines are
' fetched once from the web service into mdsReceivableProduct and shown read-only in dgProduct.
' The selected line decides whether the serial (trackable) panel or the quantity panel is filled.
' Trackable lines are received one item at a time through the dgTrackableInfo and dgSelected
' grids, whose visible columns come from the product class's rows in mdsProductClassTracking.
' Quantity lines are received in bulk, and both paths write or update a tblGRNDetail row per
' DespatchDetailID, raise the received count, recalculate outstanding and update inventory in the
' shared data set. Most methods read the current dgProduct row through the BindingContext, and
' Option Compare Text makes the string equality tests on column names here ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

#Region "METHODS"
    Private Function LoadDespatchDetail()
        Try
            ' The data set is built and adjusted only on the first call. Later calls reuse the
            ' cached rows, including receipts made since, and only rebind the grid and reselect a
            ' product.
            If mdsReceivableProduct Is Nothing Then
                mdsReceivableProduct = New DataSet
                mdsReceivableProduct.Merge( _
                    oWS.DespatchProductListforGRN( _
                        CType(DespatchID, Integer), _
                        CType(GRNID, Integer), _
                        cSession.DealerCode))
                ' Derived columns are computed here. Example: despatched 10, received 6,
                ' disregarded 1 gives outstanding 10 - (6 + 1) = 3, and 6 received at a price of
                ' 2.50 gives a total of 15.00. A DBNull in any of these columns makes the
                ' late-bound arithmetic throw.
                For Each dr As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                    dr("QTYOutstanding") = dr("QTYDespatched") - (dr("QTYReceived") + dr("QTYDisregarded"))
                    dr("Total") = dr("QTYReceived") * dr("ProductPrice")
                Next

                ' Trackable items with ItemStatusID 4 are removed together with their
                ' tblReceivedItem rows, so they never appear as receivable. Delete marks an
                ' unchanged row rather than removing it, and the AcceptChanges below then drops
                ' the marked tblTrackableItem rows. The tblReceivedItem deletions stay pending in
                ' the data set.
                For Each dr As DataRow In mdsReceivableProduct.Tables("tblTrackableItem").Rows
                    If dr("ItemStatusID") = 4 Then
                        Dim oTrackableItemID As Object = dr("TrackableItemID")
                        dr.Delete()
                        Dim drFound() As DataRow
                        ' The filter is built by concatenation, so the ID must be numeric for the
                        ' expression to parse.
                        drFound = mdsReceivableProduct.Tables("tblReceivedItem").Select("TrackableItemID = " & oTrackableItemID)
                        If drFound.Length <> 0 Then
                            For Each dr2Delete As DataRow In drFound
                                dr2Delete.Delete()
                            Next
                        End If
                    End If
                Next

                mdsReceivableProduct.Tables("tblTrackableItem").AcceptChanges()
            End If
            ' dvData is shared with BindProductGrid and the BindingContext lookups elsewhere.
            ' SelectProduct runs after the grid is bound so that a current row exists.
            dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView
            BindProductGrid()
            SelectProduct()

        Catch th As Exception
            ' Throw th rethrows the same exception but restarts its stack trace here, whereas the
            ' bare Throw in ReceiveTrackableItem keeps it.
            Throw th
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds dgProduct's column layout from scratch. With bAll False this method adds no column
    ''' styles and does not add the table style to the grid, but it still makes the view read-only
    ''' and rebinds it.
    ''' </summary>
    Private Function BindProductGrid(Optional ByVal bAll As Boolean = True)
        Try
            dgProduct.TableStyles.Clear()
            Dim dgtsProduct As DataGridTableStyle = AddGridTableStyle("tblProductList")
            GridStyling(dgProduct, "Products", dgtsProduct, "tblProductList")

            If bAll Then
                With dgtsProduct.GridColumnStyles
                    ' The twelve mapping names must match the tblProductList columns returned by
                    ' the web service or computed in LoadDespatchDetail.
                    .Add(AddGridColumnStyle("Product Code", "ProductCode", 100, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Supplier Product Code", "SupplierProductCode", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Manufacturer", "Manufacturer", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Description", "ProductName", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Product Category", "ProductCategory", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Ordered ", "OrderQuantity", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Received", "QTYReceived", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Rejected", "QTYRejected", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Disregarded", "QTYDisregarded", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Outstanding", "QTYOutStanding", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Product Price", "ProductPrice", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "#####0.#0", Nothing, False))
                    .Add(AddGridColumnStyle("Total", "Total", 80, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "#####0.#0", Nothing, False))
                End With
                dgProduct.TableStyles.Add(dgtsProduct)
            End If

            ' The grid is for display only; receipts change the rows through code, not through
            ' grid edits.
            With dvData
                .AllowEdit = False
                .AllowNew = False
                .AllowDelete = False
            End With
            dgProduct.DataSource = dvData
        Catch th As Exception
            Throw th
        End Try
    End Function

    Private Function SelectProduct()
        Try
            ' The product row currently selected in the grid is used. On an empty grid this lookup
            ' throws.
            Dim drCurrent As DataRow = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            ' bTrackable picks the panel. Serial items are received singly through pnlTrackable,
            ' and other products by quantity through pnlNonTrackable.
            If drCurrent("bTrackable") Then
                ShowRelevantFields(drCurrent("ProductClassID"))

                pnlTrackableAdvance.SendToBack()
                pnlTrackableAdvance.Visible = False
                txtReceiveProductTrackable.Text = drCurrent("ProductName")
                ' The price is rounded to two places before formatting, so 3.456 becomes 3.46 and
                ' shows as "3.46".
                txtTrackableReceivedProductPrice.Text = Format(Math.Round(drCurrent("ProductPrice"), 2), "###0.#0")
                pnlTrackable.BringToFront()
            Else
                ' The quantity boxes are preset from the line. Receive and disregard default to
                ' the outstanding count, reject defaults to the received count, and each undo box
                ' defaults to the current received, rejected or disregarded count.
                txtNonTrackableReceivedQTY.Text = drCurrent("QTYOutstanding")
                txtNonTrackableReceivedProductPrice.Text = Format(Math.Round(drCurrent("ProductPrice"), 2), "###0.#0")
                txtNonTrackableRejectQTY.Text = drCurrent("QTYReceived")
                txtNonTrackableDisregard.Text = drCurrent("QTYOutstanding")
                txtNonTrackableUndoReceive.Text = drCurrent("QTYReceived")
                txtNonTrackableUndoReject.Text = drCurrent("QTYRejected")
                txtNonTrackableUndoDisregard.Text = drCurrent("QTYDisregarded")
                txtProductCodeReceive.Text = drCurrent("ProductName")
                pnlNonTrackable.BringToFront()
            End If
        Catch th As Exception
            Throw th
        End Try
    End Function

    ''' <summary>
    ''' Shows the trackable items of the selected despatch line in dgTrackableInfo. It then builds
    ''' the entry grid and applies the product class's column visibility.
    ''' </summary>
    Private Function BindTrackable(ByVal dsProductClassTracking As DataSet)
        Try
            Dim drvDespatch As DataRowView = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView)
            ' The filter takes the first column of the selected product row as the
            ' DespatchDetailID. The view forbids adds and deletes but still allows edits.
            dv = New DataView(dsProductClassTracking.Tables("Table1"), "DespatchDetailID = " & drvDespatch(0), "", DataViewRowState.CurrentRows)
            With dv
                .AllowDelete = False
                .AllowNew = False
            End With
           
            With dgTrackableInfo
                .DataSource = dv
                .TableStyles.Clear()
                Dim dgts As DataGridTableStyle = AddGridTableStyle("Table1")
                With dgts
                    ' One column style is made per Table1 column, each with a width argument of 0.
                    ' ShowRelevantFields later widens only the columns the product class tracks.
                    For iColIndex As Integer = 0 To dsProductClassTracking.Tables("Table1").Columns.Count - 1
                        .GridColumnStyles.Add(AddGridColumnStyle(dsProductClassTracking.Tables("Table1").Columns(iColIndex).Caption, _
                                                                 dsProductClassTracking.Tables("Table1").Columns(iColIndex).ColumnName, _
                                                                 0, _
                                                                 HorizontalAlignment.Right, _
                                                                 True, _
                                                                 GridColumnType.TextColumn, _
                                                                 "#0", _
                                                                 Nothing, _
                                                                 False))

                    Next
                End With
                .TableStyles.Add(dgts)
                GridStyling(dgTrackableInfo, Nothing)
            End With
            ' Order matters here: ShowRelevantFields reads dgTrackableInfo.TableStyles(0), which
            ' exists only once the style above has been added.
            BindTrackableEntryGrid()
            ShowRelevantFields(drvDespatch("ProductClassID"))

        Catch th As Exception
            Throw th
        End Try
    End Function

    ''' <summary>
    ''' Builds dgSelected, where the user types a new item's tracking values before
    ''' AddNewTrackableItem copies them. The grid shows the copied Table1 rows for the current line
    ''' plus one blank row.
    ''' </summary>
    Private Function BindTrackableEntryGrid()
        Try
            Dim drInsert As DataRow
            Dim drFound() As DataRow
            Dim dtTemp As DataTable
            Console.WriteLine("fired....")
            drInsert = mdsReceivableProduct.Tables("Table1").NewRow
            ' Working on a copy keeps the blank entry row out of mdsReceivableProduct.
            ' RejectChanges reverts the copy to its last accepted state, so rows added since, such
            ' as those from AddNewTrackableItem, are left out, and deleted rows return.
            dtTemp = mdsReceivableProduct.Tables("Table1").Copy
            dtTemp.RejectChanges()
            Dim drvCurrent As DataRowView = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView)
            drInsert = dtTemp.NewRow()
            ' The blank row is tagged with the current line's first column so that it passes the
            ' DespatchDetailID filter below.
            drInsert("DespatchDetailID") = drvCurrent(0)
            dtTemp.Rows.Add(drInsert)
            Dim dvSelected As New DataView(dtTemp, "DespatchDetailID = " & drvCurrent(0), "", DataViewRowState.CurrentRows)
            ' These rows list the TrackableFormatID values tracked for the selected product's
            ' class.
            drFound = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & drvCurrent("ProductClassID"))
            With dvSelected
                .AllowNew = False
            End With

            With dgSelected
                .DataSource = dvSelected
                .TableStyles.Clear()
                Dim dgts As DataGridTableStyle = AddGridTableStyle("Table1")
                With dgts
                    ' A column gets a style only when its name equals one of those
                    ' TrackableFormatID values as text. Example: if the class has format IDs 2 and
                    ' 5, only the columns named "2" and "5" get styles, each 125 wide, in table
                    ' column order.
                    For iColIndex As Integer = 0 To dtTemp.Columns.Count - 1
                        For iRowIndex As Integer = 0 To drFound.Length - 1
                            If CStr(drFound(iRowIndex)("TrackableFormatID")) = dtTemp.Columns(iColIndex).ColumnName Then
                                .GridColumnStyles.Add( _
                                    AddGridColumnStyle( _
                                        dtTemp.Columns(iColIndex).Caption, _
                                        dtTemp.Columns(iColIndex).ColumnName, _
                                        125, _
                                        HorizontalAlignment.Right, _
                                        False, _
                                        GridColumnType.TextColumn, _
                                        "#0", _
                                        Nothing, _
                                        False))

                            End If
                        Next
                    Next
                End With
                .TableStyles.Add(dgts)
                GridStyling(dgSelected, Nothing)
            End With
        Catch th As Exception
            Throw th
        End Try
    End Function

    ''' <summary>
    ''' Sets which dgTrackableInfo columns are visible and editable for a product class. It needs
    ''' dgTrackableInfo to already have a table style, and it does nothing when
    ''' mdsProductClassTracking is not loaded.
    ''' </summary>
    Private Function ShowRelevantFields(ByVal iProductClassID As Integer)

        Dim drFound() As DataRow
        Try
            If Not mdsProductClassTracking Is Nothing Then
                drFound = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)

                ' Every column is hidden and locked first, so columns from a previously shown
                ' class do not stay visible.
                For Each dgc As DataGridColumnStyle In dgTrackableInfo.TableStyles(0).GridColumnStyles
                    With dgc
                        .ReadOnly = True
                        .Width = 0
                        .HeaderText = ""
                    End With
                Next

                For Each dgc As DataGridColumnStyle In dgTrackableInfo.TableStyles(0).GridColumnStyles
                    Dim strMappingName As String = dgc.MappingName
                    With dgc
                        If dgc.MappingName = "TempID" Then
                            .Width = 0
                            .ReadOnly = True
                        ElseIf dgc.MappingName = "TrackableItemID" Then
                            .Width = 0
                            .ReadOnly = True
                        End If


                        ' The status column is always shown, read-only and 75 wide.
                        If dgc.MappingName = "ItemStatusName" Then
                            .Width = 75
                            .ReadOnly = True
                            .HeaderText = "Status"
                            .Alignment = HorizontalAlignment.Left
                        End If

                        ' A column mapped to one of the class's TrackableFormatID values becomes
                        ' editable and 125 wide, and takes its header from the Name of the
                        ' matching tblTrackableFormat row. Rows.Find searches by that table's
                        ' primary key and returns Nothing when no row matches, so an unknown
                        ' format ID makes the header lookup throw.
                        For iCount As Integer = 0 To drFound.Length - 1
                            If CStr(drFound(iCount)("TrackableFormatID")) = strMappingName Then
                                .ReadOnly = False
                                .Width = 125
                                Dim drfTrack As Object = _
                                    mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drFound(iCount)("TrackableFormatID"))
                                .HeaderText = drfTrack("Name")
                            Else
                            End If
                        Next
                    End With
                Next
                If Not mdsProductClassTracking Is Nothing Then : dgTrackableInfo.Refresh()
                End If
            End If
        Catch th As Exception
            Throw th
        End Try
    End Function

    ''' <summary>
    ''' Copies the values typed into the dgSelected entry row into a new Table1 row of
    ''' mdsReceivableProduct, then receives the item.
    ''' </summary>
    Private Function AddNewTrackableItem()
        Try
            Dim drvCurrent As DataRowView = CType(Me.BindingContext(dgSelected.DataSource).Current, DataRowView)
            Dim drNew As DataRow = mdsReceivableProduct.Tables("Table1").NewRow
            Dim drv As DataRowView = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView)
            ' An entry row with no despatch link is given one, along with status 1 "In Stock" and
            ' the TempID that ReceiveTrackableItem is about to assign.
            If drvCurrent("DespatchDetailID") Is DBNull.Value Then
                Dim drvDespatch As DataRowView = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView)
                drvCurrent("DespatchDetailID") = drvDespatch("PurchaseOrderDetailID")
                drvCurrent("ItemStatusID") = 1
                drvCurrent("ItemStatusName") = "In Stock"
                ' The counter itself is not changed here. ReceiveTrackableItem raises it to this
                ' same value for its tblTrackableItem row, so both rows share the TempID; with the
                ' counter at 3, both get 4.
                drvCurrent("TempID") = iTempTrackableID + 1
            End If
            Dim dtgsCurrent As DataGridTableStyle = dgSelected.TableStyles("Table1")
            ' Only columns with a width above 0 are copied, which are the tracked format columns
            ' set up by BindTrackableEntryGrid. While DespatchDetailID is still empty, the first
            ' copied column also fills it from the selected product row and sets the status and
            ' TempID. If no column is visible, the row is added with no values.
            For Each dgc As DataGridColumnStyle In dtgsCurrent.GridColumnStyles
                If dgc.Width > 0 Then
                    drNew(dgc.MappingName) = drvCurrent(dgc.MappingName)
                    If drNew("DespatchDetailID") Is DBNull.Value Then
                        Dim drvCurrent2 As DataRowView = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView)
                        drNew("DespatchDetailID") = drv("DespatchDetailID")
                        drNew("ItemStatusID") = 1
                        drNew("ItemStatusName") = "In Stock"
                        drNew("TempID") = iTempTrackableID + 1
                    End If
                End If
            Next
            mdsReceivableProduct.Tables("Table1").Rows.Add(drNew)
            ' This must follow the Rows.Add above. The GRN detail, counts, trackable item and
            ' inventory are all updated there.
            ReceiveTrackableItem()
        Catch th As Exception
            Throw th
        End Try
    End Function

    ''' <summary>
    ''' Receives one serial item for the selected line. It updates the GRN detail, counts and
    ''' outstanding figure, adds a tblTrackableItem row, updates inventory and resets the entry
    ''' grid.
    ''' </summary>
    Private Function ReceiveTrackableItem()
        Try
            Dim drvLatest As DataRowView
            ' The product row currently selected in the grid is used, as in SelectProduct.
            Dim drCurrent As DataRow = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            Dim iDespatchDetailID As Integer = drCurrent("DespatchDetailID")
            ' Only the first matching GRN detail row is updated.
            Dim drFoundGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            If drFoundGRN.Length = 0 Then
                Dim drGRNDetail As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drCurrent("ProductID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = 1
                    ' The price text must convert to Decimal. A blank or non-numeric value throws
                    ' here, and the new GRN detail row is then never added.
                    .Item("ProductPrice") = CType(txtTrackableReceivedProductPrice.Text, Decimal)
                    .Item("Note") = ""
                    .Item("bTrackable") = 1
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
                End With
            Else
                With drFoundGRN(0)
                    .Item("GRNID") = iGRNID
                    .Item("DespatchDetailID") = iDespatchDetailID
                    .Item("ProductID") = drCurrent("ProductID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    ' There is one GRN detail row per DespatchDetailID, and each serial item adds
                    ' 1 to its QtyReceived. A row a disregard made has none yet; that counts as 0.
                    .Item("QtyReceived") = IIf(.Item("QtyReceived") Is DBNull.Value, 0, .Item("QtyReceived")) + 1
                    ' Receiving a serial item keeps the disregarded count on an existing GRN
                    ' detail row; a null count is stored as 0.
                    .Item("QtyDisregarded") = IIf(.Item("QtyDisregarded") Is DBNull.Value, 0, .Item("QtyDisregarded"))
                    .Item("ProductPrice") = CType(txtTrackableReceivedProductPrice.Text, Decimal)
                    .Item("Note") = ""
                    .Item("bTrackable") = 1
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            End If

            ' One serial item adds exactly 1 to the line's received count before the outstanding
            ' figure is recalculated.
            drCurrent("QTYReceived") = drCurrent("QTYReceived") + 1
            CalculateOutstanding(drCurrent)

            Dim drNew As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").NewRow
            Editprice()
            With drNew


                ' iReceivedTrackableItemID is used for this item and then reset to -1. Later items
                ' therefore get -1 unless it is set again before the next call.
                .Item("TrackableItemID") = iReceivedTrackableItemID
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = drCurrent("ProductID")
                .Item("ItemStatusID") = 1
                .Item("LocationID") = cmbLocation.SelectedValue
                .Item("UpdatedEmployeeID") = LogedInEmployeeID

                drvLatest = CType(Me.BindingContext(dgTrackableInfo.DataSource).Current, DataRowView)

                ' The counter rises once per received item, so each new row's TempID differs from
                ' those made earlier.
                iTempTrackableID = iTempTrackableID + 1
                .Item("TempID") = iTempTrackableID
                iReceivedTrackableItemID = -1
                mdsReceivableProduct.Tables("tblTrackableItem").Rows.Add(drNew)
            End With

            ' Inventory is updated for the product at the chosen location with the trackable flag
            ' set and zero quantities. The quantity path instead passes the received count.
            UpdateInventory(drCurrent("ProductID"), cmbLocation.SelectedValue, True, 0, 0)
            ' Rebinding discards the filled entry row and offers a fresh blank row for the next
            ' serial item.
            BindTrackableEntryGrid()
        Catch ex As Exception
            ' Errors here are written to the console and rethrown to the caller. Rows added
            ' before the failure stay in the data set.
            Console.WriteLine(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Receives iReceivedQTY units of the selected non-serial line into its GRN detail and
    ''' inventory. It then recalculates outstanding and clears the quantity box.
    ''' </summary>
    Private Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer)
        Try
            ' The product row currently selected in the grid is used, as in SelectProduct.
            Dim drCurrent As DataRow = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            Dim iDespatchDetailID As Integer = drCurrent("DespatchDetailID")
            Dim drFoundGRN() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
            ' The GRN detail is created on the first receipt for this line and added to on later
            ' ones. Example: with no row, receiving 5 stores 5; an existing row holding 3 becomes
            ' 8; a null count counts as 0.
            If drFoundGRN.Length = 0 Then
                Dim drGRNDetail As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drGRNDetail
                    .Item("GRNID") = iGRNID
                    .Item("StockTransferDetailID") = drCurrent("StockTransferDetailID")
                    .Item("DespatchDetailID") = drCurrent("DespatchDetailID")
                    .Item("ProductID") = drCurrent("ProductID")
                    .Item("SupplierID") = drCurrent("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = iReceivedQTY
                    .Item("Note") = ""
                    .Item("ProductPrice") = CType(txtNonTrackableReceivedProductPrice.Text, Decimal)
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
                End With
            Else
                With drFoundGRN(0)
                    .Item("GRNID") = iGRNID
                    .Item("StockTransferDetailID") = drCurrent("StockTransferDetailID")
                    .Item("DespatchDetailID") = drCurrent("DespatchDetailID")
                    .Item("ProductID") = drCurrent("ProductID")
                    .Item("SupplierID") = drCurrent("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = IIf(.Item("QtyReceived") Is DBNull.Value, 0, .Item("QtyReceived")) + iReceivedQTY
                    .Item("Note") = ""
                    .Item("ProductPrice") = CType(txtNonTrackableReceivedProductPrice.Text, Decimal)
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
            End If
            ' The product row's count is raised by the value read from txtNonTrackableReceivedQTY,
            ' which must happen before the box is cleared below. A non-numeric value throws here,
            ' after the GRN detail has already changed.
            drCurrent("QTYReceived") = drCurrent("QTYReceived") + CType(txtNonTrackableReceivedQTY.Text, Int32)
            ' The non-trackable flag is passed with iReceivedQTY as the quantity for the chosen
            ' location.
            UpdateInventory(drCurrent("ProductID"), cmbLocation.SelectedValue, False, iReceivedQTY, 0)
            CalculateOutstanding(drCurrent)
            Editprice()
            ' Because the box is cleared, a repeat receive needs a new quantity typed first.
            Me.txtNonTrackableReceivedQTY.Text = ""
            Dim qtyNew As Integer
            qtyNew = 0
        Catch th As Exception
            Throw th
        End Try
    End Function


#End Region
End Class
