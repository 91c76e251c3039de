' Manages the return and exchange grids of the sale return form, working on four DataSets:
' mdsSaleReturn (items being returned), mdsExchangeItem (replacement items), mdsExistingSaleOder
' (the original sale) and mdsOriginalConnection (connection data loaded on demand).
' AddExchangeItem gives the current return row and a new exchange detail the same incremented
' iExchangelinkID, and UndoReturn follows that link to remove both sides again. FindProductDetails
' fills dvDetailView for the clicked original item, then calls BindGdDetailSelect to style
' dgDetailSelect for one of three item kinds. dvDetailView must be assigned before
' BindGdDetailSelect runs, because the binder first changes its flags and then binds it.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSaleReturn
    Inherits frmBase

#Region " Declaration "

    'Indicate exchange link ID used for split invoice return


#End Region

#Region " Public Function "

    ' #############################################################################
    ' Function:     UndoReturn
    ' Inputs:       -
    ' Outputs:      -
    ' Returns:      -
    '
    ' Description:  undo return detail item on the gridsale
    ' #############################################################################
    Private Function UndoReturn()
        ' Declared outside the Try and left at 0 when the return row has no connection component,
        ' so the ExistingCOmponentID lookup near the end of the non-exchange branch then searches
        ' for 0.
        Dim iConnectionComponentID As Integer
        Try
            Dim drdetail As DataRow
            Dim drSaleItems() As DataRow
            Dim drComp() As DataRow
            ' The row is taken by grid position, so dgReturn's row order must match the rows of
            ' tblSaleOrderDetail. Sale items and components are selected up front, while the
            ' detail row can still be read.
            drdetail = mdsSaleReturn.Tables("tblSaleOrderDetail").Rows(dgReturn.CurrentRowIndex)
            drSaleItems = mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & drdetail("SaleOrderDetailID"))
            drComp = mdsSaleReturn.Tables("tblConnectionComponent").Select("SaleOrderDetailID = " & drdetail("SaleOrderDetailID"))

            ' A non-null ExchangeLinkID means AddExchangeItem paired this return row with an
            ' exchange item. Those rows share one link ID, so the whole pair is removed by that
            ' ID.
            If Not drdetail("ExchangeLinkiD") Is DBNull.Value Then
                Dim exchangelinkID As Integer = CType(drdetail("ExchangeLinkiD"), Integer)

                ' Index (0) expects exactly one exchange detail and one exchange component for the
                ' link ID.
                Dim drExchangeDetail As DataRow = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("ExchangeLinkID = " & exchangelinkID)(0)
                Dim drExchangecomp As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").Select("ExchangeLinkID = " & exchangelinkID)(0)
                ' The component's trackable item is passed to UpdateInventory with 1 before the
                ' row is deleted, because its ProductID and TrackableItemID can no longer be read
                ' once the row is deleted.
                UpdateInventory(drExchangecomp("ProductID"), drExchangecomp("TrackableItemID"), 1)
                drExchangecomp.Delete()
                For Each drExchangeItemRow As DataRow In mdsExchangeItem.Tables("tblSaleOrderItem").Select("ExchangeLinkID = " & exchangelinkID)
                    drExchangeItemRow.Delete()
                Next
                drExchangeDetail.Delete()
                ' AcceptChanges after Delete removes the rows from their tables instead of leaving
                ' them marked Deleted. Grid positions and later Select calls therefore no longer
                ' see them.
                mdsExchangeItem.AcceptChanges()
                drdetail.Delete()
                mdsSaleReturn.Tables("tblSaleOrderDetail").AcceptChanges()
                ' In this branch only the first matching sale item is deleted. The non-exchange
                ' branch deletes all of them.
                If drSaleItems.Length > 0 Then
                    drSaleItems(0).Delete()
                    mdsSaleReturn.Tables("tblSaleOrderItem").AcceptChanges()
                End If
            Else
                ' The ID is copied before Delete because a deleted row's current values can no
                ' longer be read, yet the exchange tables are searched by this ID below.
                Dim Detailid = drdetail("SaleOrderDetailID")
                drdetail.Delete()
                mdsSaleReturn.Tables("tblSaleOrderDetail").AcceptChanges()
                If drSaleItems.Length > 0 Then
                    For Each drItem As DataRow In drSaleItems
                        drItem.Delete()
                    Next
                    mdsSaleReturn.Tables("tblSaleOrderItem").AcceptChanges()
                End If
                If drComp.Length > 0 Then
                    iConnectionComponentID = CType(drComp(0).Item("ConnectionComponentID"), Integer)

                    ' The matching component of the original sale is made active again and its
                    ' disconnect fields are cleared. DisconnectMsgResult exists there because
                    ' FindProductDetails adds that column when it loads connection tables.
                    If Not mdsExistingSaleOder Is Nothing AndAlso mdsExistingSaleOder.Tables.Count > 0 Then
                        If Not mdsExistingSaleOder.Tables("tblConnectionComponent") Is Nothing Then
                            Dim drActivated() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID=" & iConnectionComponentID)
                            If drActivated.Length > 0 Then
                                drActivated(0)("bActive") = True
                                drActivated(0)("DisconnectMsgResult") = DBNull.Value
                                drActivated(0)("DisconnectedDate") = DBNull.Value
                            End If
                        End If
                    End If

                    For Each drItem As DataRow In drComp
                        drItem.Delete()
                    Next

                    mdsSaleReturn.Tables("tblConnectionComponent").AcceptChanges()

                End If


                ' Exchange rows that point at this detail by SaleOrderDetailID are removed too.
                ' The split-return item row that AddExchangeItem adds carries this ID.
                Dim drExchangeDetail() As DataRow = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & Detailid)
                If drExchangeDetail.Length > 0 Then
                    drExchangeDetail(0).Delete()
                    mdsExchangeItem.Tables("tblSaleOrderDetail").AcceptChanges()
                End If

                Dim drExchangeSaleItem() As DataRow = mdsExchangeItem.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & Detailid)
                If drExchangeSaleItem.Length > 0 Then
                    drExchangeSaleItem(0).Delete()
                    mdsExchangeItem.Tables("tblSaleOrderItem").AcceptChanges()
                End If


                ' An exchange component that refers back to the original component via
                ' ExistingCOmponentID is removed, and its trackable item goes through
                ' UpdateInventory with 1 first, as in the linked branch.
                Dim drExchangeDetailComp() As DataRow = mdsExchangeItem.Tables("tblConnectionComponent").Select("ExistingCOmponentID = " & iConnectionComponentID)
                If drExchangeDetailComp.Length > 0 Then
                    UpdateInventory(drExchangeDetailComp(0).Item("ProductID"), drExchangeDetailComp(0).Item("TrackableItemID"), 1)
                    drExchangeDetailComp(0).Delete()
                    mdsExchangeItem.Tables("tblConnectionComponent").AcceptChanges()
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ' ###############################################################################
    ' Function:     AddExchangeItem
    ' Inputs:       ProductIDs(): array of product IDs being selected from the ProductSelect screen
    ' Outputs:      -
    ' Returns:      -
    '
    ' Description:  Create a new detail row in the clicked row in the GridSale
    '               in the ModeExchange. GridSale has to display all "original item" plus "exchange item".
    '
    ' ###############################################################################
    Private Function AddExchangeItem(ByVal ProductIDs() As Integer)
        ' When a split-invoice return is active, ProductIDs is replaced by the product of the
        ' first selected trackable item. That item is also recorded as a new tblSaleOrderItem row
        ' in mdsExchangeItem before any checks run.
        Try
            ' Find the "original item" that the user has clicked on the GridSale
            Dim drOriginal As DataRow
            Dim drNewDetail As DataRow
            Dim drNewItem As DataRow
            Dim drProduct As DataRow
            Dim drPrice As DataRow
            Dim iProdID As Integer
            Dim iProductClassID As Integer
            Dim iConnectabilityTypeID As Integer
            Dim drSelect() As DataRow
            Dim iCurrentProductID As Integer
            Dim dblPrice As Decimal

            If Not iSelectedTrackableItemIDs Is Nothing Then
                'this is a split invoice return,only Product ID of SelectedTrackableItem is counted
                If iSelectedTrackableItemIDs.Length > 0 Then
                    ' The product is looked up through dtTrackableItem's primary key. Only the
                    ' first selected trackable ID is used.
                    iCurrentProductID = CType(dtTrackableItem.Rows.Find(iSelectedTrackableItemIDs(0))("ProductID"), Integer)
                    ' ReDim without Preserve creates a new two-element array (indexes 0 and 1), so
                    ' the caller's IDs are dropped and only index 0 is filled.
                    ReDim ProductIDs(1)
                    ProductIDs(0) = iCurrentProductID

                    Dim drTrackableItemDetail As DataRow

                    drTrackableItemDetail = mdsSaleReturn.Tables("tblSaleOrderDetail").Rows(dgReturn.CurrentRowIndex)
                    drNewItem = mdsExchangeItem.Tables("tblSaleOrderItem").NewRow
                    With drNewItem
                        .Item("SaleOrderDetailID") = drTrackableItemDetail("SaleOrderDetailID")
                        .Item("TrackableItemID") = iSelectedTrackableItemIDs(0)
                        .Item("ProductID") = iCurrentProductID
                    End With
                    mdsExchangeItem.Tables("tblSaleOrderItem").Rows.Add(drNewItem)
                End If
            End If

            ' If Productid is not exist then exit
            If ProductIDs.Length = 0 Then Exit Function

            ' Only the first product ID is used. Any further selected products are ignored.
            iProdID = ProductIDs(0)

            ' Check to see if the product being exchanged is in the expected product class. 
            '   If not, send a warning.
            drOriginal = mdsSaleReturn.Tables("tblSaleOrderDetail").Rows(dgReturn.CurrentRowIndex)
            If bConnectedItem = True Then
                ' The class check runs only for connected items. When it fails, the function exits
                ' without adding a detail row, and the split-return item row added above is
                ' removed from tblSaleOrderItem.
                iProductClassID = CType(dtProduct.Select("ProductID = " & iProdID)(0)("ProductClassID"), Integer)
                drSelect = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID =" & iConnectionDefinitionID & " AND " _
                 & "ProductClassID =" & iProductClassID)
                If drSelect.Length = 0 Then
                    MessageBox.Show("Selected product is not in the expected product class." & vbNewLine & "Please select another product.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If Not drNewItem Is Nothing Then
                        mdsExchangeItem.Tables("tblSaleOrderItem").Rows.Remove(drNewItem)
                    End If
                    iSelectedTrackableItemIDs = Nothing
                    Exit Function
                End If
            End If


            ' Both the product row and its first price row must exist. The price row's
            ' ConnectabilityTypeID decides whether a price is taken.
            drProduct = dtProduct.Rows.Find(iProdID)
            drNewDetail = mdsExchangeItem.Tables("tblSaleOrderDetail").NewRow()
            drPrice = dtProductPrice.Select("ProductID=" & iProdID)(0)
            iConnectabilityTypeID = CType(drPrice("ConnectabilityTypeID"), Integer)
            With drNewDetail
                .Item("ProductID") = drProduct("ProductID")
                .Item("ProductCode") = drProduct("ProductCode")
                .Item("ProductName") = drProduct("Name")
                .Item("Quantity") = 1
                ' Types 1, 2 and 3 all round RetailPrice to two places using Decimal.Round's
                ' default banker's rounding. For example, 10.005 becomes 10.00 and 10.015 becomes
                ' 10.02. Any other type leaves dblPrice at 0.
                If iConnectabilityTypeID = 1 Then
                    dblPrice = Decimal.Round(CType(drPrice("RetailPrice"), Decimal), 2)
                ElseIf iConnectabilityTypeID = 2 Then
                    dblPrice = Decimal.Round(CType(drPrice("RetailPrice"), Decimal), 2)
                ElseIf iConnectabilityTypeID = 3 Then
                    dblPrice = Decimal.Round(CType(drPrice("RetailPrice"), Decimal), 2)
                End If
                .Item("SellingPrice") = dblPrice
                ' With VAT excluded the tax is zero. Otherwise it comes from mCommon.GetUnitVAT
                ' with the price row's TaxRate.
                If bExcludeVat Then
                    .Item("TotalTax") = 0
                Else
                    .Item("TotalTax") = mCommon.GetUnitVAT(dblPrice, CType(drPrice("TaxRate"), Decimal), 0D, 0D)
                End If
                .Item("DiscountAmount") = 0.0
                ' For example, a SellingPrice of 10.00, a TotalTax of 2.00, a discount of 0 and
                ' Quantity 1 give a Total of 12.00. The quantity multiplies the whole per-unit
                ' sum.
                .Item("Total") = (Decimal.Round(CType(.Item("SellingPrice"), Decimal), 2, _
                  MidpointRounding.AwayFromZero) + .Item("TotalTax") - Decimal.Round(CType(.Item("DiscountAmount"), Decimal), 2, _
                  MidpointRounding.AwayFromZero)) * .Item("Quantity")
                .Item("IsTrackable") = drProduct("bTrackable")
            End With
            ' Increase the ExchangeLinkID
            iExchangelinkID += 1

            ' The same new link ID goes on the original return row, the new exchange detail and,
            ' for split returns, the added item row. UndoReturn finds all of them through this
            ' value. iExchangelinkID is shared form state and only ever increases, so each
            ' exchange gets a distinct link.
            drOriginal("ExchangeLinkID") = iExchangelinkID
            drNewDetail("ExchangeLinkID") = iExchangelinkID
            If Not iSelectedTrackableItemIDs Is Nothing Then
                If iSelectedTrackableItemIDs.Length > 0 Then
                    drNewItem("ExchangeLinkID") = iExchangelinkID
                End If
            End If
            mdsExchangeItem.Tables("tblSaleOrderDetail").Rows.Add(drNewDetail)

            ' The selection is cleared so that the next call is not handled as a split-invoice
            ' return.
            If Not iSelectedTrackableItemIDs Is Nothing Then
                iSelectedTrackableItemIDs = Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Computes tax on the percentage as price times rate over 100, rounded to two places with
    ''' banker's rounding. For example, 19.99 at 15 gives 2.9985, which rounds to 3.00. If an
    ''' exception occurs, a message is shown and 0 is returned.
    ''' </summary>
    Private Function CalculateTax(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal
        Try
            CalculateTax = Decimal.Round((dPrice * dRate) / 100, 2)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function

    ' #############################################################################
    ' Function:     FindProductDetails
    ' Inputs:       drv: data view row of the clicked row in the GridSale
    ' Outputs:      -
    '
    ' Description:  
    '               User has clicked on a row in the original item in gridsale. 
    '               This function is used to show the details of the item
    '               (connection, trackable items or quantity) in the detail grid.
    ' #############################################################################
    Private Function FindProductDetails(ByVal drv As DataRowView)
        ' The clicked row's bIsConnectable flag picks one of three detail views: connection
        ' components, trackable items, or a single quantity row. Each view is assigned to
        ' dvDetailView and then bound through BindGdDetailSelect.
        Try
            Dim iSaleOrderDetailID As Integer
            Dim iProductID As Integer
            Dim drComp() As DataRow
            Dim sFilterExpression As String

            iSaleOrderDetailID = drv("SaleOrderDetailID")
            iProductID = CType(drv("ProductID"), Integer)
            If drv("bIsConnectable") Then
                drComp = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("SaleOrderDetailID = " & iSaleOrderDetailID)
                ' When the original sale holds no component for this detail, the connection is
                ' loaded from the original order. Its trackable items are then fetched from the
                ' web service and merged into the session cache.
                If drComp.Length = 0 Then 'getting original connection information.
                    LoadOriginalConnection(iSaleOrderDetailID)
                    If Not mdsOriginalConnection.Tables("tblConnection") Is Nothing Then
                        If Not mdsOriginalConnection.Tables("tblConnection").Rows.Count = 0 Then
                            Dim iConnectionID As Integer = CType(mdsOriginalConnection.Tables("tblConnection").Rows(0).Item("SaleOrderID"), Integer)
                            cSession.dsCache.Merge(Common.oWS.TrackableItemList(0, 0, 0, 0, iConnectionID, cSession.DealerCode).Tables("tblTrackableItem"))
                        End If
                    End If

                    ' The loaded tables replace mdsExistingSaleOder's tblConnection and
                    ' tblConnectionComponent. They are copied because a DataTable can belong to
                    ' only one DataSet, and tblConnection1 is renamed so the rest of the form
                    ' finds it under the component name. An integer DisconnectMsgResult column is
                    ' added to each, which UndoReturn later resets.
                    If Not mdsOriginalConnection.Tables.Count = 0 Then
                        mdsExistingSaleOder.Tables.Remove("tblConnection")
                        mdsExistingSaleOder.Tables.Remove("tblConnectionComponent")
                        Dim dtTable1 As DataTable = mdsOriginalConnection.Tables("tblConnection").Copy
                        Dim dtTable2 As DataTable = mdsOriginalConnection.Tables("tblConnection1").Copy
                        dtTable2.TableName = "tblConnectionComponent"
                        Dim dcColumn1 As DataColumn
                        Dim dcColumn2 As DataColumn

                        dcColumn1 = New DataColumn("DisconnectMsgResult", Type.GetType("System.Int32"))
                        dtTable1.Columns.Add(dcColumn1)

                        dcColumn2 = New DataColumn("DisconnectMsgResult", Type.GetType("System.Int32"))
                        dtTable2.Columns.Add(dcColumn2)

                        mdsExistingSaleOder.Tables.Add(dtTable1)
                        mdsExistingSaleOder.Tables.Add(dtTable2)
                        drComp = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("SaleOrderDetailID = " & iSaleOrderDetailID)
                    End If
                End If
                BuildConnectionDetailView(drComp, drv("ProductName"))
                sFilterExpression = "SaleOrderDetailID = " & iSaleOrderDetailID
                ' DataViewRowState.CurrentRows hides rows marked as deleted, so only live
                ' components for this detail appear.
                dvDetailView = New DataView(mdsExistingSaleOder.Tables("tblConnectionComponent"), sFilterExpression, "", DataViewRowState.CurrentRows)
                ' And bind the view to the second grid - GridConnect.
                BindGdDetailSelect("ConnectedTariff")


            Else
                ' This item is not connected.
                Dim dcSelect As New DataColumn("Select", Type.GetType("System.Boolean"))
                With dcSelect
                    .AllowDBNull = Common.AllowDBNull.No
                    .DefaultValue = BoolValue.FALSE
                    .ReadOnly = Common.AccessMode.ReadWrite
                End With
                ' A DataTable cannot hold two columns with the same name. When "Select" already
                ' exists, every row's value is reset to false instead of adding it again.
                If Not dtTrackableItem.Columns("Select") Is Nothing Then
                    Dim dr As DataRow
                    For Each dr In dtTrackableItem.Rows
                        dr("Select") = 0
                    Next
                Else
                    dtTrackableItem.Columns.Add(dcSelect)
                End If

                Dim drTrackableItem() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID)
                Dim dcProduct As New DataColumn("Product", Type.GetType("System.String"))

                If drTrackableItem.Length > 0 Then
                    Dim drItem As DataRow
                    Dim drTrackable As DataRow
                    Dim drProduct As DataRow

                    Dim strTrackableId As String
                    For Each drItem In drTrackableItem
                        ' The IDs are joined with trailing commas, and the last comma is removed
                        ' after the loop. For example, items 5 and 9 give "5,9," then "5,9", and
                        ' the filter becomes "TrackableItemID IN (5,9)".
                        strTrackableId += drItem("TrackableItemID") & ","

                        drTrackable = dtTrackableItem.Select("TrackableItemID = " & drItem("TrackableItemID"))(0)
                        drProduct = dtProduct.Rows.Find(drTrackable("ProductID"))

                    Next
                    'remove last ","
                    strTrackableId = strTrackableId.Remove(strTrackableId.Length - 1, 1)

                    sFilterExpression = "TrackableItemID IN (" & strTrackableId & ")"
                    dvDetailView = New DataView(dtTrackableItem, sFilterExpression, "", DataViewRowState.CurrentRows)
                    ' For a negative quantity the view is swapped for one that matches only
                    ' TrackableItemID -1, so the detail grid shows none of the detail's trackable
                    ' items.
                    If drv("Quantity") < 0 Then
                        dvDetailView = New DataView(dtTrackableItem, "TrackableItemID = -1", "", DataViewRowState.CurrentRows)
                    End If
                    BindGdDetailSelect("NotConnectedTrackable")
                    HideScanItem(True)

                Else
                    ' The item is not trackable. We have to add columns for qty and product, instead.
                    Dim dcQty As New DataColumn("QTY", Type.GetType("System.Int64"))
                    With dcQty
                        .AllowDBNull = Common.AllowDBNull.No
                        .DefaultValue = 0
                    End With
                    Dim dcProduct2 As New DataColumn("Product", Type.GetType("System.String"))

                    ' The QTY and Product columns are dropped and re-added on each click, so QTY
                    ' starts again at its default 0 and Product starts empty.
                    If Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("QTY") Is Nothing Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("QTY")
                    End If
                    If Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("Product") Is Nothing Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("Product")
                    End If


                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcQty)
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcProduct2)
                    Dim drProduct As DataRow = dtProduct.Rows.Find(iProductID)
                    Dim sProduct As String = drProduct("Name")
                    sFilterExpression = "SaleOrderDetailID = " & iSaleOrderDetailID
                    ' Add the view to the GridScan
                    dvDetailView = New DataView(mdsExistingSaleOder.Tables("tblSaleOrderDetail"), sFilterExpression, "", DataViewRowState.CurrentRows)
                    'add product name
                    dvDetailView.Item(0).Item("Product") = sProduct

                    ' And bind the view to the second grid - GridScan.
                    BindGdDetailSelect("NonConnectedNonTrackable")
                    ' HideScanItem gets False here and True in the trackable branch, so the
                    ' scan-item controls follow which item kind is shown.
                    HideScanItem(False)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " Private Sub "

    ''' <summary>
    ''' With no mouse data, row 0 is selected. Otherwise the click is hit-tested, and only a click
    ''' on a cell moves the current cell and highlights its whole row. Clicks on headers or empty
    ''' space change nothing.
    ''' </summary>
    Private Sub FullRowSelect(ByVal dgGrid As Windows.Forms.DataGrid, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e Is Nothing Then
            dgGrid.Select(0)
            Exit Sub
        End If
        Dim p As New Point(e.X, e.Y)
        Dim hti As DataGrid.HitTestInfo = dgGrid.HitTest(CType(p, Point))
        If hti.Type = DataGrid.HitTestType.Cell Then
            dgGrid.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            dgGrid.Select(hti.Row)
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Before binding, new and deleted rows are blocked on dvDetailView. The view name then chooses
    ''' a table style and a caption. An unknown name only applies those two flags and leaves the
    ''' grid unchanged.
    ''' </summary>
    Private Function BindGdDetailSelect(ByVal sView As String)

        With Me.dvDetailView
            .AllowDelete = BoolValue.FALSE
            .AllowNew = BoolValue.FALSE
        End With

        Select Case sView
            Case "ConnectedTariff"
                ' For Connected Item view
                Dim grdStyle As DataGridTableStyle = AddGridTableStyle("tblConnectionComponent")
                With grdStyle.GridColumnStyles
                    .Add(AddGridColumnStyle("Select", "Select", 50, Windows.Forms.HorizontalAlignment.Center, False, mCommon.GridColumnType.BoolColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Name", "Description", 175, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Connection", "Connection", 200, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Phone Number", "PhoneNo", 150, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("IMEI", "IMEI", 150, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("SIM Serial", "SIMSerial", 150, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                End With
                ' Existing styles are cleared first because DataGrid rejects a second table style
                ' with the same mapping name. Clearing also drops the columns left from a previous
                ' item kind.
                dgDetailSelect.TableStyles.Clear()
                dgDetailSelect.TableStyles.Add(grdStyle)
                GridStyling(dgDetailSelect, "Connection Detail")
                dgDetailSelect.DataSource = dvDetailView

            ' This case only swaps the data source and keeps whatever table style is already on
            ' dgDetailSelect.
            Case "ConnectedTrackable"
                dgDetailSelect.DataSource = dvDetailView
            Case "NotConnectedTrackable"
                ' For Trackable Item view
                Dim iProductClassID As Integer
                Dim drTrackable() As DataRow
                Dim drTrackableI As DataRow
                Dim grdStyle As DataGridTableStyle = AddGridTableStyle("tblTrackableItem")

                With grdStyle.GridColumnStyles
                    .Add(AddGridColumnStyle("Select", "Select", 50, Windows.Forms.HorizontalAlignment.Center, False, mCommon.GridColumnType.BoolColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Product", "Product", 150, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))

                    ' The product class comes from the row selected in dgSearchresult, not from
                    ' the view being bound, so that selection must match the item being shown.
                    iProductClassID = CType(mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(dgSearchresult.CurrentRowIndex)("ProductClassID"), Integer)

                    drTrackable = dtProductClassTracking.Select("ProductClassID = " & iProductClassID)
                    For Each drTrackableI In drTrackable
                        ' One column is added for each tracking format of the class, mapped to
                        ' "Format" plus the format ID. For example, format ID 3 maps to "Format3",
                        ' so dtTrackableItem must have columns named that way.
                        .Add(AddGridColumnStyle(drTrackableI("TrackableFormatName"), "Format" & drTrackableI("TrackableFormatID").ToString, 100, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    Next
                End With

                dgDetailSelect.TableStyles.Clear()
                dgDetailSelect.TableStyles.Add(grdStyle)
                GridStyling(dgDetailSelect, "Item")
                dgDetailSelect.DataSource = dvDetailView
            ' The non-trackable view shows the Product and QTY columns that FindProductDetails
            ' adds to tblSaleOrderDetail just before binding.
            Case "NonConnectedNonTrackable"
                ' For Non Trackable view
                Dim grdStyle As DataGridTableStyle = AddGridTableStyle("tblSaleOrderDetail")
                With grdStyle.GridColumnStyles
                    .Add(AddGridColumnStyle("Product", "Product", 150, Windows.Forms.HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("QTY", "QTY", 150, Windows.Forms.HorizontalAlignment.Left, False, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                End With
                dgDetailSelect.TableStyles.Clear()
                dgDetailSelect.TableStyles.Add(grdStyle)
                GridStyling(dgDetailSelect, "Item")
                dgDetailSelect.DataSource = dvDetailView
        End Select

    End Function


End Class
