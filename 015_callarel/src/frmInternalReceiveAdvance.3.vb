' Lets the user find a product line in the received-products DataSet handed in by the caller, show
' it in a product grid, and then show either its trackable item rows or its non-trackable
' quantities. The constructor keeps the caller's DataSet and product ID, and in actual-cost mode
' adds a TotalActualCost column. The search path runs SearchProduct, then the barcode or
' product-code lookup, then FilterProductLine, BindProductGrid and SelectFirstRowOfProductGrid.
' FillProductMoreInfo then reads the row for miProductID and picks the panel to show. The lookups
' and mdsCache must be loaded before a search, and Option Compare Text makes plain string
' comparisons here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmInternalReceiveAdvance
    Inherits callarel.frmBase

    ''' <summary>
    ''' Set only from the constructor argument. When True, the constructor makes sure the product
    ''' and GRN detail tables carry a decimal TotalActualCost column.
    ''' </summary>
    Dim mbActualCost As Boolean = False

    ''' <summary>
    ''' One handler serves the product code box and both filter combos, so pressing Enter in any of
    ''' them applies the filter. Any exception is shown in a message box and is not passed on.
    ''' </summary>
    Private Sub txtProductCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp, cmbProductCategory.KeyUp, cmbDepartment.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                Me.ApplyFilter()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Tag holds the filter mode, 0 for simple and 1 for advanced. Each click flips it, relabels
    ''' the link and resizes the filter panel.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAdvance.LinkClicked

        If lblAdvance.Tag = 0 Then
            lblAdvance.Tag = 1
            lblAdvance.Text = TranslateText("<< Simple", "")
            ' A height of 100 shows the extra filter rows, and switching back to 50 hides them
            ' again without clearing their values.
            pnlFilterContainer.Height = 100
        Else
            lblAdvance.Tag = 0
            lblAdvance.Text = TranslateText("Advanced >>", "")
            pnlFilterContainer.Height = 50
        End If


    End Sub
    ''' <summary>
    ''' The DataSet is a reference type, so mdsReceivedProducts is the caller's own DataSet. Rows
    ''' and columns changed by this form are therefore visible to the caller after it closes.
    ''' </summary>
    Public Sub New(ByVal iProductID As Integer, ByRef dsReceivedProducts As DataSet, Optional ByVal bActualCost As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdsReceivedProducts = dsReceivedProducts
        miProductID = iProductID
        mbActualCost = bActualCost

        ' A missing table is skipped without error. The Contains check avoids the
        ' DuplicateNameException that Columns.Add throws when the same DataSet is passed in a
        ' second time.
        If mbActualCost Then
            If Not mdsReceivedProducts.Tables("tblProductList") Is Nothing Then
                If Not mdsReceivedProducts.Tables("tblProductList").Columns.Contains("TotalActualCost") Then
                    Dim dccost As New DataColumn("TotalActualCost")
                    ' Existing rows get DBNull in the new column until something assigns a cost.
                    dccost.DataType = Type.GetType("System.Decimal")
                    mdsReceivedProducts.Tables("tblProductList").Columns.Add(dccost)
                End If
            End If
            If Not mdsReceivedProducts.Tables("tblGRNDetail") Is Nothing Then
                If Not mdsReceivedProducts.Tables("tblGRNDetail").Columns.Contains("TotalActualCost") Then
                    Dim dccost As New DataColumn("TotalActualCost")
                    dccost.DataType = Type.GetType("System.Decimal")
                    mdsReceivedProducts.Tables("tblGRNDetail").Columns.Add(dccost)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one lookup DataSet from two service calls, so both combos bind to tables of the same
    ''' DataSet. Any failure is shown and leaves the combos partly bound.
    ''' </summary>
    Private Function LoadLookups()
        Try
            mdsLookUp = New DataSet
            'fill table1 of dataset1 with product category information 
            mdsLookUp.Merge(oWS.ProductCategoryList(-1, cSession.DealerCode))
            'fill table2 of dataset1 with department information 
            mdsLookUp.Merge(oWS.DepartmentList(cSession.DealerCode))

            ' Creates an "<Any>" row with ID 0 for the category combo.
            Dim dr As DataRow = mdsLookUp.Tables("tblProductCategory").NewRow
            With dr
                .Item("ProductCategoryID") = 0
                .Item("Name") = "<Any>"
            End With
            ' InsertAt(…, 0) puts "<Any>" first, so it is the combo's initial selection once the
            ' table is bound.
            mdsLookUp.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
            'bind the category details of product category information 
            With cmbProductCategory
                ' With ValueMember set, SelectedValue returns the ProductCategoryID, which is 0
                ' when "<Any>" is chosen.
                .DataSource = mdsLookUp.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With


            'add the "<Any>" option to the department details
            Dim drNew As DataRow = mdsLookUp.Tables("tblDepartment").NewRow
            ' Uses the same "<Any>"/0 pattern as the category combo, so both filters default to no
            ' restriction on the same value.
            With drNew
                .Item("DepartmentID") = 0
                .Item("Name") = "<Any>"
            End With
            ' This row goes in at index 0 for the same reason as the category row.
            mdsLookUp.Tables("tblDepartment").Rows.InsertAt(drNew, 0)
            'bind the department information
            With cmbDepartment
                .DataSource = mdsLookUp.Tables("tblDepartment")
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Copies three session cache tables into a form-local DataSet. Merge is used because a
    ''' DataTable that already belongs to the session DataSet cannot be added to a second one.
    ''' SearchProductByBarcode reads tblProductBarcode from here, so this must run before any
    ''' search.
    ''' </summary>
    Private Sub LoadTablesFromCache()

        Try
            mdsCache = New DataSet
            'merge product barcode cache into local dataset
            mdsCache.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            'merge prouduct class cache into local dataset
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            'merge trackable item cache into local dataset
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableItem"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps only the tblTrackableFormat table from the returned DataSet. On failure the field
    ''' keeps its previous value.
    ''' </summary>
    Private Sub LoadTrackableFormats()

        Try
            mdtTrackableFormatAll = oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' AutoGenerateColumns is off, so only the columns defined on the grid are shown. The loop
    ''' gives each known column its binding and layout and hides every other column. The method runs
    ''' again after each successful filter, so these settings are reapplied every time.
    ''' </summary>
    Private Function BindProductGrid()
        Try
            mCommon.GridStyling(dgvProductDetails)
            dgvProductDetails.Width = 729
            dgvProductDetails.AllowUserToAddRows = False
            dgvProductDetails.AllowUserToDeleteRows = False
            dgvProductDetails.AutoGenerateColumns = False
            dgvProductDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProductDetails.ReadOnly = True
            dgvProductDetails.MultiSelect = False
            mbsProducts = New BindingSource
            ' The grid is bound to the DataView itself, which is the object the BindingSource
            ' wraps. Later calls therefore pick up the new dvData that FilterProductLine creates.
            mbsProducts.DataSource = dvData
            dgvProductDetails.DataSource = mbsProducts.DataSource

            ' Columns are matched by their Name, and Option Compare Text makes that match
            ' case-insensitive.
            For Each col As DataGridViewColumn In dgvProductDetails.Columns
                Select Case col.Name
                    Case "ProductCode"
                        col.Width = 90
                        col.DataPropertyName = "ProductCode"
                        col.HeaderText = "Product Code"
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Case "SupplierProductCode"
                        col.DataPropertyName = "SupplierProductCode"
                        col.HeaderText = "Supplier Product Code"
                        col.Width = 90
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True

                    Case "Manufacturer"
                        col.DataPropertyName = "Manufacturer"
                        col.HeaderText = "Manufacturer"
                        col.Width = 120
                    Case "ProductName"
                        col.DataPropertyName = "ProductName"
                        col.HeaderText = "Description"
                        col.Width = 170
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Case "ProductCategory"
                        col.DataPropertyName = "ProductCategory"
                        col.HeaderText = "Product Category"
                        col.Width = 150
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Case "OrderQuantity"
                        col.DataPropertyName = "OrderQuantity"
                        col.HeaderText = "Quantity Despatched"
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QTYReceived"
                        col.DataPropertyName = "QTYReceived"
                        col.HeaderText = "Quantity Received"
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QtyRejected"
                        col.DataPropertyName = "QtyRejected"
                        col.HeaderText = "Quantity Rejected"
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QtyDisregarded"
                        col.DataPropertyName = "QtyDisregarded"
                        col.HeaderText = "Quantity Disregarded"
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "QtyOutstanding"
                        col.DataPropertyName = "QtyOutstanding"
                        col.HeaderText = "Quantity Outstanding"
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "ProductPrice"
                        ' CType throws InvalidCastException if this column is not a text box
                        ' column. The outer Catch reports it, and the columns after it in the loop
                        ' stay unstyled.
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = "Product Price"
                            .DataPropertyName = "ProductPrice"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' The custom format prints the session currency symbol before a number
                            ' with at least one integer digit and two decimals. For example, with
                            ' "$", 1234.5 shows as "$1234.50" and 0.456 shows as "$0.46".
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        End With

                    Case "Total"
                        With CType(col, DataGridViewTextBoxColumn)
                            .Width = 80
                            .HeaderText = "Total"
                            .DataPropertyName = "Total"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        End With

                    Case "TotalReceived"
                        col.DataPropertyName = "TotalReceived"
                        col.HeaderText = "Total Quantity Received"
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "TotalRejected"
                        col.DataPropertyName = "TotalRejected"
                        col.HeaderText = "Total Quantity Rejected"
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "TotalDisregarded"
                        col.DataPropertyName = "TotalDisregarded"
                        col.HeaderText = "Total Quantity Disregarded"
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' The column stays bound but hidden, so its value can still be read from the
                    ' bound row.
                    Case "bNotInPO"
                        col.DataPropertyName = "bNotInPO"
                        col.Visible = False

                    ' Any column not listed above is hidden.
                    Case Else
                        col.Visible = False
                End Select
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Resolves mstrBarcode to a product, first through the barcode cache and then as a product
    ''' code. Either success overwrites miProductID and narrows sFilter to that product. For
    ''' example, a filter of "ProductCategoryID=3" with the product resolved to 42 becomes
    ''' "ProductCategoryID=3 AND ProductID=42". An empty filter becomes "ProductID=42".
    ''' </summary>
    Private Sub SearchProduct(ByVal sFilter As String)

        Try
            ' If the barcode lookup throws, it shows the error and returns False, so the
            ' product-code lookup is still tried.
            If SearchProductByBarcode() Then
                If sFilter = "" Then
                    sFilter = "ProductID=" & miProductID
                Else
                    sFilter = sFilter & " AND ProductID=" & miProductID
                End If
                FilterProductLine(sFilter)
            ElseIf SearchProductByProductCode() Then
                If sFilter = "" Then
                    sFilter = "ProductID=" & miProductID
                Else
                    sFilter = sFilter & " AND ProductID=" & miProductID
                End If
                FilterProductLine(sFilter)
            Else
                ' Neither lookup matched, so no filter is applied and the grid is left as it was.
                MessageBox.Show("Cannot find product lines for the given data.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The first matching cache row sets miProductID as a side effect. The result is False when
    ''' nothing matches or the lookup fails.
    ''' </summary>
    Private Function SearchProductByBarcode() As Boolean
        'searches the product using the given product barcode
        Try
            'does the given barcode exist in product barcode cache?
            If mdsCache.Tables("tblProductBarcode").Select("Barcode='" & mstrBarcode & "'").Length > 0 Then
                'retrieve the product by barcode
                Dim drProduct As DataRow = mdsCache.Tables("tblProductBarcode").Select("Barcode='" & mstrBarcode & "'")(0)
                'get the product id of the given product
                miProductID = drProduct.Item("ProductID")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Only products in this receipt's own product list can match here, unlike the barcode cache,
    ''' which covers every cached barcode.
    ''' </summary>
    Private Function SearchProductByProductCode() As Boolean
        Try
            'does the given code exist as a product code in the received product list?
            If mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & mstrBarcode & "'").Length > 0 Then
                'retrieve the product by product code
                Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductCode='" & mstrBarcode & "'")(0)
                'get the product id of the given product
                miProductID = drProduct.Item("ProductID")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Builds a fresh DataView over the product list for each search. CurrentRows leaves out
    ''' deleted rows, and an empty sort string keeps the table's row order.
    ''' </summary>
    Private Sub FilterProductLine(ByVal sFilter As String)


        Try
            'using the filter criteria set in the filter combo boxes in the top bind the dataview
            dvData = New DataView(mdsReceivedProducts.Tables("tblProductList"), sFilter, "", DataViewRowState.CurrentRows)

            ' When nothing matches, the user is told, the filter is cleared through the
            ' clear-filter handler, and the old grid binding is kept.
            If dvData.Count = 0 Then
                MessageBox.Show("Cannot find product lines for the given filter criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Reset the filter and start searching again
                btnClearFilter_Click(Nothing, Nothing)
                Exit Sub
            Else
                ' The grid is bound first so that a first row exists to be selected.
                BindProductGrid()
                SelectFirstRowOfProductGrid()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the detail area for miProductID, which must already exist in tblProductList. Otherwise
    ''' Select(…)(0) throws and the error is shown. It also stores ProductClassID and
    ''' DespatchDetailID for the selected line.
    ''' </summary>
    Private Sub FillProductMoreInfo()

        Try
            'retrieve product details from the hidden delivery dataset
            Dim drProduct As DataRow = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0)
            'get the product class id of the indicated product
            miProductClassID = drProduct.Item("ProductClassID")
            'get the delivery detail id of the indicated product
            miDespatchDetailID = drProduct.Item("DespatchDetailID")


            ' For trackable products, the item rows in Table1 are narrowed to this despatch detail
            ' and shown in the trackable panel, with the "All" option selected.
            If drProduct.Item("bTrackable") Then

                '***If the product is trackable***
                'get the trackable information of all items in the order detail
                Dim sFilter As String = "DespatchDetailID = " & miDespatchDetailID
                'bind the new trackable information grid
                BindTrackable(sFilter)
                pnlNonTrackable.Visible = False
                pnlTrackable.Visible = True
                rbtnAll.Checked = True

            Else

                '***If the product is not trackable***'
                pnlTrackable.Visible = False
                pnlNonTrackable.Visible = True
                lblOrderedQty.Text = drProduct.Item("OrderQuantity")
                lblReceivedQty.Text = drProduct.Item("QTYReceived")
                lblRejectedQty.Text = drProduct.Item("QtyRejected")
                ' The net quantity is received minus rejected, floored at zero. For example, 10
                ' received and 3 rejected gives 7, while 2 received and 5 rejected gives 0.
                txtNTUndoReceive.Text = IIf(drProduct.Item("QTYReceived") - drProduct.Item("QtyRejected") < 0, 0, drProduct.Item("QTYReceived") - drProduct.Item("QtyRejected"))
                ' The reject box starts from the same net quantity as the undo-receive box.
                txtNTReject.Text = IIf(drProduct.Item("QTYReceived") - drProduct.Item("QtyRejected") < 0, 0, drProduct.Item("QTYReceived") - drProduct.Item("QtyRejected"))
                ' The undo-reject box starts at the full rejected quantity.
                txtNTUndoReject.Text = drProduct.Item("QtyRejected")
                'to color the grids and padlock the not-trackable ones
            End If
            ' Runs for both trackable and non-trackable products, after the panels have been
            ' switched.
            ColourGridRows()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the trackable grid to the Table1 rows matching sFilter. Edits are allowed but rows
    ''' cannot be added or removed through the view. The grid's columns are rebuilt from Table1's
    ''' schema on every call.
    ''' </summary>
    Private Function BindTrackable(ByVal sFilter As String)

        Dim iX As Integer

        Try
            ' A new view is created for each call, so an earlier filter does not carry over.
            dv = New DataView(mdsReceivedProducts.Tables("Table1"), sFilter, "", DataViewRowState.CurrentRows)
            dgvTrackableInfo.DataSource = dv
            dv.AllowDelete = False
            dv.AllowEdit = True
            dv.AllowNew = False

            'Add new columns
            With dgvTrackableInfo

                'Bind the datasource to the datagrid.
                .DataSource = dv

                'Clear all columns
                .Columns.Clear()

                'Dynmically add columns
                For iX = 0 To mdsReceivedProducts.Tables("Table1").Columns.Count - 1
                    ' Every data column becomes a read-only text column whose header is the
                    ' column's Caption. Only "Selected" becomes an editable check box, and Option
                    ' Compare Text makes this name test case-insensitive.
                    If mdsReceivedProducts.Tables("Table1").Columns(iX).ColumnName <> "Selected" Then
                        Dim oCol As New DataGridViewTextBoxColumn
                        oCol.Name = mdsReceivedProducts.Tables("Table1").Columns(iX).ColumnName
                        oCol.DataPropertyName = mdsReceivedProducts.Tables("Table1").Columns(iX).ColumnName
                        oCol.HeaderText = mdsReceivedProducts.Tables("Table1").Columns(iX).Caption
                        oCol.ReadOnly = True
                        .Columns.Add(oCol)
                    Else
                        Dim oCol As New DataGridViewCheckBoxColumn
                        oCol.Name = "Selected"
                        oCol.DataPropertyName = "Selected"
                        oCol.ReadOnly = False
                        .Columns.Add(oCol)
                    End If

                Next
            End With

            'Call own formatting
            mCommon.GridStyling(dgvTrackableInfo)
            ' Shared styling is applied after the columns are rebuilt, because Columns.Clear
            ' throws away any styling applied earlier.
            mCommon.GridStylingSetEditableColor(dgvTrackableInfo)

            'Show the relevant data
            Me.ShowRelevantFields()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class
