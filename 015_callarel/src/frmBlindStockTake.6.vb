' Handles scanning products into a blind stock take and laying out the details grid.
' AddProductToGrid takes the product row found for a scan and checks its department with
' DepartmentMatched. ProductExists decides whether to add a new pair of rows or to count against
' an existing one. New pairs go into dtStockTakeDetail, the stored detail, and dtDetailDisplay,
' the grid data, and both rows share the negative-going iStockTakeDetailID counter. GridInitialize
' resets dgvDetails, and GridDraw then styles, hides and orders whatever columns exist, so it must
' run after the columns are in place. Option Strict Off lets DataRow and combo values convert
' implicitly throughout.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Calritro.View.UserControls
Imports Calritro.View.Common

Partial Public Class frmBlindStockTake
    Inherits frmBase

#Region "VARIABLES"
#End Region

    ''' <summary>
    ''' Only drProduct(0) is read, so the array must hold at least one row with ProductID,
    ''' bTrackable, DepartmentID, ProductCategoryID, ProductCode and Name. For a non-trackable
    ''' product each scan adds 1 to ScannedQty. For a trackable product the header row is created
    ''' with ScannedQty 0, and repeat scans only reselect it.
    ''' </summary>
    Private Sub AddProductToGrid(ByVal drProduct() As DataRow)
        Try
            Dim bTrackable As Boolean
            Dim iDeaprtmentID As Integer = 0
            Dim iProductCategoryID As Integer = 0
            Dim iProductID As Integer

            ' These values convert implicitly, so a DBNull in any of the four columns throws an
            ' InvalidCastException, which the Catch passes up to the caller.
            iProductID = drProduct(0).Item("ProductID")
            bTrackable = drProduct(0).Item("bTrackable")
            iDeaprtmentID = drProduct(0).Item("DepartmentID")
            iProductCategoryID = drProduct(0).Item("ProductCategoryID")

            If bTrackable = False Then
                ' A product whose department is not among the checked departments gets the failure
                ' sound and changes nothing. On a match, the success sound plays before either
                ' adding a row or incrementing an existing one.
                If DepartmentMatched(iDeaprtmentID) = True Then
                    PlayAudio(True)
                    ' The match is keyed on product, current item status and, when bin/bulk is
                    ' expanded and chosen, container. The same product scanned under a different
                    ' status or container therefore gets its own row.
                    If ProductExists(iProductID) = False Then
                        'add product to stockTakeDetail datatable
                        Dim drStockTakeDetail As DataRow
                        ' The detail row and the display row get the same StockTakeDetailID, which
                        ' is how SetSelecteRow finds the grid row for a detail and how the two
                        ' tables stay paired.
                        drStockTakeDetail = dtStockTakeDetail.NewRow
                        drStockTakeDetail.Item("StockTakeDetailID") = iStockTakeDetailID
                        drStockTakeDetail.Item("StockTakeID") = iBlindStockTakeID
                        drStockTakeDetail.Item("ProductID") = iProductID
                        ' IIf evaluates both arms, but SelectedValue is only used when the status
                        ' list has items; an empty list stores status 1.
                        drStockTakeDetail.Item("ItemStatusID") = IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1)
                        drStockTakeDetail.Item("ScannedQty") = 1
                        drStockTakeDetail.Item("SystemQty") = 0
                        drStockTakeDetail.Item("DiscrepancyTypeID") = 1

                        drStockTakeDetail.Item("CreatedUserID") = cSession.LogedInEmployeeID

                        ' Bin/bulk index 0 leaves ContainerID and ActualBinBulk untouched. Index 1
                        ' means explicitly no container (DBNull and "None"). Index 2 and above
                        ' stores the chosen container. ProductExists and the filter below use the
                        ' same mapping, so later scans find this row.
                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                            If cmbBinBulk.SelectedIndex = 1 Then
                                drStockTakeDetail.Item("ContainerID") = System.DBNull.Value
                                drStockTakeDetail.Item("ActualBinBulk") = "None"
                            Else
                                drStockTakeDetail.Item("ContainerID") = cmbBinBulk.SelectedValue
                                drStockTakeDetail.Item("ActualBinBulk") = cmbBinBulk.Text
                            End If
                        End If

                        ' With an empty location list the location columns keep the row's
                        ' defaults.
                        If cmbLocation2.Items.Count > 0 Then
                            drStockTakeDetail.Item("LocationID") = cmbLocation2.SelectedValue
                            drStockTakeDetail.Item("LocationName") = cmbLocation2.Text
                        End If

                        dtStockTakeDetail.Rows.Add(drStockTakeDetail)

                        'add product to Detail grid datatable
                        Dim drDetailDisplay As DataRow
                        drDetailDisplay = dtDetailDisplay.NewRow
                        drDetailDisplay.Item("StockTakeDetailID") = iStockTakeDetailID
                        drDetailDisplay.Item("StockTakeID") = iBlindStockTakeID
                        drDetailDisplay.Item("ProductID") = iProductID
                        drDetailDisplay.Item("ScannedQty") = 1
                        drDetailDisplay.Item("SystemQty") = 0
                        drDetailDisplay.Item("DiscrepancyTypeID") = 1
                        ' bHeader = 1 marks this display row as the product's header line; the
                        ' increment for repeat scans only updates header rows.
                        drDetailDisplay.Item("bHeader") = 1

                        drDetailDisplay.Item("ProductCode") = drProduct(0).Item("ProductCode")
                        drDetailDisplay.Item("ProductName") = drProduct(0).Item("Name")
                        drDetailDisplay.Item("ProductCategory") = GetProductCategoryName(iProductCategoryID)
                        ' The fallback text "In Stock" pairs with the fallback ItemStatusID 1 set
                        ' below, so display text and ID agree when the status list is empty.
                        drDetailDisplay.Item("Status") = IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.Text, "In Stock")
                        drDetailDisplay.Item("bTrackable") = 0
                        drDetailDisplay.Item("bSelect") = 0
                        drDetailDisplay.Item("StockTakeItemID") = 0
                        drDetailDisplay.Item("ItemStatusID") = IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1)

                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                            If cmbBinBulk.SelectedIndex = 1 Then
                                drDetailDisplay.Item("ContainerID") = System.DBNull.Value
                                drDetailDisplay.Item("ActualBinBulk") = "None"
                            Else
                                drDetailDisplay.Item("ContainerID") = cmbBinBulk.SelectedValue
                                drDetailDisplay.Item("ActualBinBulk") = cmbBinBulk.Text
                            End If
                        End If

                        If cmbLocation2.Items.Count > 0 Then
                            drDetailDisplay.Item("LocationID") = cmbLocation2.SelectedValue
                            drDetailDisplay.Item("LocationName") = cmbLocation2.Text
                        End If

                        dtDetailDisplay.Rows.Add(drDetailDisplay)
                        ' Selection runs after the row is added, because SetSelecteRow searches
                        ' the grid's rows by StockTakeDetailID and would find nothing earlier.
                        SetGridImage()
                        SetSelecteRow(iStockTakeDetailID, 0)
                        ' The counter moves on only after both rows have used it. For example,
                        ' rows added with -1 leave -2 for the next new product.
                        iStockTakeDetailID -= 1
                    Else
                        ' Rebuilds the condition ProductExists just matched, so the same row is
                        ' found. For product 42, status 3 and bin/bulk index 4 with container 7,
                        ' the filter becomes "ProductID=42 And ItemStatusID =3 AND ContainerID=7".
                        ' At index 0 no container condition is added, and the first matching row
                        ' of any container is counted.
                        Dim sFilter As String = "ProductID=" & iProductID & " And ItemStatusID =" & IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1)
                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex = 1 Then
                            sFilter = sFilter & " AND ISNULL(ContainerID,0)=0"
                        ElseIf bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 1 Then
                            sFilter = sFilter & " AND ContainerID=" & cmbBinBulk.SelectedValue
                        End If
                        Dim drItem() As DataRow = dtStockTakeDetail.Select(sFilter, Nothing, DataViewRowState.CurrentRows)
                        If drItem.Length > 0 Then
                            ' A DBNull quantity counts as 0, so the first increment gives 1. CInt
                            ' is needed because IIf returns Object.
                            drItem(0).Item("ScannedQty") = CInt(IIf(IsDBNull(drItem(0).Item("ScannedQty")), 0, drItem(0).Item("ScannedQty"))) + 1
                            SetSelecteRow(drItem(0).Item("StockTakeDetailID"), 0)
                        End If
                        ' Display rows carry the same ProductID, ItemStatusID and ContainerID as
                        ' their detail rows, so the same filter plus bHeader = 1 picks the header
                        ' line whose Actual Quantity mirrors the detail count.
                        Dim drHeader() As DataRow = dtDetailDisplay.Select(sFilter & " And bHeader = 1", Nothing, DataViewRowState.CurrentRows)
                        If drHeader.Length > 0 Then
                            drHeader(0).Item("ScannedQty") = CInt(IIf(IsDBNull(drHeader(0).Item("ScannedQty")), 0, drHeader(0).Item("ScannedQty"))) + 1
                        End If
                    End If
                Else
                    PlayAudio(False)
                End If
            Else
                ' The trackable branch ignores the status selection when adding: rows are always
                ' stored with ItemStatusID 1 and shown as "In Stock".
                If DepartmentMatched(iDeaprtmentID) = True Then
                    PlayAudio(True)
                    If ProductExists(iProductID) = False Then
                        'add product to stockTakeDetail datatable
                        Dim drStockTakeDetail As DataRow
                        drStockTakeDetail = dtStockTakeDetail.NewRow
                        drStockTakeDetail.Item("StockTakeDetailID") = iStockTakeDetailID
                        drStockTakeDetail.Item("StockTakeID") = iBlindStockTakeID
                        drStockTakeDetail.Item("ProductID") = iProductID
                        drStockTakeDetail.Item("ItemStatusID") = 1
                        ' The header starts at 0 rather than 1, unlike the non-trackable branch,
                        ' and nothing in this method raises it on later scans.
                        drStockTakeDetail.Item("ScannedQty") = 0
                        drStockTakeDetail.Item("SystemQty") = 0
                        drStockTakeDetail.Item("DiscrepancyTypeID") = 1
                        drStockTakeDetail.Item("CreatedUserID") = cSession.LogedInEmployeeID

                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                            If cmbBinBulk.SelectedIndex = 1 Then
                                drStockTakeDetail.Item("ContainerID") = System.DBNull.Value
                                drStockTakeDetail.Item("ActualBinBulk") = "None"
                            Else
                                drStockTakeDetail.Item("ContainerID") = cmbBinBulk.SelectedValue
                                drStockTakeDetail.Item("ActualBinBulk") = cmbBinBulk.Text
                            End If
                        End If

                        If cmbLocation2.Items.Count > 0 Then
                            drStockTakeDetail.Item("LocationID") = cmbLocation2.SelectedValue
                            drStockTakeDetail.Item("LocationName") = cmbLocation2.Text
                        End If

                        dtStockTakeDetail.Rows.Add(drStockTakeDetail)

                        'add product to Detail grid datatable
                        Dim drDetailDisplay As DataRow
                        drDetailDisplay = dtDetailDisplay.NewRow
                        drDetailDisplay.Item("StockTakeDetailID") = iStockTakeDetailID
                        drDetailDisplay.Item("StockTakeID") = iBlindStockTakeID
                        drDetailDisplay.Item("ProductID") = iProductID
                        drDetailDisplay.Item("ScannedQty") = 0
                        drDetailDisplay.Item("SystemQty") = 0
                        drDetailDisplay.Item("DiscrepancyTypeID") = 1
                        drDetailDisplay.Item("bHeader") = 1

                        drDetailDisplay.Item("ProductCode") = drProduct(0).Item("ProductCode")
                        drDetailDisplay.Item("ProductName") = drProduct(0).Item("Name")
                        drDetailDisplay.Item("ProductCategory") = GetProductCategoryName(iProductCategoryID)
                        drDetailDisplay.Item("Status") = "In Stock"
                        ' bTrackable = 1 on the display row distinguishes this header from the
                        ' non-trackable ones added above.
                        drDetailDisplay.Item("bTrackable") = 1
                        drDetailDisplay.Item("bSelect") = 0
                        drDetailDisplay.Item("StockTakeItemID") = 0
                        drDetailDisplay.Item("ItemStatusID") = 1

                        If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 0 Then
                            If cmbBinBulk.SelectedIndex = 1 Then
                                drDetailDisplay.Item("ContainerID") = System.DBNull.Value
                                drDetailDisplay.Item("ActualBinBulk") = "None"
                            Else
                                drDetailDisplay.Item("ContainerID") = cmbBinBulk.SelectedValue
                                drDetailDisplay.Item("ActualBinBulk") = cmbBinBulk.Text
                            End If
                        End If

                        If cmbLocation2.Items.Count > 0 Then
                            drDetailDisplay.Item("LocationID") = cmbLocation2.SelectedValue
                            drDetailDisplay.Item("LocationName") = cmbLocation2.Text
                        End If

                        dtDetailDisplay.Rows.Add(drDetailDisplay)
                        SetGridImage()
                        SetSelecteRow(iStockTakeDetailID, 0)
                        iStockTakeDetailID -= 1
                    Else
                        ' An already-present trackable product only moves the selection to the
                        ' first status-1 detail row; no quantity changes and no container
                        ' condition applies.
                        Dim drItem() As DataRow = dtStockTakeDetail.Select("ProductID=" & iProductID & "And ItemStatusID =1", Nothing, DataViewRowState.CurrentRows)
                        If drItem.Length > 0 Then
                            SetSelecteRow(drItem(0).Item("StockTakeDetailID"), 0)
                        End If
                    End If
                Else
                    PlayAudio(False)
                End If
            End If

        Catch ex As Exception
            ' Errors here go to the caller, whereas the grid and event methods below show them in
            ' a MsgBox.
            Throw ex
        End Try
    End Sub

    'when the deaprtment of the scanned product in the department of the setup, returns TRUE, else returns FALSE
    Private Function DepartmentMatched(ByVal iDepatmentID As Integer) As Boolean
        ' Compares against each checked department's Field1, parsed as an integer, and stops at
        ' the first match. Integer.Parse throws if Field1 is not numeric. With nothing checked,
        ' the result is False and every scan is rejected.
        DepartmentMatched = False
        For Each itm As cListItems In chkListProductDepartments.CheckedItems
            If iDepatmentID = Integer.Parse(itm.Field1) Then
                DepartmentMatched = True
                Exit For
            End If
        Next
    End Function

    'check wether the product exists in the current stockTake, if yes -> returns true, no -> returns false  
    Private Function ProductExists(ByVal iProductID As Integer) As Boolean
        ' Picks one of three filters: product plus status when bin/bulk is not expanded or its
        ' index is 0, plus an empty-container condition at index 1, and plus a specific
        ' ContainerID at index 2 and above. The status falls back to 1 when the status list is
        ' empty.
        ProductExists = False

        Dim dr() As DataRow
        If Not bExpandBinBulk Then
            ' SelectedValue is concatenated straight into the filter text, so it must be numeric
            ' for DataTable.Select to parse the expression.
            dr = dtStockTakeDetail.Select("ProductID=" & iProductID & " AND ItemStatusID=" & IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1), Nothing, DataViewRowState.CurrentRows)
        Else
            If bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex = 1 Then
                ' ISNULL(ContainerID,0)=0 matches rows whose container is DBNull or 0, which
                ' covers the "None" rows written when index 1 is chosen.
                dr = dtStockTakeDetail.Select("ProductID=" & iProductID & " AND ISNULL(ContainerID,0)=0 AND ItemStatusID=" & IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1), Nothing, DataViewRowState.CurrentRows)
            ElseIf bExpandBinBulk AndAlso cmbBinBulk.SelectedIndex > 1 Then
                dr = dtStockTakeDetail.Select("ProductID=" & iProductID & " AND ContainerID=" & cmbBinBulk.SelectedValue & " AND ItemStatusID=" & IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1), Nothing, DataViewRowState.CurrentRows)
            Else
                dr = dtStockTakeDetail.Select("ProductID=" & iProductID & " AND ItemStatusID=" & IIf(cmbItemStatus.Items.Count > 0, cmbItemStatus.SelectedValue, 1), Nothing, DataViewRowState.CurrentRows)
            End If
        End If

        ' Any number of matching current rows gives True; deleted rows are excluded by
        ' DataViewRowState.CurrentRows.
        If dr.Length > 0 Then ProductExists = True
    End Function

    ''' <summary>
    ''' Like ProductExists, but takes the status as an argument and keys on the selected location
    ''' instead of a container.
    ''' </summary>
    Private Function ProductHeaderExists(ByVal iProductID As Integer, ByVal iItemStatusID As Integer) As Boolean
        ProductHeaderExists = False
        ' An empty location list counts as location 0, which matches rows stored with no
        ' location.
        Dim dr() As DataRow = dtStockTakeDetail.Select("ProductID=" & iProductID & " And ItemStatusID =" & iItemStatusID & " AND ISNULL(LocationID,0)=" & IIf(cmbLocation2.Items.Count > 0, cmbLocation2.SelectedValue, 0), Nothing, DataViewRowState.CurrentRows)
        If dr.Length > 0 Then ProductHeaderExists = True
    End Function

    Private Function GetProductCategoryName(ByVal iProductCatgoryID As Integer) As String
        ' Returns an empty string when the ID is 0 or negative, when the lookup set or table is
        ' absent, when no category matches, or when the matched Name is DBNull. Otherwise it uses
        ' the first match.
        GetProductCategoryName = ""
        If iProductCatgoryID > 0 AndAlso Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblProductCategory") Is Nothing Then
            Dim drCategories() As DataRow
            drCategories = dsLookups.Tables("tblProductCategory").Select("ProductCategoryID =" & iProductCatgoryID)
            If drCategories.Length > 0 Then GetProductCategoryName = IIf(IsDBNull(drCategories(0).Item("Name")), "", drCategories(0).Item("Name"))
        End If
    End Function

    ''' <summary>
    ''' Has two modes. With both IDs non-zero, it selects the first row matching both. With only a
    ''' detail ID, it selects the first row with that detail ID. A zero detail ID selects nothing.
    ''' DBNull cells count as 0, so rows without an item ID match the call with item ID 0.
    ''' </summary>
    Private Overloads Sub SetSelecteRow(ByVal iStockTakeDetailID As Integer, ByVal iStockTakeItemID As Integer)
        'exit if no rows in grid
        If dgvDetails.Rows.Count <= 0 Then Exit Sub
        If iStockTakeDetailID <> 0 And iStockTakeItemID <> 0 Then
            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                ' A row is skipped unless both its detail ID and item ID equal the arguments; the
                ' loop stops at the first row that passes.
                If CInt(IIf(IsDBNull(dgvRow.Cells("StockTakeDetailID").Value), 0, dgvRow.Cells("StockTakeDetailID").Value)) <> iStockTakeDetailID OrElse CInt(IIf(IsDBNull(dgvRow.Cells("StockTakeItemID").Value), 0, dgvRow.Cells("StockTakeItemID").Value)) <> iStockTakeItemID Then Continue For
                dgvRow.Selected = True
                Exit For
            Next
        ElseIf iStockTakeDetailID <> 0 And iStockTakeItemID = 0 Then
            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                If CInt(IIf(IsDBNull(dgvRow.Cells("StockTakeDetailID").Value), 0, dgvRow.Cells("StockTakeDetailID").Value)) <> iStockTakeDetailID Then Continue For
                ' The row is deselected first so that setting Selected is a real change even when
                ' the row was already selected.
                If dgvRow.Selected Then dgvRow.Selected = False
                dgvRow.Selected = True
                Exit For
            Next
        End If
    End Sub

    Private Sub GridInitialize(Optional ByVal bCompleted As Boolean = False)
        Try
            ' Clearing both rows and columns removes any earlier layout, including the Collaps
            ' column GridDraw adds, so GridDraw can add it again without a duplicate.
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            ' Single, full-row selection is what SetSelecteRow relies on to highlight exactly one
            ' scanned line.
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = False
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Catch ex As Exception
            ' Errors are shown to the user rather than rethrown, so a failed setup leaves the grid
            ' partly configured.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub GridDraw()
        Try
            Dim bbSelect As Boolean = False
            ' System Quantity, Discrepancy, Discrepancy Type and the select box are shown only
            ' when discrepancy viewing is allowed and the take is completed; otherwise the count
            ' stays blind.
            If bAllowToViewDiscripencyDetails = True AndAlso bCompleted = True Then bbSelect = True

            'assign styles for header cells
            Dim dgvCellStyleHeaderDefault, dgvCellStyleHeaderRight, dgvCellStyleHeaderCenter As DataGridViewCellStyle
            dgvCellStyleHeaderDefault = New DataGridViewCellStyle
            ' Each header style is a clone of the grid's default, so changing its alignment does
            ' not alter the shared default or the other two styles.
            dgvCellStyleHeaderDefault = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            dgvCellStyleHeaderDefault.Alignment = DataGridViewContentAlignment.TopLeft

            dgvCellStyleHeaderRight = New DataGridViewCellStyle
            dgvCellStyleHeaderRight = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            dgvCellStyleHeaderRight.Alignment = DataGridViewContentAlignment.TopRight

            dgvCellStyleHeaderCenter = New DataGridViewCellStyle
            dgvCellStyleHeaderCenter = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            dgvCellStyleHeaderCenter.Alignment = DataGridViewContentAlignment.TopCenter

            Dim dgvCellCenter As DataGridViewCellStyle
            dgvCellCenter = New DataGridViewCellStyle
            dgvCellCenter = dgvDetails.DefaultCellStyle.Clone
            dgvCellCenter.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Only the named columns are configured; Case Else hides every other column, such as
            ' the ID and flag columns.
            For Each col As DataGridViewColumn In dgvDetails.Columns
                Select Case col.Name
                    Case "bSelect"
                        col.Width = 25
                        col.HeaderText = ""
                        ' The select box stays editable until the stock take reaches
                        ' ReviewCompleted.
                        If tStockTakeStatus = StockTakeStatus.ReviewCompleted Then
                            col.ReadOnly = True
                        Else
                            col.ReadOnly = False
                        End If

                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                        col.Visible = bbSelect
                    Case "ProductCode"
                        col.Width = 200
                        col.HeaderText = "Product Code"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                    Case "ProductName"
                        col.Width = 200
                        col.HeaderText = "Product Name"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                    Case "ProductCategory"
                        col.Width = 150
                        col.HeaderText = "Product Category"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                    Case "Status"
                        col.Width = 75
                        col.HeaderText = "Status"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                    Case "SystemQty"
                        col.Width = 65
                        col.HeaderText = "System Quantity"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderRight
                        col.Visible = bbSelect
                    Case "ScannedQty"
                        col.Width = 65
                        col.HeaderText = "Actual Quantity"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderRight
                    Case "Discrepancy"
                        col.Width = 80
                        col.HeaderText = "Discrepancy"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderRight
                        col.Visible = bbSelect
                    Case "DiscrepancyType"
                        col.Width = 75
                        col.HeaderText = "Discrepancy Type"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                        col.Visible = bbSelect
                    Case "LocationName"
                        col.Width = 100
                        col.HeaderText = "Location"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                    Case "ActualBinBulk"
                        col.Width = 100
                        col.HeaderText = "Actual Bin/Bulk"
                        col.ReadOnly = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                        ' With bin/bulk not expanded, the column is hidden (a width below its minimum would throw).
                        If Not bExpandBinBulk Then
                            col.Visible = False
                        End If
                    Case "Note"
                        col.Width = 120
                        col.HeaderText = "Note"
                        col.ReadOnly = True
                        col.Visible = True
                        col.HeaderCell.Style = dgvCellStyleHeaderDefault
                        If Not bCompleted Then
                            col.Visible = False
                        End If
                    Case Else
                        col.Visible = False
                End Select
            Next

            'add collapse and expand button
            Dim imgCouloumn As New DataGridViewImageColumn
            imgCouloumn.Width = 25
            imgCouloumn.ReadOnly = False
            imgCouloumn.HeaderText = ""
            imgCouloumn.Name = "Collaps"
            dgvDetails.Columns.Add(imgCouloumn)
            ' Columns("name") returns Nothing for a missing column, so every name used below must
            ' exist. Otherwise a NullReferenceException ends up in the Catch, and the remaining
            ' orders and the sort-mode loop are skipped. In-progress takes show ScannedQty at 8;
            ' completed takes put SystemQty at 8 and move ScannedQty to 9.
            If Not bCompleted Then
                dgvDetails.Columns("Collaps").DisplayIndex = 1
                dgvDetails.Columns("ProductCode").DisplayIndex = 2
                dgvDetails.Columns("ProductName").DisplayIndex = 3
                dgvDetails.Columns("ProductCategory").DisplayIndex = 4
                dgvDetails.Columns("ProductCode").Width = 200
                dgvDetails.Columns("Status").DisplayIndex = 5
                dgvDetails.Columns("ScannedQty").DisplayIndex = 8
                dgvDetails.Columns("LocationName").DisplayIndex = 6
                dgvDetails.Columns("ActualBinBulk").DisplayIndex = 7
                dgvDetails.Columns("Note").DisplayIndex = 9
            Else
                dgvDetails.Columns("bSelect").DisplayIndex = 0
                dgvDetails.Columns("Collaps").DisplayIndex = 1
                dgvDetails.Columns("ProductCode").DisplayIndex = 2
                dgvDetails.Columns("ProductName").DisplayIndex = 3
                dgvDetails.Columns("ProductCategory").DisplayIndex = 4
                dgvDetails.Columns("Status").DisplayIndex = 5
                dgvDetails.Columns("SystemQty").DisplayIndex = 8
                dgvDetails.Columns("ScannedQty").DisplayIndex = 9
                dgvDetails.Columns("Discrepancy").DisplayIndex = 10
                dgvDetails.Columns("DiscrepancyType").DisplayIndex = 11
                dgvDetails.Columns("LocationName").DisplayIndex = 6
                dgvDetails.Columns("ActualBinBulk").DisplayIndex = 7
                dgvDetails.Columns("Note").DisplayIndex = 14
            End If
            ' Sorting is turned off for every column, including Collaps, so clicking a header
            ' never reorders the rows.
            For Each col As DataGridViewColumn In dgvDetails.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbSite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.SelectedIndexChanged
        Try
            ' Rebinding is skipped until the form has finished loading, so selection changes
            ' during load do not reload locations. Afterwards the first location is selected
            ' whenever the rebound list has any entries.
            If bFormLoaded Then
                BindLocation()
                If cmbLocation.Items.Count > 0 Then cmbLocation.SelectedIndex = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
