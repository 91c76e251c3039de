' Shows the individual trackable items of one product on a supplier return and lets the user tick
' which of them go back. All data lives in the owner return-note form's dataset. On load the form
' refreshes that dataset from the web service while keeping the user's unsaved lines, then filters
' the item table to the owner's current product and mode. Each tick or untick in the grid updates
' both the item row and its product's detail line. Closing removes the filter again so the owner's
' view of the table is left unfiltered.
Option Compare Text
Imports Calritro.View.Common

Public Class frmSupplierReturnTrackableItem

    ''' <summary>
    ''' Set from CalritroOwner in the Load handler; every property in the region below reads through
    ''' it, so none of them can be used before Load runs.
    ''' </summary>
    Public ofrmOwner As frmSupplierReturnNote '' the owner form
    ''' <summary>
    ''' Holds the owner's tblSupplierReturnItem table itself, not a copy, so the row filter set on
    ''' its DefaultView is seen by anything else that uses that view.
    ''' </summary>
    Private dtItems As DataTable
    Private miSupplierID As Integer ''8/feb/08
    Private miSupplierReturnID As Integer
#Region " Local Property Definitions "
    ''' <summary>
    ''' Shadows the base dataset so that reads and writes go to the owner's dataset; a merge or edit
    ''' here changes the owner's tables directly.
    ''' </summary>
    Public Shadows Property mdsMain() As DataSet
        ' ''Gets an instance of the dataset used to hold form data 
        Get
            Return ofrmOwner.mdsMain
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsMain = value
        End Set
    End Property

    Public ReadOnly Property CurrentProductID() As Integer
        Get
            Return ofrmOwner.miCurrentProductID
        End Get
    End Property
    Public ReadOnly Property CurrentProductName() As String
        Get
            Return ofrmOwner.msCurrentProductName
        End Get
    End Property
    ''' <summary>
    ''' Value 1 lists items not yet returned; any other value lists items already marked returned.
    ''' </summary>
    Public ReadOnly Property CurrentMode() As Integer
        Get
            Return ofrmOwner.miTrackableMode
        End Get
    End Property
    Public ReadOnly Property SupplierID() As Integer
        Get
            Return ofrmOwner.miSupplierID
        End Get
    End Property
    Public ReadOnly Property SupplierReturnID() As Integer
        Get
            Return ofrmOwner.miSupplierReturnID
        End Get
    End Property

#End Region

    ''' <summary>
    ''' DefaultView is one shared object per table, so the product and returned filter set by
    ''' SetSelectedProductDetails would keep hiding rows from the owner if it were not cleared here.
    ''' </summary>
    Private Sub frmSupplierReturnTrackableItem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Not IsNothing(dtItems) Then
                dtItems.DefaultView.RowFilter = Nothing
            End If
        Catch oexp As Exception
            MessageBox.Show(oexp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each step catches its own errors, so a failed Search still lets the grid be bound to
    ''' whatever the tables hold. The order matters: Search clears and reloads the tables, so the
    ''' filter and binding must come after it.
    ''' </summary>
    Private Sub frmSupplierReturnTrackableItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' CalritroOwner must be a frmSupplierReturnNote. Every property above reads ofrmOwner,
            ' so this cast has to come first; any other owner throws and the message is shown.
            ofrmOwner = DirectCast(Me.CalritroOwner, frmSupplierReturnNote) '' covnert to frmSupplierReturnNote sine it is poassed from that as owner
            initializeGrid()
            Search()
            SetSelectedProductDetails()
        Catch oexp As Exception
            MessageBox.Show(oexp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only when the Return checkbox changes, keeping the product's detail line in step with
    ''' the number of ticked items. Edits in other columns, such as the RA Number, only refresh the
    ''' grid.
    ''' </summary>
    Private Sub dgvItems_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItems.CellValueChanged
        Try
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                Dim oBindingManager As CurrencyManager
                Dim odrCurrent As DataRowView
                Dim drSupplierReturnDetail As DataRow
                Dim iProductID As Integer
                Dim bReturned As Boolean
                Dim bTrackable As Boolean
                Dim iReturnedQty As Integer
                Dim iQtyInReturnPool As Integer
                ' The row is read through the binding manager's current position rather than
                ' e.RowIndex. The edit is committed from the current cell, so that position is the
                ' row being edited.
                oBindingManager = CType(Me.BindingContext(dgvItems.DataSource), CurrencyManager)
                odrCurrent = CType(oBindingManager.Current, DataRowView)
                iProductID = CType((odrCurrent.Item("ProductID")), Integer)
                bReturned = CType(odrCurrent.Item("bReturned"), Boolean)
                bTrackable = Convert.ToBoolean(odrCurrent.Item("bTrackable"))
                ' Takes the first detail line for the product. If the product has no detail line,
                ' indexing the empty result throws, and the message box below is shown instead.
                drSupplierReturnDetail = Me.mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & iProductID)(0)
                ' A null quantity counts as zero, so the first tick on a new line gives 1.
                iReturnedQty = IIf(IsDBNull(drSupplierReturnDetail("Quantity")), 0, drSupplierReturnDetail("Quantity"))
                iQtyInReturnPool = drSupplierReturnDetail("QtyInReturnPool")
                Dim sEvent As String
                sEvent = dgvItems.Columns(e.ColumnIndex).Name
                ' Option Compare Text makes this column-name match case-insensitive.
                If sEvent = "bReturned" Then
                    ' Ticks on non-trackable rows change no quantities; only the grid is
                    ' refreshed.
                    If bTrackable Then
                        If bReturned Then
                            ' Ticking a serial item adds one to the product's detail line and
                            ' this item's price to its value.
                            drSupplierReturnDetail.Item("Quantity") = iReturnedQty + 1
                            ' Example: with a detail Quantity of 2, a Value of 50.00 and an item
                            ' price of 25.00, a tick gives Quantity 3 and Value 75.00; a null
                            ' Value starts from 0.
                            drSupplierReturnDetail.Item("Value") = IIf(IsDBNull(drSupplierReturnDetail("Value")), 0, drSupplierReturnDetail("Value")) + odrCurrent.Item("ProductPrice")
                            odrCurrent.Item("Quantity") = 1
                            odrCurrent.Item("QtyInReturnPool") = 0
                            odrCurrent.Item("Total") = (odrCurrent.Item("ProductPrice"))
                            ' Links the item row to its detail line so that both are saved under
                            ' the same detail ID.
                            odrCurrent.Item("SupplierReturnDetailID") = (drSupplierReturnDetail.Item("SupplierReturnDetailID"))
                        Else
                            ' Unticking takes one item and its price off the detail line and resets
                            ' this row only while the detail still holds a quantity; at zero the
                            ' untick changes nothing.
                            If iReturnedQty > 0 Then
                                drSupplierReturnDetail.Item("Quantity") = iReturnedQty - 1
                                drSupplierReturnDetail.Item("Value") = IIf(IsDBNull(drSupplierReturnDetail("Value")), 0, drSupplierReturnDetail("Value")) - odrCurrent.Item("ProductPrice")
                                odrCurrent.Item("Quantity") = 0
                                odrCurrent.Item("QtyInReturnPool") = 1
                                odrCurrent.Item("Total") = 0
                            End If
                        End If
                    End If
                End If
                ' Redraws the grid so the Quantity, pool and Total cells changed in code show at
                ' once.
                Me.dgvItems.Refresh()
            End If
        Catch oExp As Exception
            MessageBox.Show(oExp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' A checkbox cell normally stays dirty until focus leaves it. Committing on every dirty change
    ''' makes CellValueChanged fire on each click, so totals follow every tick.
    ''' </summary>
    Private Sub dgvItems_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvItems.CurrentCellDirtyStateChanged
        Try
            If dgvItems.CurrentCell.ValueType Is System.Type.GetType("System.Boolean") Then
                Me.dgvItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch oExp As Exception
            MessageBox.Show(oExp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each tick is already written into the owner's tables, so OK only has to close the form, the
    ''' same as Close.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sorting redraws the rows, so the editable-cell colouring is applied again; any error here is
    ''' ignored.
    ''' </summary>
    Private Sub dgvItems_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvItems.Sorted
        Try
            mCommon.GridStylingSetEditableColor(dgvItems)
        Catch oExp As Exception

        End Try
    End Sub


#Region " Local Methods"
    ''' <summary>
    ''' With AutoGenerateColumns off, only the columns defined on the grid appear; BindItemgrid maps
    ''' them to data fields after the data source is set.
    ''' </summary>
    Private Sub initializeGrid()
        Try
            mCommon.GridStyling(dgvItems)
            dgvItems.AllowUserToAddRows = False
            dgvItems.AllowUserToDeleteRows = False
            dgvItems.AutoGenerateColumns = False
            dgvItems.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvItems.MultiSelect = False
        Catch oExp As Exception
            MessageBox.Show(oExp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Maps each predefined grid column to its data field, header, width and format. Every column
    ''' is read-only except Return and, when the user's rights allow, RA Number. Any column not
    ''' named below is hidden.
    ''' </summary>
    Private Sub BindItemgrid()
        Try
            Dim ocl As DataGridViewColumn
            For Each ocl In dgvItems.Columns
                ' Column names are compared case-insensitively because of Option Compare Text.
                Select Case ocl.Name
                    Case "bReturned"
                        ocl.Width = 60
                        ocl.DataPropertyName = "bReturned"
                        ocl.HeaderText = "Return"
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.ReadOnly = False
                    Case "QuantitySelected"
                        ocl.DataPropertyName = "Quantity"
                        ocl.HeaderText = "Quantity Selected"
                        ocl.Width = 55
                        ocl.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ocl.ReadOnly = True
                    Case "PurchaseOrderReference"
                        ocl.DataPropertyName = "PurchaseOrderReference"
                        ocl.HeaderText = "PO Reference"
                        ocl.Width = 130
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.ReadOnly = True
                    Case "GRNReference"
                        ocl.DataPropertyName = "GRNReference"
                        ocl.HeaderText = "GO Reference"
                        ocl.Width = 130
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.ReadOnly = True
                    Case "SaleOrderReference"
                        ocl.DataPropertyName = "SaleOrderReference"
                        ocl.HeaderText = "SO Reference"
                        ocl.Width = 130
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.ReadOnly = True
                    Case "TrackableDetails"
                        ocl.DataPropertyName = "TrackableDetails"
                        ocl.HeaderText = "Trackable Item Details"
                        ocl.Width = 170
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.ReadOnly = True
                    Case "GoodReceivedDate"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.DataPropertyName = "DateReceived"
                        ocl.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ocl.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        ocl.Width = 80
                        ocl.ReadOnly = True
                    Case "SupplierInvoiceNumber"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.HeaderText = "Supplier Invoice Number"
                        ocl.DataPropertyName = "SupplierInvoiceNumber"
                        ocl.Width = 100
                        ocl.ReadOnly = True
                    Case "SupplierReturnPolicy"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.DataPropertyName = "SupplierReturnPolicy"
                        ocl.HeaderText = "Supplier Return Policy"
                        ocl.ReadOnly = True
                        ocl.Width = 70
                    Case "StockAge"
                        ocl.DataPropertyName = "StockAge"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ocl.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ocl.HeaderText = "Stock Age (Days)"
                        ocl.ReadOnly = True
                        ocl.Width = 60
                    Case "ProductPrice"
                        With DirectCast(ocl, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = "Product Price"
                            .DataPropertyName = "ProductPrice"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' The session currency symbol is put in front of a two-decimal
                            ' pattern; for example, a symbol "$" and a price of 1234.5 display as
                            ' $1234.50.
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        End With
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ocl.ReadOnly = True
                        ' Prices appear only when the shared cost-display check allows it.
                        ocl.Visible = mCommon.IsCostShow()
                    Case "IProductCode"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.DataPropertyName = "ProductCode"
                        ocl.Width = 100
                        ocl.DataPropertyName = "ProductCode"
                        ocl.HeaderText = "Product Code"
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.ReadOnly = True
                    Case "IProductName"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.DataPropertyName = "ProductName"
                        ocl.HeaderText = "Product Name"
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ocl.Width = 150
                        ocl.ReadOnly = True
                    Case "IReturnPoolQty"
                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ocl.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ocl.DataPropertyName = "QtyInReturnPool"
                        ocl.HeaderText = "Return Pool Qty"
                        ocl.ReadOnly = True
                        ocl.Width = 80
                    Case "IAuthorizationCode"

                        ocl.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        ocl.DataPropertyName = "SupplierAuthorisationReference"
                        ocl.HeaderText = "RA Number"
                        ' The RA Number stays editable only when the logged-in employee passes the
                        ' rights check; otherwise it is read-only.
                        ocl.ReadOnly = Not frmUserRightsValidate.VerifyUserRight(154, 2, cSession.LogedInEmployeeID, False)
                    ' Unlisted columns are hidden, so a new grid column stays invisible until a
                    ' case is added for it.
                    Case Else
                        ocl.Visible = False
                End Select
            Next
            mCommon.GridStylingSetEditableColor(dgvItems)

        Catch oExp As Exception
            MessageBox.Show(oExp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid to the owner's item table filtered to the current product and mode, then
    ''' formats the columns. BindItemgrid must run after the data source is set.
    ''' </summary>
    Private Sub SetSelectedProductDetails()
        Try
            dtItems = New DataTable
            ' Replaces the new table with the owner's table, so the filter below acts on shared
            ' data.
            dtItems = Me.mdsMain.Tables("tblSupplierReturnItem")
            'When mode= 0 Returned Trckable items- No bReturned
            If Me.CurrentMode = 1 Then
                'When mode=1 Not Returned Trckable items
                dtItems.DefaultView.RowFilter = "ProductID=" & CurrentProductID & " AND bReturned=" & False
            Else
                ' The Boolean is joined in as text; for product 42 the filter reads "ProductID=42
                ' AND bReturned=True", which DataView expressions accept.
                dtItems.DefaultView.RowFilter = "ProductID=" & CurrentProductID & " AND bReturned=" & True
            End If
            ' The grid is bound to the filtered view, so ticking edits rows of the owner's table.
            dgvItems.DataSource = dtItems.DefaultView
            BindItemgrid()
            dgvItems.Refresh()
            lblProductName.Text = Me.CurrentProductName
        Catch oexp As Exception
            MessageBox.Show(oexp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the owner's dataset with every text filter empty and the remaining arguments
    ''' fixed, for the owner's supplier return, supplier and the session's site.
    ''' </summary>
    Private Sub Search()
        Try
            MergeProductSearch(Me.mdsMain, SupplierReturnID, cSession.LogedInSiteID, SupplierID, "", "", "", 0, -1, "", False, 0)
        Catch oexp As Exception
            MessageBox.Show(oexp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the detail and item tables with a fresh web-service result but keeps the user's
    ''' work. It snapshots the rows that were added, modified or already saved as returned, reloads
    ''' both tables, then writes those rows back over the matching fresh rows or adds them.
    ''' </summary>
    Protected Sub MergeProductSearch(ByRef ds As DataSet, ByVal SupplierReturnID As Integer, ByVal SiteID As Integer, ByVal SupplierID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal TrackableFormatID As Integer, ByVal TrackableNumber As String, ByVal bOrderedProductsOnly As Boolean, ByVal bLocationID As Integer)
        ' method combines the coding requirements for product item selection across both the SalesOrder and Supply form contexts 
        Try
            ' Retrieve the current selection set contained in the data table prior to the new seen request
            Dim odrCurrentDetailAdded() As DataRow
            Dim odrCurrentDetailModified() As DataRow
            Dim odrCurrentDetailUnModified() As DataRow
            Dim odrCurrentItemAdded() As DataRow
            Dim odrCurrentItemModified() As DataRow
            Dim odrCurrentItemUnModified() As DataRow

            ' Selecting from a copy keeps the snapshot rows in a table that the Clear calls below
            ' never touch, so their values stay readable after the reload.
            odrCurrentDetailAdded = ds.Tables("tblSupplierReturnDetail").Copy.Select("", "", DataViewRowState.Added)
            odrCurrentDetailModified = ds.Tables("tblSupplierReturnDetail").Copy.Select("", "", DataViewRowState.ModifiedCurrent)
            ' Saved detail lines are kept only if they carry a quantity; unchanged lines with zero
            ' quantity come from the fresh result instead.
            odrCurrentDetailUnModified = ds.Tables("tblSupplierReturnDetail").Copy.Select("Quantity>0", "", DataViewRowState.Unchanged)

            odrCurrentItemAdded = ds.Tables("tblSupplierReturnItem").Copy.Select("", "", DataViewRowState.Added)
            odrCurrentItemModified = ds.Tables("tblSupplierReturnItem").Copy.Select("", "", DataViewRowState.ModifiedCurrent)
            ' Likewise, unchanged items are kept only if they were marked returned.
            odrCurrentItemUnModified = ds.Tables("tblSupplierReturnItem").Copy.Select("bReturned=1", "", DataViewRowState.Unchanged)

            ' Finds a detail ID one past the largest magnitude among the smallest IDs of both
            ' tables, and sends it to the service as its starting ID.
            Dim lngStartID As Integer = 1

            If ds.Tables("tblSupplierReturnDetail").Rows.Count > 0 Then
                Dim drDetail1 As DataRow = ds.Tables("tblSupplierReturnDetail").Select("", "SupplierReturnDetailID ASC")(0)
                ' Sorting ascending puts the smallest ID first. For example, a smallest ID of -3
                ' gives 4, and a smallest ID of 10 gives 11.
                lngStartID = Math.Abs(drDetail1.Item("SupplierReturnDetailID")) + 1
            End If

            Dim tempStartID As Integer = 1
            If ds.Tables("tblSupplierReturnItem").Rows.Count > 0 Then
                Dim drDetail1 As DataRow = ds.Tables("tblSupplierReturnItem").Select("", "SupplierReturnDetailID ASC")(0)
                tempStartID = Math.Abs(drDetail1.Item("SupplierReturnDetailID")) + 1
            End If
            ' Takes the larger of the two; for example, 4 from the detail table and 6 from the
            ' item table gives 6.
            If tempStartID > lngStartID Then
                lngStartID = tempStartID
            End If

            Dim lngCompressedLen As Int32  '''' local variable returned by compression filter
            Dim bytDataSet() As Byte    ''''' variable to carry the compressed dataset object
            Dim odrTargetDetail As DataRow
            Dim odrTargetItem As DataRow

            ' The service returns the search result as a compressed byte array, which is unpacked
            ' into a dataset below.
            bytDataSet = oWS.SupplierReturnDetailProductSearchWithStartingIDWithItems(SupplierReturnID, SiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bOrderedProductsOnly, cSession.DealerCode, bLocationID, lngStartID)
            Dim oNewDataSet As DataSet = mCommon.DecompressDataSet(bytDataSet, lngCompressedLen)

            ' Both tables are emptied before the merge so that only the fresh result and the
            ' restored snapshot remain.
            ds.Tables("tblSupplierReturnDetail").Clear()
            ds.Tables("tblSupplierReturnItem").Clear()
            ' Because of MissingSchemaAction.Ignore, any columns or tables in the result that the
            ' local schema lacks are dropped.
            ds.Merge(oNewDataSet, False, MissingSchemaAction.Ignore)
            '''*_________ merge the data from the saved items back into the table
            For Each odrSource In odrCurrentDetailAdded
                ' Rows.Find needs ProductID as the detail table's primary key. A match is
                ' overwritten with the saved values; otherwise the saved row is loaded in with
                ' Upsert.
                odrTargetDetail = ds.Tables("tblSupplierReturnDetail").Rows.Find(odrSource("ProductID"))
                If odrTargetDetail Is Nothing Then
                    ds.Tables("tblSupplierReturnDetail").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                Else
                    odrTargetDetail.ItemArray = odrSource.ItemArray
                End If
            Next
            For Each odrSource In odrCurrentDetailModified
                odrTargetDetail = ds.Tables("tblSupplierReturnDetail").Rows.Find(odrSource("ProductID"))
                If odrTargetDetail Is Nothing Then
                    ds.Tables("tblSupplierReturnDetail").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                Else
                    odrTargetDetail.ItemArray = odrSource.ItemArray
                End If
            Next
            For Each odrSource In odrCurrentDetailUnModified
                odrTargetDetail = ds.Tables("tblSupplierReturnDetail").Rows.Find(odrSource("ProductID"))
                If odrTargetDetail Is Nothing Then
                    ds.Tables("tblSupplierReturnDetail").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                Else
                    odrTargetDetail.ItemArray = odrSource.ItemArray
                End If
            Next

            ' Items are matched without a key: a trackable item by its TrackableItemID and any
            ' other item by ProductID. The first match is overwritten, and when nothing matches
            ' the saved row is added.
            For Each odrSource In odrCurrentItemAdded
                ' Trackable items are single pieces, so each needs its own match, while a
                ' non-trackable product has one item row.
                If Convert.ToBoolean(odrSource.Item("bTrackable")) Then
                    If ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & odrSource("TrackableItemID")).Length > 0 Then
                        odrTargetItem = ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & odrSource("TrackableItemID"))(0)
                        odrTargetItem.ItemArray = odrSource.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                    End If
                Else
                    If ds.Tables("tblSupplierReturnItem").Select("ProductID=" & odrSource("ProductID")).Length > 0 Then
                        odrTargetItem = ds.Tables("tblSupplierReturnItem").Select("ProductID=" & odrSource("ProductID"))(0)
                        odrTargetItem.ItemArray = odrSource.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                    End If
                End If
            Next

            For Each odrSource In odrCurrentItemModified
                If Convert.ToBoolean(odrSource.Item("bTrackable")) Then
                    If ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & odrSource("TrackableItemID")).Length > 0 Then
                        odrTargetItem = ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & odrSource("TrackableItemID"))(0)
                        odrTargetItem.ItemArray = odrSource.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                    End If
                Else
                    If ds.Tables("tblSupplierReturnItem").Select("ProductID=" & odrSource("ProductID")).Length > 0 Then
                        odrTargetItem = ds.Tables("tblSupplierReturnItem").Select("ProductID=" & odrSource("ProductID"))(0)
                        odrTargetItem.ItemArray = odrSource.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                    End If
                End If
            Next

            ' Loops run in the order added, modified, then saved-returned. Each snapshot row is in
            ' only one of these sets, because a row has one state.
            For Each odrSource In odrCurrentItemUnModified
                If Convert.ToBoolean(odrSource.Item("bTrackable")) Then
                    If ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & odrSource("TrackableItemID")).Length > 0 Then
                        odrTargetItem = ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & odrSource("TrackableItemID"))(0)
                        odrTargetItem.ItemArray = odrSource.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                    End If
                Else
                    If ds.Tables("tblSupplierReturnItem").Select("ProductID=" & odrSource("ProductID")).Length > 0 Then
                        odrTargetItem = ds.Tables("tblSupplierReturnItem").Select("ProductID=" & odrSource("ProductID"))(0)
                        odrTargetItem.ItemArray = odrSource.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(odrSource.ItemArray, LoadOption.Upsert)
                    End If
                End If
            Next

        Catch oexp As Exception
            MessageBox.Show(oexp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
