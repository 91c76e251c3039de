' Records despatch and disregard quantities per product on a despatch form, keeping three DataSets
' in step: the despatch lines and audit rows in mdsDespatch, the per-product totals in
' mdsDespathcableProducts shown in dgProduct, and the location inventory. Button handlers check
' the entered quantity against those totals and then call DesregardNonTrackable,
' DespatchNonTrackable or UndoDespatchNonTrackable. Those calls edit or add the product's line,
' adjust the totals, and call the inventory and audit updates. Everything is keyed on
' mintProductID, which SelectProduct sets from the grid's current row, so a product must be
' selected before any handler can act. With Option Compare Text, string comparisons such as button
' names and exception messages ignore case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchDetail
    Inherits callarel.frmBase

#Region "Variable Declarations"

#End Region

#Region "Desgard And Undo Disgared"

    ''' <summary>
    ''' Adds intQuantity to the disregarded count of the selected product's despatch line, or takes
    ''' it away when bUndo is True. If the product has no line yet, a new one is created, so an undo
    ''' of 3 on a product without a line leaves qtyDesregarded at -3. The totals row and the
    ''' inventory and audit updates are then changed by the same amount.
    ''' </summary>
    Private Sub DesregardNonTrackable(ByVal bUndo As Boolean, ByVal intQuantity As Integer)
        Try
            Dim drDespatchDetailRow() As DataRow
            Dim drDespathableRow() As DataRow
            Dim intDespatchDetailID As Integer
            Dim intProductID As Integer
            Dim intLocationID As Integer
            Dim nr As DataRow

            intDespatchDetailID = -1

            intProductID = mintProductID
            intLocationID = -1

            intLocationID = cmbLocation.SelectedValue
            drDespatchDetailRow = mdsDespatch.Tables("tblDespatchDetail").Select("ProductID=" + intProductID.ToString)

            ' No line exists for this product yet, so a new unsaved row is added. Which parent
            ' detail ID it gets depends on mintDespatchType, and neither is set for any other
            ' type.
            If drDespatchDetailRow.Length = 0 Then
                Dim drDesrregardRow() As DataRow = mdsDespatch.Tables("tblDespatchDetail").Select("")
                nr = mdsDespatch.Tables("tblDespatchDetail").NewRow
                nr("DespatchID") = mintDespatchID
                If mintDespatchType = cEnumProduct.enumTransaction.StockTransfer Then
                    nr("StockTransferDetailID") = mintStockTransferDetailID
                ElseIf mintDespatchType = cEnumProduct.enumTransaction.CustomerSales Then
                    nr("SaleOrderDetailID") = mintSaleOrderDetailID
                End If
                nr("ProductID") = intProductID
                If bUndo = True Then
                    nr("qtyDesregarded") = intQuantity * -1
                Else
                    nr("qtyDesregarded") = intQuantity
                End If
                nr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' The counter only counts down, so each unsaved line gets its own temporary ID
                ' until the dataset is saved and the real DespatchDetailID is issued.
                nr("TempDespatchDetailID") = mintTempDespatchDetailIDCounter
                mintTempDespatchDetailIDCounter = mintTempDespatchDetailIDCounter - 1
                mdsDespatch.Tables("tblDespatchDetail").Rows.Add(nr)
            Else
                Dim drDesrregardRow() As DataRow = mdsDespatch.Tables("tblDespatchDetail").Select("")
                ' A null count would make the arithmetic below fail, so it is set to zero before
                ' the quantity is applied.
                If drDespatchDetailRow(0).Item("qtyDesregarded") Is DBNull.Value Then
                    drDespatchDetailRow(0).Item("qtyDesregarded") = 0
                End If
                If bUndo = True Then
                    drDespatchDetailRow(0)("qtyDesregarded") = drDespatchDetailRow(0)("qtyDesregarded") - intQuantity
                Else
                    drDespatchDetailRow(0)("qtyDesregarded") = drDespatchDetailRow(0)("qtyDesregarded") + intQuantity
                End If
                drDespatchDetailRow(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ' Rows added since the load have no saved DespatchDetailID yet, so their temporary
                ' ID stands in for them.
                If drDespatchDetailRow(0).RowState = DataRowState.Added Then
                    intDespatchDetailID = drDespatchDetailRow(0)("TempDespatchDetailID")
                Else
                    intDespatchDetailID = drDespatchDetailRow(0)("DespatchDetailID")
                End If
            End If
            ' Disregarding moves quantity out of outstanding, and undo moves it back. For example,
            ' with 5 outstanding and 0 disregarded, disregarding 2 leaves 3 outstanding and 2
            ' disregarded. Nothing changes here if the product has no totals row.
            drDespathableRow = mdsDespathcableProducts.Tables(0).Select("ProductID=" & intProductID)
            If drDespathableRow.Length > 0 Then
                If bUndo = True Then
                    drDespathableRow(0)("QuantityDesregarded") = drDespathableRow(0)("QuantityDesregarded") - intQuantity
                    drDespathableRow(0).Item("QuantityOutstanding") = drDespathableRow(0).Item("QuantityOutstanding") + intQuantity
                Else
                    drDespathableRow(0)("QuantityDesregarded") = drDespathableRow(0)("QuantityDesregarded") + intQuantity
                    drDespathableRow(0).Item("QuantityOutstanding") = drDespathableRow(0).Item("QuantityOutstanding") - intQuantity
                End If
            End If
            ' intQuantity is passed unsigned for both directions, and the undo flag is passed only
            ' to the audit update.
            UpdateLocationInventory(0, intQuantity)

            UpdateInventoryAuditForDesregard(intQuantity, bUndo)
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

#End Region

#Region "Trackable"

    ''' <summary>
    ''' Applies a despatch to the product's totals row by adding QtyDespatched and taking
    ''' QtyDesregarded away from the disregarded count. A row for ProductID must already exist, or
    ''' dr(0) raises an index error. The grid is then bound again to the table's default view so the
    ''' new figures are shown.
    ''' </summary>
    Private Sub UpdateDespatchebleProductsInfo(ByVal ProductID As Integer, ByVal QtyDespatched As Integer, ByVal QtyDesregarded As Integer)
        Dim dr() As DataRow = mdsDespathcableProducts.Tables(0).Select("ProductID=" + ProductID.ToString)
        dr(0).Item("QuantityDespatched") = dr(0).Item("QuantityDespatched") + QtyDespatched
        dr(0).Item("QuantityDesregarded") = dr(0).Item("QuantityDesregarded") - QtyDesregarded


        mdsDespathcableProducts.Tables(0).Select("")
        dgProduct.DataSource = mdsDespathcableProducts.Tables(0).DefaultView()

    End Sub

#End Region

#Region "Load Reference Data to DataSet"
    ''' <summary>
    ''' Builds the lookup data the form needs. Product categories are always read again from the web
    ''' service into a fresh mdsLookUp. Barcodes, trackable items, class tracking and products come
    ''' from the session cache when it holds them and are fetched from the service only when it does
    ''' not.
    ''' </summary>
    Private Function LoadLookups()
        Try

            mdsLookUp = New DataSet

            mdsLookUp.Merge(Common.oWS.ProductCategoryList(-1, cSession.DealerCode))

            If cSession.dsCache.Tables("tblProductBarcode") Is Nothing = True Then
                dtProductBarcode = Common.oWS.ProductBarCodeList(0, cSession.DealerCode).Tables("tblProductBarcode")
            Else
                dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
            End If

            If cSession.dsCache.Tables("tblTrackableItem") Is Nothing = True Then
                dtTrackableItem = Common.oWS.TrackableItemList(0, 0, 0, 1, cSession.DealerCode).Tables("tblTrackableItem")
            Else
                dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            End If

            If cSession.dsCache.Tables("tblProductClassTracking") Is Nothing = True Then
                dtProductClassTracking = Common.oWS.ProductClassTrackingList(cSession.DealerCode).Tables("tblProductClassTracking")
            Else
                dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            End If

            If cSession.dsCache.Tables("tblProduct") Is Nothing = True Then
                dtProduct = Common.oWS.ProductList(0, cSession.DealerCode).Tables("tblProduct")
            Else
                dtProduct = cSession.dsCache.Tables("tblProduct")
            End If

            ' The category combo shows Name, and its SelectedValue is the ProductCategoryID.
            With Me.cmbProductCategory
                .DataSource = mdsLookUp.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With

        Catch exp As Exception
            Throw exp
        End Try
    End Function


#End Region

#Region "Search Product"
    ''' <summary>
    ''' Reads the product under the grid's current row into mintProductID and mintProductClassID and
    ''' shows the trackable or non-trackable panel to match. The chosen panel is then filled for
    ''' that product. Every later handler relies on mintProductID being set here.
    ''' </summary>
    Private Function SelectProduct() As Integer
        Dim drTrm As DataRowView
        Dim intRowIndex As Integer
        Dim intProductID As Integer
        Dim dsProductInventory As DataSet
        Dim drInventoryRow() As DataRow

        Try


            ' With no current row, the outstanding-only box is unchecked before the current item
            ' is read.
            If dgProduct.CurrentRowIndex = -1 Then
                chkOutstandingOnly.Checked = False
            End If

            ' The current item comes from the binding context rather than the grid row, so it
            ' follows the sorted or filtered view that is bound.
            drTrm = Me.BindingContext(dgProduct.DataSource).Current
            intRowIndex = dgProduct.CurrentRowIndex

            If intRowIndex = -1 Then
                Return 0
            End If
            intProductID = drTrm.Item("ProductID")
            ' Only stock transfers carry a transfer detail ID, and DesregardNonTrackable and
            ' UpdateDespatchLine copy it onto new despatch lines.
            If mintDespatchType = cEnumProduct.enumTransaction.StockTransfer Then
                mintStockTransferDetailID = drTrm.Item("StockTransferDetailID")
            End If

            mintProductID = intProductID
            mintProductClassID = drTrm.Item("ProductClassID")


            ' The steps below bind the trackable lists, then filter the despatched items to this
            ' product, then filter the available items to the chosen site location. After that the
            ' views are refreshed and the scan box takes focus, ready for a barcode.
            If drTrm.Item("bTrackable") Then
                Me.pnlNonTrackeable.Visible = False
                pnlTrackable.Visible = True
                Me.txtTrackableProduct.Tag = intProductID
                Me.txtTrackableProduct.Text = drTrm.Item("ProductName")
                BindUndoDespatchStockTransferItems()
                BindAvailableTrackableItems()
                BindScannedItems()
                LoadDespatchedTrackableItems(intProductID)
                LoadTrackableItemsForLoacation()
                RefreshViews(False, False, True)
                Me.txtScanTrackable.Focus()

            Else
                Me.pnlNonTrackeable.Visible = True
                pnlTrackable.Visible = False

                Me.txtProduct.Tag = intProductID
                Me.txtProduct.Text = drTrm.Item("ProductName")
                ' Any entered quantity is reset to 0 so that a figure typed for the previous
                ' product is not despatched against this one.
                If Trim(Me.txtQuantity.Text) <> "" Then
                    Me.txtQuantity.Text = 0
                End If

                dsProductInventory = New DataSet

                ' Only inventory rows that have a location are copied, so the location combo lists
                ' just the places that hold this product.
                dsProductInventory.Merge(mdsInventory.Tables(0).Select("ProductID=" + mintProductID.ToString + " and LocationID is not Null"))

                ''clear the locations dropdown
                cmbLocation.DataBindings.Clear()
                cmbLocation.DataSource = Nothing
                cmbLocation.Items.Clear()
                txtAvailableQuantity.Text = 0
                ' The combo is bound only when the merge produced a table.
                If dsProductInventory.Tables.Count > 0 Then
                    With Me.cmbLocation
                        .DataSource = dsProductInventory.Tables(0)
                        .DisplayMember = "Name"
                        .ValueMember = "LocationID"
                    End With
                    If dsProductInventory.Tables(0).Rows.Count > 0 Then

                        Me.cmbLocation.SelectedValue = dsProductInventory.Tables(0).Rows(0).Item("LocationID")

                    End If

                    ' Available quantity is stock less reserved at the chosen location. For
                    ' example, 10 in stock with 4 reserved shows 6.
                    drInventoryRow = mdsInventory.Tables("tblInventory").Select("LocationID=" & Me.cmbLocation.SelectedValue & " and ProductID=" & mintProductID)
                    If drInventoryRow.Length > 0 Then
                        Me.txtAvailableQuantity.Text = drInventoryRow(0).Item("QtyInStock") - drInventoryRow(0).Item("QtyReserved")
                    End If

                End If
            End If

        Catch exp As Exception
            ' This message comes from reading the current item when the bound view has no rows,
            ' and it is ignored so an empty grid leaves the panels as they are. Any other error is
            ' passed on.
            If exp.Message.ToString = "Index -1 does not have a value." Then

            Else
                Throw exp

            End If

        End Try

    End Function

#End Region

#Region "Despatch Nontrackable"

    ''' <summary>
    ''' The checks run in order and stop at the first failure: a product must be selected, a
    ''' quantity entered, that quantity must not exceed the available figure, and
    ''' OutstandingExceeded must return False.
    ''' </summary>
    Private Sub btnNonTrackableDespatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNonTrackableDespatch.Click
        If mintProductID <= 0 Then
            mCommon.MsgBox("Please select the product.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        ElseIf Trim(txtQuantity.Text) = "" Then
            mCommon.MsgBox("Please select the quantity to despatch.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        ElseIf CInt(Me.txtAvailableQuantity.Text) < CInt(Me.txtQuantity.Text) Then
            mCommon.MsgBox("Only " & txtAvailableQuantity.Text & " items are available." & vbCrLf & "Please change the quantity to despatch.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub

        ElseIf OutstandingExceeded(mintProductID, Me.txtQuantity.Text) = True Then
            Exit Sub
        End If

        ''Now Despatch
        DespatchNonTrackable()

        ' Once the line is fully despatched, SelectProduct runs again so the panel reflects the
        ' grid's current row.
        If LineFullyDispatched(mintProductID) = True Then
            SelectProduct()
        End If
        ' The location handler is called directly, as if the current location had been chosen
        ' again.
        cmbLocation_SelectionChangeCommitted(cmbLocation, System.EventArgs.Empty)

    End Sub

#End Region

#Region "UnDo Despatch Nontrackable"
    ''' <summary>
    ''' Allows an undo only up to the net quantity this product sent from the selected location,
    ''' worked out from the audit rows in mdsDespatch. For example, 10 despatched with 4 already
    ''' returned allows up to 6, and a request for 7 is refused.
    ''' </summary>
    Private Sub btnNonTrackableUndoDespatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNonTrackableUndoDespatch.Click

        Dim intLocationID As Integer
        Dim drDespatchAudit() As DataRow
        Dim drReceiptAudit() As DataRow
        Dim drDespatchDetailRow() As DataRow
        Dim intDespatchedQuantity As Integer
        Dim intUndoDespatchQuantity As Integer

        If mintProductID <= 0 Then
            mCommon.MsgBox("Please select the product.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub

        End If

        intLocationID = cmbLocation.SelectedValue
        drDespatchDetailRow = mdsDespatch.Tables("tblDespatchDetail").Select("ProductID=" & mintProductID.ToString)
        ' Without a despatch line for the product there is nothing to undo.
        If drDespatchDetailRow.Length = 0 Then
            mCommon.MsgBox("Cannot undo despatch this product.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        ' Audit rows are matched on this product and location, so only what this product sent from
        ' and got back to the location counts toward these totals.
        drDespatchAudit = mdsDespatch.Tables("tblInventoryAudit").Select("ProductID=" & mintProductID.ToString & " and OriginalLocationID=" + intLocationID.ToString)
        drReceiptAudit = mdsDespatch.Tables("tblInventoryAudit").Select("ProductID=" & mintProductID.ToString & " and DestinationLocationID=" + intLocationID.ToString)
        If drDespatchAudit.Length = 0 Then
            mCommon.MsgBox("Cannot undo despatch to this location.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If

        intDespatchedQuantity = 0
        intUndoDespatchQuantity = 0
        For Each drARow As DataRow In drDespatchAudit
            intDespatchedQuantity = intDespatchedQuantity + drARow.Item("quantity")
        Next

        For Each dr As DataRow In drReceiptAudit
            intUndoDespatchQuantity = intUndoDespatchQuantity + dr.Item("Quantity")
        Next

        ' A net of zero or less means everything sent from this location has already been
        ' returned.
        If intDespatchedQuantity <= intUndoDespatchQuantity Then
            mCommon.MsgBox("You do not have any items despatched from this location to undo despatch.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        Dim intRequestedUndoQuantity As Integer
        ' TryParse refuses blank or non-numeric text with a message instead of raising a
        ' conversion error.
        If Not Integer.TryParse(Trim(Me.txtUndoDespatchQuantity.Text), intRequestedUndoQuantity) Then
            mCommon.MsgBox("Please select the quantity to undo despatch.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        If intDespatchedQuantity - intUndoDespatchQuantity < intRequestedUndoQuantity Then
            mCommon.MsgBox("Undo despatch quantity is greater than despatched quantity from this location.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If

        UndoDespatchNonTrackable()
    End Sub

#End Region

    ''' <summary>
    ''' Handles both disregard buttons and tells them apart by the sender's name to find which
    ''' quantity box to read. Both then go through DesregardNonTrackable. Blank input is set to 0
    ''' and the handler returns without a message.
    ''' </summary>
    Private Sub btnNonTrackableDesregard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNonTrackableDesregard.Click, btnTrackableDesregard.Click
        Try
            Dim intQuantity As Integer
            Dim drTrackableProductList() As DataRow
            intQuantity = 0
            If mintProductID <= 0 Then
                mCommon.MsgBox("Please select the product", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If DirectCast(sender, System.Windows.Forms.Button).Name = "btnNonTrackableDesregard" Then
                If Trim(txtNonTrackableDesregardQuantity.Text) = "" Then
                    txtNonTrackableDesregardQuantity.Text = 0
                    Exit Sub
                End If
                intQuantity = txtNonTrackableDesregardQuantity.Text
            ElseIf DirectCast(sender, System.Windows.Forms.Button).Name = "btnTrackableDesregard" Then
                If Trim(txtTrackableDesregardQuantity.Text) = "" Then
                    txtTrackableDesregardQuantity.Text = 0

                    Exit Sub
                End If
                intQuantity = txtTrackableDesregardQuantity.Text
            End If
            ' Zero or negative quantities are refused before the totals are checked.
            If intQuantity <= 0 Then
                mCommon.MsgBox("You cannot disregard this quantity", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            drTrackableProductList = mdsDespathcableProducts.Tables(0).Select("ProductID=" + mintProductID.ToString)
            ' Nothing can be disregarded once despatched plus disregarded has reached the ordered
            ' quantity.
            If drTrackableProductList(0)("QuantityDesregarded") + drTrackableProductList(0)("QuantityDespatched") >= drTrackableProductList(0)("QuantityOrdered") Then
                mCommon.MsgBox("You cannot disregard this quantity", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The quantity may not exceed what is left of the order. For example, with 10 ordered,
            ' 6 despatched and 1 disregarded, 3 are left: a request for 4 is refused and 3 is
            ' accepted.
            If drTrackableProductList(0)("QuantityOrdered") - (drTrackableProductList(0)("QuantityDesregarded") + drTrackableProductList(0)("QuantityDespatched")) < intQuantity Then
                mCommon.MsgBox("You cannot disregard this quantity", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            DesregardNonTrackable(False, intQuantity)
            ' Both boxes are reset, whichever button was used.
            txtNonTrackableDesregardQuantity.Text = 0
            txtTrackableDesregardQuantity.Text = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Handles both undo-disregard buttons the same way as the disregard handler. Here the limit is
    ''' the product's current disregarded total: with 3 disregarded, undoing 3 is allowed and
    ''' undoing 4 is refused.
    ''' </summary>
    Private Sub btnUndoNonTrackableDesregard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndoNonTrackableDesregard.Click, btnUndoTrackableDesregard.Click
        Try

            Dim intQuantity As Integer
            Dim drTrackableProductList() As DataRow
            If mintProductID <= 0 Then
                mCommon.MsgBox("Please select the product.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If DirectCast(sender, System.Windows.Forms.Button).Name = "btnUndoNonTrackableDesregard" Then
                If Trim(txtUndoNonTrackableDesregardQuantity.Text) = "" Then
                    txtUndoNonTrackableDesregardQuantity.Text = 0
                    Exit Sub
                End If
                intQuantity = txtUndoNonTrackableDesregardQuantity.Text
            ElseIf DirectCast(sender, System.Windows.Forms.Button).Name = "btnUndoTrackableDesregard" Then
                If Trim(txtUndoTrackableDesregardQuantity.Text) = "" Then
                    txtUndoTrackableDesregardQuantity.Text = 0
                    Exit Sub
                End If
                intQuantity = txtUndoTrackableDesregardQuantity.Text
            End If

            If intQuantity <= 0 Then
                mCommon.MsgBox("You cannot undo disregard this quantity", MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If
            drTrackableProductList = mdsDespathcableProducts.Tables(0).Select("ProductID=" + mintProductID.ToString)

            If drTrackableProductList(0)("QuantityDesregarded") < intQuantity Then
                mCommon.MsgBox("You cannot undo disregard this quantity", MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If
            ' The flag is True only while DesregardNonTrackable runs the undo, and it is set back
            ' to False once the call returns.
            bUndoDisgree = True
            DesregardNonTrackable(True, intQuantity)
            txtUndoNonTrackableDesregardQuantity.Text = 0
            txtUndoTrackableDesregardQuantity.Text = 0
            bUndoDisgree = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#Region "Site Location"
    ''' <summary>
    ''' Fetches the locations for the logged-in site from the web service and binds them to the site
    ''' location combo, which LoadTrackableItemsForLoacation reads.
    ''' </summary>
    Private Sub LoadSiteLocations()
        mdsSiteLocation = Common.oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode)
        With cmbSiteLocation
            .DataSource = mdsSiteLocation.Tables(0)
            .DisplayMember = "Name"
            .ValueMember = "LocationID"
        End With
    End Sub

    ''' <summary>
    ''' Clears every Selected tick on the trackable items so that choices made for another product
    ''' or location do not carry over. The available-items view is then limited to this product at
    ''' the chosen site location with ItemStatusID 1.
    ''' </summary>
    Private Sub LoadTrackableItemsForLoacation()

        Dim drSelectedItems() As DataRow

        drSelectedItems = mdsTrackableItems.Tables("tblTrackableItem").Select("Selected=" & True)
        For Each dr As DataRow In drSelectedItems
            dr("Selected") = False
        Next

        Dim intLocationID As Integer
        intLocationID = Me.cmbSiteLocation.SelectedValue

        mdvAvailableTrackableItems.RowFilter = ""

        mdvAvailableTrackableItems.RowFilter = "LocationID=" & intLocationID.ToString & " and ProductID=" & mintProductID.ToString & " and ItemStatusID=1"

    End Sub

    ''' <summary>
    ''' Clears Selected on all stock transfer items and limits the scanned-items view to the given
    ''' product.
    ''' </summary>
    Private Sub LoadDespatchedTrackableItems(ByVal ProductID As Integer)
        Dim drTrackableItems() As DataRow
        Dim dsProductTrackableItem As New DataSet
        Dim drProductRows() As DataRow


        ''Set selected =false
        Dim dr As DataRow
        drProductRows = mdsDespatch.Tables("tblStockTransferItem").Select("Selected=" & True)
        For Each dr In drProductRows
            dr("Selected") = False
        Next

        mdvScannedItems.RowFilter = "ProductID=" + ProductID.ToString
        drTrackableItems = mdsDespatch.Tables("tblStockTransferItem").Select("ProductID=" + ProductID.ToString)

    End Sub
#End Region

#Region "Trackable Item Search"
    ''' <summary>
    ''' Builds a row filter that matches the scanned text against every column that has a
    ''' TrackableFormatTypeID extended property, joined with "or". Two such columns A and B with
    ''' text X give "A='X' or B='X'". The result is an empty string when no column has the property.
    ''' </summary>
    Private Function BuildSearchString(ByVal ScannedText As String) As String
        Try
            Dim dc As DataColumn
            Dim strFilterString As String
            strFilterString = ""

            For Each dc In Me.mdsTrackableItems.Tables("tblTrackableItem").Columns
                If dc.ExtendedProperties("TrackableFormatTypeID") Is Nothing = False Then
                    If strFilterString <> "" Then
                        strFilterString = strFilterString + " or "
                    End If

                    strFilterString = strFilterString + dc.ColumnName.ToString + "='" + ScannedText + "'"
                End If
            Next
            Return strFilterString
        Catch exp As Exception
            Throw exp
        End Try
    End Function
#End Region

#Region "Site Location List Change"
    ''' <summary>
    ''' When the user commits a site location, the available trackable items are filtered again for
    ''' that location.
    ''' </summary>
    Private Sub cmbSiteLocation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSiteLocation.SelectionChangeCommitted

        LoadTrackableItemsForLoacation()
    End Sub

#End Region

#Region "Update DespatchLine"
    ''' <summary>
    ''' Adds intQuantity to the despatched count on the selected product's despatch line, creating
    ''' the line if needed. Through its ByRef parameters it returns whether a new line was created
    ''' and the line's ID, which is temporary for unsaved lines.
    ''' </summary>
    Private Sub UpdateDespatchLine(ByRef bIsNewProductLine As Boolean, ByRef DespatchDetailID As Integer, ByVal intQuantity As Integer)

        Dim drTransferDetailRow() As DataRow
        Dim nr As DataRow
        Try


            drTransferDetailRow = mdsDespatch.Tables("tblDespatchDetail").Select("ProductID=" + mintProductID.ToString)
            bIsNewProductLine = False
            If drTransferDetailRow.Length = 0 Then
                ''Create new product line
                bIsNewProductLine = True
                ' A new line copies the product's code, name and description from its totals row,
                ' so a totals row for mintProductID must exist.
                Dim drTransferDetailNewRow() As DataRow = mdsDespatch.Tables("tblDespatchDetail").Select("")
                nr = mdsDespatch.Tables("tblDespatchDetail").NewRow
                nr("DespatchID") = mintDespatchID
                If mintDespatchType = cEnumProduct.enumTransaction.StockTransfer Then
                    nr("StockTransferDetailID") = mintStockTransferDetailID
                ElseIf mintDespatchType = cEnumProduct.enumTransaction.CustomerSales Then
                    nr("SaleOrderDetailID") = mintSaleOrderDetailID
                End If
                nr("ProductID") = mintProductID
                nr("qtyDesregarded") = 0
                nr("ProductCode") = mdsDespathcableProducts.Tables(0).Select("ProductID=" + mintProductID.ToString)(0)("ProductCode")
                nr("ProductName") = mdsDespathcableProducts.Tables(0).Select("ProductID=" + mintProductID.ToString)(0)("ProductName")
                nr("ProductDescription") = mdsDespathcableProducts.Tables(0).Select("ProductID=" + mintProductID.ToString)(0)("Description")
                nr("qtyDespatched") = intQuantity
                nr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' The temporary ID is handed back through DespatchDetailID, and the counter then
                ' moves down so the next new line gets a different one.
                nr("TempDespatchDetailID") = mintTempDespatchDetailIDCounter
                DespatchDetailID = mintTempDespatchDetailIDCounter
                mintTempDespatchDetailIDCounter = mintTempDespatchDetailIDCounter - 1
                mdsDespatch.Tables("tblDespatchDetail").Rows.Add(nr)
            Else
                bIsNewProductLine = False
                ''update the product line
                Dim drTransferDetailUpdateRow() As DataRow = mdsDespatch.Tables("tblDespatchDetail").Select("")

                ' A null count is set to zero so the addition below does not fail.
                If drTransferDetailRow(0).Item("qtyDespatched") Is DBNull.Value Then
                    drTransferDetailRow(0).Item("qtyDespatched") = 0
                End If

                drTransferDetailRow(0).Item("qtyDespatched") = drTransferDetailRow(0).Item("qtyDespatched") + intQuantity
                drTransferDetailRow(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ' Unsaved lines are identified by their temporary ID, and saved lines by their
                ' real DespatchDetailID.
                If drTransferDetailRow(0).RowState = DataRowState.Added Then
                    DespatchDetailID = drTransferDetailRow(0).Item("TempDespatchDetailID")
                Else
                    DespatchDetailID = drTransferDetailRow(0).Item("DespatchDetailID")
                End If

            End If


        Catch exp As Exception
            Throw exp
        End Try

    End Sub



#End Region
End Class
