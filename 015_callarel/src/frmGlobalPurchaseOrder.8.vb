' Builds the purchase order details grid and fills it. GridDraw lays out the columns of
' dgvDetails. The prepare methods turn the per-site rows of tblGlobalPurchaseOrderDetail into a
' display table grouped by ProductID, where AddRowsToDisplay writes one summed header row per
' product followed by one child row per site. GridDraw also stores the VAT-exclusion system
' setting in SysSettingPOCreationgWithoutVAT, and ExcludeVATSettings reads it for each display row
' it builds. Option Compare Text makes string comparisons here ignore case, so the Select Case
' entry "QtyONOrder" still matches a column named "QtyOnOrder".
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>
    ''' Styles columns that already exist in dgvDetails, so the grid must be bound before this runs.
    ''' It then appends three unbound columns, fixes the display order of all of them and turns
    ''' sorting off.
    ''' </summary>
    Private Sub GridDraw()
        Try
            ''''header style for left allign
            Dim CellStyleHeaderLeft As New DataGridViewCellStyle()
            ' Each header style is a clone of the grid's header default, so changing its alignment
            ' leaves the grid default and the other header styles untouched.
            CellStyleHeaderLeft = dgvDetails.ColumnHeadersDefaultCellStyle.Clone()

            CellStyleHeaderLeft.Alignment = DataGridViewContentAlignment.TopLeft

            ''header style for right allign
            Dim CellStyleHeaderRight As New DataGridViewCellStyle()
            CellStyleHeaderRight = dgvDetails.ColumnHeadersDefaultCellStyle.Clone()
            CellStyleHeaderRight.Alignment = DataGridViewContentAlignment.TopRight

            ''header style for vat allign
            Dim CellStyleHeaderVAT As New DataGridViewCellStyle()
            CellStyleHeaderVAT = dgvDetails.ColumnHeadersDefaultCellStyle.Clone()
            CellStyleHeaderVAT.Alignment = DataGridViewContentAlignment.TopCenter

            ' One right-aligned body style shared by the quantity columns; they all receive this
            ' same instance, so any later change to it would show on every one of them.
            Dim cellstyle As New DataGridViewCellStyle()
            cellstyle = dgvDetails.DefaultCellStyle.Clone()
            cellstyle.Alignment = DataGridViewContentAlignment.MiddleRight

            For Each DataColumn As DataGridViewColumn In dgvDetails.Columns
                ' Any column whose name is not listed below is hidden by Case Else. That includes
                ' the ASN columns, which still get a display index further down.
                Select Case DataColumn.Name

                    Case "ProductCode"
                        DataColumn.Width = 80
                        ' In site mode the child rows put the site code in this column
                        ' (AddRowsToDisplay writes SiteCode into ProductCode), hence the combined
                        ' header.
                        If IsCreateForSite Then
                            DataColumn.HeaderText = "Product Code / Site"
                        Else
                            DataColumn.HeaderText = "Product Code"
                        End If
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft

                    Case "Name"
                        DataColumn.Width = 150
                        If IsCreateForSite Then
                            DataColumn.HeaderText = "Name"

                        Else
                            DataColumn.HeaderText = "Name / SaleOrder Ref"
                        End If
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft
                    Case "SuggestedOrderQty"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "Proposed Quantity"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle
                        'SuggestedOrderQuantity  كميه

                    Case "SupplierCost"
                        ' The implicit cast needs the bound column to be a
                        ' DataGridViewTextBoxColumn; any other column type throws
                        ' InvalidCastException, which the Catch below reports.
                        Dim tColumn As DataGridViewTextBoxColumn = DataColumn
                        tColumn.Width = 65
                        tColumn.HeaderText = "Product Price"
                        tColumn.HeaderCell.Style = CellStyleHeaderRight
                        ' A clone is used because the next line sets Format, and changing the
                        ' shared cellstyle would give the quantity columns a currency format too.
                        tColumn.DefaultCellStyle = cellstyle.Clone
                        ' The currency symbol becomes a literal prefix of the pattern, so a cost
                        ' of 12.5 shows as the symbol followed by 12.50.
                        tColumn.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        tColumn.MaxInputLength = 15

                    Case "PurchaseQty"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "Purchase Quantity"
                        ' PurchaseQty is the only column here explicitly made editable;
                        ' SupplierCost and Note keep whatever ReadOnly setting the bound column
                        ' already had.
                        DataColumn.ReadOnly = False
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle

                    Case "Total"
                        Dim tColumn As DataGridViewTextBoxColumn = DataColumn
                        tColumn.Width = 70
                        tColumn.HeaderText = "Total"
                        tColumn.ReadOnly = True
                        ' The header style is cloned because the next line turns wrapping off,
                        ' which would otherwise affect every right-aligned header sharing the
                        ' style.
                        tColumn.HeaderCell.Style = CellStyleHeaderRight.Clone
                        tColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.False
                        tColumn.DefaultCellStyle = cellstyle.Clone
                        tColumn.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"

                    Case "SupplierName"
                        DataColumn.Width = 100
                        DataColumn.HeaderText = "Supplier"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft

                    Case "CheapestSupplier"
                        DataColumn.Width = 150
                        DataColumn.HeaderText = "Cheapest Supplier / Price"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft

                    Case "QtyInStock"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "In Stock Quantity"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle


                    Case "QtyONOrder"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "On Order Quantity"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle

                    Case "QtyInTransit"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "In Transit Quantity"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle

                    Case "QtyONBackorder"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "Back Order Quantity"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle

                    Case "QtyAllocated"
                        DataColumn.Width = 65
                        DataColumn.HeaderText = "Allocated Quantity"
                        DataColumn.ReadOnly = True
                        DataColumn.HeaderCell.Style = CellStyleHeaderRight
                        DataColumn.DefaultCellStyle = cellstyle

                    Case "Note"
                        DataColumn.Width = 70
                        DataColumn.HeaderText = "Note"
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft

                    ' DeliveryAddress, DeliveryMethod and SupplierID are configured but hidden, so
                    ' their values stay in the grid's rows without being shown.
                    Case "DeliveryAddress"
                        DataColumn.Width = 200
                        DataColumn.HeaderText = "Delivery Address"
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft
                        DataColumn.Visible = False


                    Case "DeliveryMethod"
                        DataColumn.Width = 200
                        DataColumn.HeaderText = "Delivery Method"
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft
                        DataColumn.Visible = False


                    Case "SupplierID"
                        DataColumn.Width = 200
                        DataColumn.HeaderText = "Supplier ID"
                        DataColumn.HeaderCell.Style = CellStyleHeaderLeft
                        DataColumn.Visible = False


                    Case Else
                        DataColumn.Visible = False
                End Select
            Next
            ' The unbound columns are added after the loop, so Case Else never hides them.
            Dim imgColum As New DataGridViewImageColumn
            imgColum.Width = 25
            imgColum.ReadOnly = False
            imgColum.HeaderText = ""
            imgColum.Name = "Collaps"

            dgvDetails.Columns.Add(imgColum)

            Dim buttonSupplierColumn = New DataGridViewDisableButtonColumn()
            buttonSupplierColumn.Width = 25
            buttonSupplierColumn.HeaderText = ""
            buttonSupplierColumn.ReadOnly = False
            buttonSupplierColumn.FlatStyle = FlatStyle.Standard
            buttonSupplierColumn.Name = "btnSupplier"
            ' With UseColumnTextForButtonValue set, every button in the column shows this text
            ' instead of a cell value.
            buttonSupplierColumn.Text = "..."
            buttonSupplierColumn.UseColumnTextForButtonValue = True
            dgvDetails.Columns.Add(buttonSupplierColumn)

            Dim checkboxExlcudeVatColumn = New DataGridViewCheckBoxColumn()
            checkboxExlcudeVatColumn.Width = 40
            checkboxExlcudeVatColumn.HeaderText = "Exclude VAT"
            checkboxExlcudeVatColumn.ReadOnly = False
            checkboxExlcudeVatColumn.HeaderCell.Style = CellStyleHeaderLeft
            checkboxExlcudeVatColumn.Name = "chkExcludeVAT"
            dgvDetails.Columns.Add(checkboxExlcudeVatColumn)

            ' If SystemSettings is Nothing or has no row with SystemSettingID 1042, the flag keeps
            ' its previous value. CBool throws if that row's Value cannot be converted to Boolean.
            If cSession.SystemSettings IsNot Nothing AndAlso
            cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042").Length > 0 Then
                SysSettingPOCreationgWithoutVAT = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042")(0)("Value"))
            End If
            ' The system setting alone decides whether the Exclude VAT column is shown; the user
            ' right below only decides whether it can be edited.
            If SysSettingPOCreationgWithoutVAT = False Then
                checkboxExlcudeVatColumn.Visible = False
            Else
                checkboxExlcudeVatColumn.Visible = True
            End If

            Dim IsRightAllowedtoViewPurchasePriceChange As Boolean = False
            ' The Boolean returned for right 10027 is kept in bPOwithoutVATAllowed and makes the
            ' checkbox column editable or read-only.
            bPOwithoutVATAllowed = CheckUserRight(10027, IsRightAllowedtoViewPurchasePriceChange, False)
            If Not bPOwithoutVATAllowed Then
                checkboxExlcudeVatColumn.ReadOnly = True
            Else
                checkboxExlcudeVatColumn.ReadOnly = False

            End If
            ' This block runs after the three columns are added because it references them by
            ' name. Every name must exist in the grid, otherwise the lookup yields Nothing, the
            ' assignment throws, and the Catch skips the sort-mode loop and GridColor.
            dgvDetails.Columns("Collaps").DisplayIndex = 0
            dgvDetails.Columns("ProductCode").DisplayIndex = 1
            dgvDetails.Columns("Name").DisplayIndex = 2
            dgvDetails.Columns("SuggestedOrderQty").DisplayIndex = 3
            dgvDetails.Columns("SupplierCost").DisplayIndex = 4
            dgvDetails.Columns("PurchaseQty").DisplayIndex = 5
            dgvDetails.Columns("Total").DisplayIndex = 6
            dgvDetails.Columns("SupplierName").DisplayIndex = 7
            dgvDetails.Columns("chkExcludeVAT").DisplayIndex = 8
            dgvDetails.Columns("btnSupplier").DisplayIndex = 9
            dgvDetails.Columns("CheapestSupplier").DisplayIndex = 10
            dgvDetails.Columns("QtyInStock").DisplayIndex = 11
            dgvDetails.Columns("QtyOnOrder").DisplayIndex = 12
            dgvDetails.Columns("QtyInTransit").DisplayIndex = 13
            dgvDetails.Columns("QtyONBackorder").DisplayIndex = 14
            dgvDetails.Columns("QtyAllocated").DisplayIndex = 15
            dgvDetails.Columns("Note").DisplayIndex = 16
            dgvDetails.Columns("DeliveryAddress").DisplayIndex = 17
            dgvDetails.Columns("DeliveryMethod").DisplayIndex = 18
            dgvDetails.Columns("SupplierID").DisplayIndex = 19
            dgvDetails.Columns("ASNStoreCode").DisplayIndex = 20
            dgvDetails.Columns("ASNFileKey").DisplayIndex = 21
            dgvDetails.Columns("ASNProductCode").DisplayIndex = 22
            dgvDetails.Columns("ASNOrderNumber").DisplayIndex = 23

            ' Sorting is disabled on every column, the added ones included, so the rows stay in
            ' display-table order with each header row directly above its site rows.
            For Each column As DataGridViewColumn In dgvDetails.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            GridColor()

        Catch ex As Exception
            ' Any failure while laying out the grid is shown to the user and the remaining layout
            ' steps are skipped.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Adds to dtDispalyProductDetails any products from the source table that it does not yet
    ''' contain, without clearing it, so rows already shown for a product are kept as they are.
    ''' </summary>
    Public Sub PrepareDetailsForDisplay()
        If (dsProductDetails IsNot Nothing AndAlso _
                   dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") IsNot Nothing AndAlso
                   dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Count > 0) Then
            If (dtDispalyProductDetails Is Nothing) Then
                ' Clone copies only the schema, so the display table starts empty but has every
                ' source column.
                dtDispalyProductDetails = dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Clone
            End If
            ' Example: source rows for product 5 at sites A and B, then product 7 at site A. The
            ' first row adds the whole product 5 group, the second finds product 5 already present
            ' and is skipped, and the third adds product 7.
            For Each BatchDetailsDV As DataRow In dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows
                Dim dvSelectedSerial() As DataRow
                ' The filter is built by concatenation and relies on ProductID being numeric; a
                ' missing ProductID leaves an incomplete expression that Select rejects.
                dvSelectedSerial = dtDispalyProductDetails.Select("ProductID =" & BatchDetailsDV("ProductID"))
                If (dvSelectedSerial.Length <= 0) Then
                    Dim BatchDetailsROW() As DataRow
                    ' Collects every source row for this product, one per site, so the whole group
                    ' is added at once.
                    BatchDetailsROW = dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Select("ProductID =" & BatchDetailsDV("ProductID"))
                    ' Site mode uses the header-plus-sites layout; otherwise the rows go to
                    ' AddRowsToDisplaySO.
                    If (IsCreateForSite) Then
                        AddRowsToDisplay(BatchDetailsROW)
                    Else
                        AddRowsToDisplaySO(BatchDetailsROW)
                    End If
                End If
            Next
        Else
            ' An empty or missing source empties the display table but keeps the same table
            ' object.
            If (dtDispalyProductDetails IsNot Nothing AndAlso _
                dtDispalyProductDetails.Rows.Count > 0) Then
                dtDispalyProductDetails.Rows.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same grouping as PrepareDetailsForDisplay, but for search results: existing display rows are
    ''' cleared first, and every group is added with the site layout whatever IsCreateForSite is.
    ''' </summary>
    Public Sub PrepareDetailsForDisplayAutoSearch()
        If (dsProductDetails IsNot Nothing AndAlso _
                   dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") IsNot Nothing AndAlso _
                   dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Count > 0) Then
            If (dtDispalyProductDetails Is Nothing) Then
                dtDispalyProductDetails = dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Clone
            Else
                ' Clearing first makes the new search result replace the previous one instead of
                ' being merged into it.
                dtDispalyProductDetails.Rows.Clear()
            End If
            For Each BatchDetailsDV As DataRow In dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows
                Dim dvSelectedSerial() As DataRow
                dvSelectedSerial = dtDispalyProductDetails.Select("ProductID =" & BatchDetailsDV("ProductID"))
                If (dvSelectedSerial.Length <= 0) Then
                    Dim BatchDetailsROW() As DataRow
                    BatchDetailsROW = dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Select("ProductID =" & BatchDetailsDV("ProductID"))
                    AddRowsToDisplay(BatchDetailsROW)
                End If
            Next
        Else
            If (dtDispalyProductDetails IsNot Nothing AndAlso _
                dtDispalyProductDetails.Rows.Count > 0) Then
                dtDispalyProductDetails.Rows.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes all source rows of one product and appends one header row and then one child row per
    ''' source row. An empty array adds nothing. Example: two sites suggesting 4 and 6 at cost 2.50
    ''' give a header with SuggestedOrderQty 10, PurchaseQty 10 and Total 25.00.
    ''' </summary>
    Public Sub AddRowsToDisplay(ByVal dr() As DataRow)
        If dr.Length > 0 Then
            Dim intTQty As Integer = 0
            Dim decTCost As Decimal = 0
            Dim intTQtyInStock As Integer = 0
            Dim intTQtyInOnOrder As Integer = 0
            Dim intTQtyInTransit As Integer = 0
            Dim intTQtyInOnBackOrder As Integer = 0
            Dim intTQtyInAllocated As Integer = 0
            For Each Row As DataRow In dr
                ' DBNull counts as zero in each sum. CInt throws OverflowException if a total goes
                ' beyond the Integer range.
                intTQty += CInt(IIf(IsDBNull(Row("SuggestedOrderQty")), "0", Row("SuggestedOrderQty")))
                decTCost += CDec(IIf(IsDBNull(Row("Total")), "0", Row("Total")))
                intTQtyInStock += CInt(IIf(IsDBNull(Row("QtyInStock")), "0", Row("QtyInStock")))
                intTQtyInOnOrder += CInt(IIf(IsDBNull(Row("QtyOnOrder")), "0", Row("QtyOnOrder")))
                intTQtyInTransit += CInt(IIf(IsDBNull(Row("QtyInTransit")), "0", Row("QtyInTransit")))
                intTQtyInOnBackOrder += CInt(IIf(IsDBNull(Row("QtyONBackorder")), "0", Row("QtyONBackorder")))
                intTQtyInAllocated += CInt(IIf(IsDBNull(Row("QtyAllocated")), "0", Row("QtyAllocated")))

            Next
            Dim drNewRow As DataRow
            Dim boolVal As Boolean
            Dim SupplierID As Object
            'calculate total values

            drNewRow = dtDispalyProductDetails.NewRow()
            ' Identity, name, cost, supplier, tax and note on the header come from the first row
            ' only; only the quantities are summed across rows.
            drNewRow("ProductID") = dr(0)("ProductID")
            ' SiteID 0 on the header row separates it from the child rows, which carry their real
            ' SiteID.
            drNewRow("SiteID") = 0
            drNewRow("ProductCode") = dr(0)("ProductCode")
            drNewRow("Name") = dr(0)("Name")
            ' SupplierProductCode is copied only when both tables have that column, so a schema
            ' without it does not fail here.
            If drNewRow.Table.Columns.Contains("SupplierProductCode") AndAlso dr(0).Table.Columns.Contains("SupplierProductCode") Then
                drNewRow("SupplierProductCode") = dr(0)("SupplierProductCode")
            End If
            drNewRow("SuggestedOrderQty") = intTQty
            drNewRow("SupplierCost") = CDec(IIf(IsDBNull(dr(0)("SupplierCost")), 0, dr(0)("SupplierCost")))
            ' During an ASN file import, purchase quantity and total start at zero instead of the
            ' suggested amounts.
            drNewRow("PurchaseQty") = IIf(bASNFileImport = True, 0, intTQty)
            drNewRow("Total") = IIf(bASNFileImport = True, 0, intTQty * CDec(IIf(IsDBNull(dr(0)("SupplierCost")), 0, dr(0)("SupplierCost"))))
            drNewRow("SupplierName") = dr(0)("SupplierName")
            ' A cheapest-supplier value is shown as the currency symbol, a space and the value; a
            ' null gives an empty string.
            drNewRow("CheapestSupplier") = IIf(IsDBNull(dr(0)("CheapestSupplier")), "", cSession.CurrencySymbol + " " + dr(0)("CheapestSupplier"))
            drNewRow("QtyInStock") = intTQtyInStock
            drNewRow("QtyOnOrder") = intTQtyInOnOrder
            drNewRow("QtyInTransit") = intTQtyInTransit
            drNewRow("QtyONBackorder") = intTQtyInOnBackOrder
            drNewRow("QtyAllocated") = intTQtyInAllocated
            drNewRow("Note") = dr(0)("Note")
            ' The header row starts visible and its child rows start hidden, so each product group
            ' opens collapsed.
            drNewRow("bHeader") = True
            drNewRow("bVisible") = True
            drNewRow("SupplierID") = dr(0)("SupplierID")
            drNewRow("TaxGroupID") = dr(0)("TaxGroupID")
            drNewRow("TaxRate") = dr(0)("TaxRate")
            drNewRow("TaxCode") = dr(0)("TaxCode")
            drNewRow("bActionPricePermanent") = 0

            ' A null supplier is looked up as ID 0, which matches only a supplier whose ID is 0.
            SupplierID = IIf(DBNull.Value.Equals(drNewRow("SupplierID")), 0, drNewRow("SupplierID"))
            boolVal = ExcludeVATSettings(SupplierID)
            drNewRow("bVATNotApplicable") = boolVal

            'Add the new row
            dtDispalyProductDetails.Rows.Add(drNewRow)

            For Each Row As DataRow In dr
                drNewRow = dtDispalyProductDetails.NewRow()
                drNewRow("ProductID") = Row("ProductID")
                drNewRow("SiteID") = Row("SiteID")
                ' On child rows the ProductCode and Name columns carry the site code and site
                ' name.
                drNewRow("ProductCode") = Row("SiteCode")
                drNewRow("Name") = Row("SiteName")
                drNewRow("SuggestedOrderQty") = Row("SuggestedOrderQty")
                ' Cost is left blank on child rows, but their Total is still computed from each
                ' row's own SupplierCost.
                drNewRow("SupplierCost") = DBNull.Value
                drNewRow("PurchaseQty") = IIf(bASNFileImport = True, 0, Row("SuggestedOrderQty"))
                ' Example: a site suggesting 4 at cost 2.50 gets Total 10.00, or 0 during an ASN
                ' import.
                drNewRow("Total") = IIf(bASNFileImport = True, 0, CDec(IIf(IsDBNull(Row("SuggestedOrderQty")), 0, Row("SuggestedOrderQty"))) * CDec(IIf(IsDBNull(Row("SupplierCost")), 0, Row("SupplierCost"))))
                drNewRow("QtyInStock") = Row("QtyInStock")
                drNewRow("QtyOnOrder") = Row("QtyOnOrder")
                drNewRow("QtyInTransit") = Row("QtyInTransit")
                drNewRow("QtyONBackorder") = Row("QtyONBackorder")
                drNewRow("QtyAllocated") = Row("QtyAllocated")
                drNewRow("Note") = Row("Note")
                drNewRow("bHeader") = False
                drNewRow("bVisible") = False
                drNewRow("SupplierID") = Row("SupplierID")
                Dim abc = IIf(DBNull.Value.Equals(Row("SupplierID")), 0, Row("SupplierID"))
                Dim newBoolValue = ExcludeVATSettings(abc)
                drNewRow("bVATNotApplicable") = newBoolValue
                drNewRow("TaxGroupID") = Row("TaxGroupID")
                drNewRow("TaxRate") = Row("TaxRate")
                drNewRow("TaxCode") = Row("TaxCode")
                drNewRow("bActionPricePermanent") = 0
                'Add the new row
                dtDispalyProductDetails.Rows.Add(drNewRow)
            Next
        End If


    End Sub
    ''' <summary>
    ''' Returns the supplier's bVATNotApplicable flag only when the system setting read in GridDraw
    ''' allows creating orders without VAT; in every other case the result is False.
    ''' </summary>
    Private Function ExcludeVATSettings(SupplierID As Integer) As Boolean
        Dim SuppRowSelect = dsLookups.Tables("tblSupplier").Select("SupplierID = " & SupplierID)
        ' With zero or several matching suppliers the If is skipped and the function ends without
        ' Return, so it gives the Boolean default, False.
        If SuppRowSelect.Length = 1 Then
            If SysSettingPOCreationgWithoutVAT = True Then
                ' The stored value is converted to Boolean on return; a DBNull in this column
                ' cannot be converted and throws.
                Return SuppRowSelect(0)("bVATNotApplicable")
            Else
                Return False
            End If


        End If
    End Function

End Class
