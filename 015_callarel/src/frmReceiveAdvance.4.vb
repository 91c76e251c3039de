' Manages the product-line grid of a goods-receiving form and the detail panels for the selected
' line. SearchProduct turns mstrBarcode into miProductID, first by barcode and then by product
' code. It then passes a ProductID filter to FilterProductLine, which rebuilds dvData, rebinds the
' grid through a fresh mbsProducts and selects the first row. Selecting a row sets miProductID and
' calls FillProductMoreInfo, which sets miProductClassID and miPODetailID. For a trackable line it
' binds the trackable grid and the batch-number list; otherwise it fills the quantity fields.
' Option Compare Text makes the string comparisons here, including Select Case on column names,
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveAdvance
    Inherits frmBase

#Region "Binding Grids"

#Region "Product Detail Grid"

    ''' <summary>
    ''' Binds the product grid to a new BindingSource over the current dvData, so dvData must be
    ''' assigned first. The grid's own columns are configured by Name. Any column not named below is
    ''' hidden, and the grid is read-only with single full-row selection.
    ''' </summary>
    Private Function BindProductGrid()
        Try

            GridStyling(dgvProductDetails)
            dgvProductDetails.Width = 729
            dgvProductDetails.AllowUserToAddRows = False
            dgvProductDetails.AllowUserToDeleteRows = False
            ' With auto-generation off, the grid keeps only the columns it already has. The loop
            ' below sets their bindings and looks but adds no columns.
            dgvProductDetails.AutoGenerateColumns = False

            dgvProductDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProductDetails.ReadOnly = True
            dgvProductDetails.MultiSelect = False

            ' A new BindingSource is made on every call. Callers must therefore read
            ' mbsProducts.Current only after this runs, as SelectFirstRowOfProductGrid does.
            mbsProducts = New BindingSource

            mbsProducts.DataSource = dvData

            dgvProductDetails.DataSource = mbsProducts

            For Each column As DataGridViewColumn In dgvProductDetails.Columns
                Select Case column.Name
                    Case "ProductCode"
                        column.Width = 90
                        column.DataPropertyName = "ProductCode"
                        column.HeaderText = "Product Code"
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Case "SupplierProductCode"
                        column.DataPropertyName = "SupplierProductCode"
                        column.HeaderText = "Supplier Product Code"
                        column.Width = 90
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True

                    Case "Manufacturer"
                        column.DataPropertyName = "Manufacturer"
                        column.HeaderText = "Manufacturer"
                        column.Width = 120

                    Case "ProductName"
                        column.DataPropertyName = "ProductName"
                        column.HeaderText = "Description"
                        column.Width = 170
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Case "ProductCategory"
                        column.DataPropertyName = "ProductCategory"
                        column.HeaderText = "Product Category"
                        column.Width = 150
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Case "OrderQuantity"
                        column.DataPropertyName = "OrderQuantity"
                        column.HeaderText = "Quantity Ordered"
                        column.Width = 55
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QTYReceived"
                        column.DataPropertyName = "QTYReceived"
                        column.HeaderText = "Quantity Received"
                        column.Width = 60
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QtyRejected"
                        column.DataPropertyName = "QtyRejected"
                        column.HeaderText = "Quantity Rejected"
                        column.Width = 60
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QtyDisregarded"
                        column.DataPropertyName = "QtyDisregarded"
                        column.HeaderText = "Quantity Disregarded"
                        column.Width = 75
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QtyOutstanding"
                        column.DataPropertyName = "QtyOutstanding"
                        column.HeaderText = "Quantity Outstanding"
                        column.Width = 75
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "ProductPrice"
                        Dim colProductPrice As DataGridViewTextBoxColumn = column
                        colProductPrice.Width = 70
                        colProductPrice.HeaderText = "Product Price"
                        colProductPrice.DataPropertyName = "ProductPrice"
                        colProductPrice.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' The session currency symbol is put in front of a fixed two-decimal
                        ' pattern. With a symbol of "£", a price of 12.5 shows as "£12.50" and 3
                        ' shows as "£3.00".
                        colProductPrice.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                    Case "Total"
                        Dim colTotal As DataGridViewTextBoxColumn = column
                        colTotal.Width = 80
                        colTotal.HeaderText = "Total"
                        colTotal.DataPropertyName = "Total"
                        colTotal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        colTotal.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                    Case "TotalReceived"
                        column.DataPropertyName = "TotalReceived"
                        column.HeaderText = "Total Quantity Received"
                        column.Width = 60
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "TotalRejected"
                        column.DataPropertyName = "TotalRejected"
                        column.HeaderText = "Total Quantity Rejected"
                        column.Width = 60
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "TotalDisregarded"
                        column.DataPropertyName = "TotalDisregarded"
                        column.HeaderText = "Total Quantity Disregarded"
                        column.Width = 75
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Unlike the Case Else columns, this hidden column is still bound to its
                    ' field, so the row's flag stays readable through the grid cell.
                    Case "bNotInPO"
                        column.DataPropertyName = "bNotInPO"
                        column.Visible = False

                    ' Hides every grid column whose name is not listed above.
                    Case Else
                        column.Visible = False

                End Select
            Next

            GridStylingSetEditableColor(dgvProductDetails)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' sFilter is a DataView row-filter expression, and the resolved ProductID is ANDed onto it.
    ''' With ID 42, an empty sFilter becomes "ProductID=42", and "QtyOutstanding &gt; 0" becomes
    ''' "QtyOutstanding &gt; 0 AND ProductID=42". If neither lookup matches, a message is shown and
    ''' the grid is left as it was.
    ''' </summary>
    Private Sub SearchProduct(ByVal sFilter As String)
        Try
            ' The barcode lookup returns False when it catches an error, so an exception there
            ' still falls through to the product-code lookup.
            If SearchProductByBarcode() = True Then
                If sFilter = "" Then
                    sFilter = "ProductID=" & miProductID
                Else
                    sFilter = sFilter & " AND ProductID=" & miProductID
                End If
                FilterProductLine(sFilter)
            Else
                If SearchProductByProductCode() = True Then
                    If sFilter = "" Then
                        sFilter = "ProductID=" & miProductID
                    Else
                        sFilter = sFilter & " AND ProductID=" & miProductID
                    End If
                    FilterProductLine(sFilter)
                Else
                    MessageBox.Show("Cannot find product lines for the given data.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up mstrBarcode in the cached barcode table and, on a hit, sets miProductID from the
    ''' first matching row. Single quotes are doubled for the filter syntax, so an input of AB'1
    ''' becomes the expression Barcode='AB''1'.
    ''' </summary>
    Private Function SearchProductByBarcode() As Boolean
        Dim row As DataRow
        Try
            If mdsCache.Tables("tblProductBarcode").Select("Barcode='" & Replace(mstrBarcode, "'", "''") & "'").Length > 0 Then
                row = mdsCache.Tables("tblProductBarcode").Select("Barcode='" & Replace(mstrBarcode, "'", "''") & "'")(0)
                miProductID = CInt(row("ProductID"))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' After the message, execution reaches the end of the function, so it returns the
            ' Boolean default, False.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Treats the same mstrBarcode input as a product code. It searches tblProductList, the table
    ''' the product grid is built from, so a hit is a product line already in this list.
    ''' </summary>
    Private Function SearchProductByProductCode() As Boolean
        Dim row As DataRow
        Try
            If mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & Replace(mstrBarcode, "'", "''") & "'").Length > 0 Then
                row = mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & Replace(mstrBarcode, "'", "''") & "'")(0)
                miProductID = CInt(row("ProductID"))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Replaces dvData with a view over tblProductList holding only current rows, so deleted rows
    ''' are left out. On an empty result the filter is reset through the clear-filter handler.
    ''' Otherwise the grid is rebound and its first row becomes the detail source.
    ''' </summary>
    Private Sub FilterProductLine(ByVal sFilter As String)
        Try
            dvData = New DataView(mdsReceivedProducts.Tables("tblProductList"), sFilter, "", DataViewRowState.CurrentRows)

            If dvData.Count = 0 Then
                MessageBox.Show("Cannot find product lines for the given filter criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The click handler is called directly, with Nothing for both the sender and the
                ' event arguments.
                btnClearFilter_Click(Nothing, Nothing)
            Else
                BindProductGrid()
                ' SelectFirstRowOfProductGrid checks tblProductList rather than dvData. Here
                ' dvData has at least one row, so grid row 0 exists.
                SelectFirstRowOfProductGrid()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first tblProductList row whose ProductID equals miProductID. If there is no match,
    ''' indexing (0) throws, and the error is shown by the catch below. The row's class and PO
    ''' detail IDs are stored for the trackable lookups. The row's bTrackable flag decides which
    ''' panel is shown.
    ''' </summary>
    Private Sub FillProductMoreInfo()
        Try
            Dim row As DataRow
            row = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
            miProductClassID = CInt(row("ProductClassID"))
            miPODetailID = CInt(row("PurchaseOrderDetailID"))

            If CBool(row("bTrackable")) = True Then
                ' Trackable rows in Table1 are tied to the PO line through PODetailID. The same
                ' filter therefore drives both the item grid and the batch list.
                Dim sFilter As String = "PODetailID = " & miPODetailID
                BindTrackable(sFilter)
                pnlNonTrackable.Visible = False
                pnlTrackable.Visible = True
                rbtnAll.Checked = True
                BindBatchNumber(sFilter)
            Else
                pnlTrackable.Visible = False
                pnlNonTrackable.Visible = True
                lblOrderedQty.Text = row("OrderQuantity")
                lblReceivedQty.Text = row("QTYReceived")
                lblRejectedQty.Text = row("QtyRejected")
                ' The defaults for undo-receive and reject are the received quantity minus the
                ' rejected quantity, floored at zero. For example, received 10 and rejected 3
                ' gives 7, while received 2 and rejected 5 gives 0. IIf evaluates both branches,
                ' and the arithmetic is done on the late-bound Object values of the row.
                txtNTUndoReceive.Text = IIf(row("QTYReceived") - row("QtyRejected") < 0, 0, row("QTYReceived") - row("QtyRejected"))
                txtNTReject.Text = IIf(row("QTYReceived") - row("QtyRejected") < 0, 0, row("QTYReceived") - row("QtyRejected"))
                txtNTUndoReject.Text = row("QtyRejected")
            End If

            ' Runs for both trackable and non-trackable lines, after the panels are filled.
            ColourGridRows()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the batch combo with the distinct BatchNumber values from the Table1 rows that match
    ''' sFilter. Rows with batches A, A and B give the choices A and B. The view is built over a
    ''' copy of Table1, so the combo's source is a separate table. Errors go to the caller rather
    ''' than being shown here.
    ''' </summary>
    Private Sub BindBatchNumber(ByVal sFilter As String)
        Dim dt As DataTable
        Dim dv As DataView
        Try
            dt = New DataTable
            dv = New DataView(mdsReceivedProducts.Tables("Table1").Copy, sFilter, "", DataViewRowState.CurrentRows)
            dt = dv.ToTable(True, "BatchNumber")
            With cmbBatchNumber
                .DataSource = dt
                .DisplayMember = "BatchNumber"
            End With
            ' The batch checkbox is unchecked on every rebind, whatever it showed for the previous
            ' product line.
            chkBatchNumber.Checked = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Trackbale Detail Grid"

    ''' <summary>
    ''' Points the form-level dv at Table1 rows that match sFilter. The rows are sorted by TempID
    ''' ascending and then TrackableItemID descending. The view allows edits but not adds or
    ''' deletes. Columns are rebuilt from Table1's schema: one read-only text column per field,
    ''' except "Selected", which becomes an editable checkbox. These columns get names but no
    ''' DataPropertyName here; ShowRelevantFields assigns the bindings.
    ''' </summary>
    Private Function BindTrackable(ByVal sFilter As String)
        Dim iRptr As Integer
        Try
            dv = New DataView(mdsReceivedProducts.Tables("Table1"), sFilter, "", DataViewRowState.CurrentRows)
            dgvTrackableInfo.DataSource = dv
            With dv
                .AllowDelete = False
                ' The view is over Table1 itself, not a copy, so ticking a Selected checkbox
                ' writes into the shared Table1 rows.
                .AllowEdit = True
                .AllowNew = False
                .Sort = "TempID,TrackableItemID DESC"
            End With
            With dgvTrackableInfo
                .DataSource = dv
                ' Drops any existing columns, including any the grid generated when DataSource was
                ' assigned, so only the columns built below remain.
                .Columns.Clear()
                For iRptr = 0 To mdsReceivedProducts.Tables("Table1").Columns.Count - 1
                    If mdsReceivedProducts.Tables("Table1").Columns(iRptr).ColumnName <> "Selected" Then
                        Dim col As New DataGridViewTextBoxColumn
                        col.Name = mdsReceivedProducts.Tables("Table1").Columns(iRptr).ColumnName
                        ' A DataColumn's Caption equals its ColumnName unless it was set
                        ' separately. These headers are overwritten later in ShowRelevantFields.
                        col.HeaderText = mdsReceivedProducts.Tables("Table1").Columns(iRptr).Caption
                        col.ReadOnly = True
                        .Columns.Add(col)
                    Else
                        Dim col As New DataGridViewCheckBoxColumn
                        col.Name = "Selected"
                        col.ReadOnly = False
                        .Columns.Add(col)
                    End If

                Next
            End With

            GridStyling(dgvTrackableInfo)
            GridStylingSetEditableColor(dgvTrackableInfo)

            ShowRelevantFields()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Decides which trackable-grid columns are shown, using the trackable formats of the product
    ''' class in miProductClassID, so that ID must be set first. First every column is hidden, made
    ''' read-only and given an empty header. Then the fixed columns are restored by name. Finally,
    ''' any column whose name equals one of the class's TrackableFormatID values is shown and headed
    ''' with that format's Name. For example, if the class has format 7, column "7" appears. If the
    ''' cache table is absent, the method returns before hiding anything.
    ''' </summary>
    Private Sub ShowRelevantFields()
        Try

            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub

            Dim rowsProductClassTrackable() As DataRow = mdsCache.Tables("tblProductClassTracking").Select("ProductClassID =" & miProductClassID)

            For Each col As DataGridViewColumn In dgvTrackableInfo.Columns
                col.ReadOnly = True
                col.Visible = False
                col.HeaderText = ""
            Next

            For Each column As DataGridViewColumn In dgvTrackableInfo.Columns
                Select Case column.Name
                    Case "TempID"
                        column.Visible = False
                        column.ReadOnly = True
                        column.DataPropertyName = "TempID"
                        column.HeaderText = "TempID"
                    Case "TrackableItemID"
                        column.Visible = False
                        column.ReadOnly = True
                        column.DataPropertyName = "TrackableItemID"
                        column.HeaderText = "TrackableItemID"

                    Case "ItemStatusName"
                        column.Width = 75
                        column.ReadOnly = True
                        column.Visible = True
                        column.HeaderText = "Status"
                        column.DataPropertyName = "ItemStatusName"

                    Case "Selected"
                        column.Width = 40
                        column.ReadOnly = False
                        column.Visible = True
                        column.DataPropertyName = "Selected"
                        ' DisplayIndex 0 puts the checkbox first, whatever position "Selected" has
                        ' in Table1.
                        column.DisplayIndex = 0
                    Case "BatchNumber"
                        column.Width = 90
                        column.ReadOnly = True
                        column.Visible = True
                        column.HeaderText = "Batch Number"
                        column.DataPropertyName = "BatchNumber"
                End Select
                For i As Integer = 0 To rowsProductClassTrackable.Length - 1
                    ' The class's trackable formats are matched to grid columns by comparing the
                    ' format ID, as a string, with the column name.
                    If CStr(rowsProductClassTrackable(i).Item("TrackableFormatID")) = column.Name Then
                        column.ReadOnly = True
                        column.Visible = True
                        column.Width = 125
                        ' The first format row with this ID supplies the header. If there is none,
                        ' indexing (0) throws, the catch below shows the error, and the remaining
                        ' columns keep the hidden state from the first pass.
                        Dim columnName = mdtTrackableFormatAll.Select("TrackableFormatID=" & rowsProductClassTrackable(i).Item("TrackableFormatID"))(0)
                        column.HeaderText = columnName("Name")
                        column.DataPropertyName = CStr(rowsProductClassTrackable(i).Item("TrackableFormatID"))
                    End If
                Next
            Next

            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub

            dgvTrackableInfo.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Selects grid row 0 and loads its details. It returns without doing anything if
    ''' tblProductList is missing or has no rows.
    ''' </summary>
    Public Sub SelectFirstRowOfProductGrid()
        Try
            If IsNothing(mdsReceivedProducts.Tables("tblProductList")) Then
                Exit Sub
            End If

            If mdsReceivedProducts.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            dgvProductDetails.Rows(0).Selected = True
            ' Moving the current cell also moves the BindingSource's current position, so
            ' mbsProducts.Current on the next line is row 0's DataRowView.
            dgvProductDetails.CurrentCell = dgvProductDetails.Rows(0).Cells("ProductCode")

            Dim DRV As DataRowView = mbsProducts.Current

            ' Only the ProductID is taken from the grid row. FillProductMoreInfo then looks the
            ' line up again in tblProductList by that ID.
            miProductID = DRV("ProductID")

            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as SelectFirstRowOfProductGrid, but for the last grid row. Because adding rows is
    ''' disabled, the last row is always a data row and not the new-row placeholder. With zero rows
    ''' the index is -1, which throws, and the catch below shows the error.
    ''' </summary>
    Public Sub SelectLastRowOfProductGrid()
        Try

            dgvProductDetails.Rows(dgvProductDetails.Rows.Count - 1).Selected = True
            dgvProductDetails.CurrentCell = dgvProductDetails.Rows(dgvProductDetails.Rows.Count - 1).Cells("ProductCode")

            Dim DRV As DataRowView = mbsProducts.Current

            miProductID = DRV("ProductID")

            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
