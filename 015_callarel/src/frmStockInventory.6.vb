' Backs the stock inventory screen's search and setup. IniSettings runs first: it loads the site
' list, styles both grids, attaches the RowsAdded handler and creates the single TOTAL row in
' dgvSummary that btnSearch_Click later writes into. A search resets the form-level quantity
' totals and grid state, then queries the web service with the current site, product, department,
' category and location filters. It adds one blank detail row per result row, runs ExpandAllNodes,
' and then copies the totals into summary row 0, tagging each cell with an InventoryCategory.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common

Partial Public Class frmStockInventory
    Inherits frmBase

    ''' <summary>
    ''' Runs a search. Every iTot total is zeroed before any rows are added, and the totals are only
    ''' read back into the summary row after the add loop and ExpandAllNodes have run, so whatever
    ''' accumulates them must run in between.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        Dim sDealerCode As String
        Dim bStockHandProduct As Boolean
        Dim bShowReservedQty As Boolean
        Dim sProduct As String
        Dim bActive As Boolean
        Dim sStockDepartmentID As String
        Dim sStockCategoryID As String
        Dim iSearchLocation, iSiteID As String
        Dim dr As DataRow
        Dim iRowIndex As Integer

        Try
            Cursor = Cursors.WaitCursor

            ChangeGridColumnColor()
            iTotQtyInStock = 0
            iTotQtyAvailable = 0
            iTotQtyOnOrder = 0
            iTotQtyInTransit = 0
            iTotQtyReturnPool = 0
            iTotQtyInTransitToReturnPool = 0
            iTotQtyAtRepairCenter = 0
            iTotQtyOnLoan = 0
            iTotQtyRepairPool = 0
            iTotQtyReserved = 0
            iTotQtyLostPool = 0
            iTotQtyBackOrdered = 0
            iTotQtyWriteOffQty = 0
            iTotQtyRented = 0
            iTotQtyTempReserved = 0

            ' Row-range state is cleared for the new result set; -1 is used for the clicked row
            ' because 0 is a valid row index.
            miFromRowIndex = 0
            miToRowIndex = 0
            miClickedRow = -1

            ' mbRemoveing is True only while Rows.Clear runs, so event code that reads it can tell
            ' a bulk clear apart from other row changes.
            mbRemoveing = True
            dgvDetails.Rows.Clear()
            mbRemoveing = False


            ' The styling and the no-add/no-delete settings are reapplied on every search,
            ' repeating what IniSettings already did.
            GridStyling(dgvDetails)
            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False

            ' mbRefreshing stays True through the row-add loop and ExpandAllNodes and is reset
            ' after them. On an exception the catch block does not reset it, so it keeps whatever
            ' value it had when the error occurred.
            mbRefreshing = True

            ' SiteID 0 is the "<< All >>" row that SiteList inserts at the top of the site combo.
            ' In that case mbDirect is False, False is passed as the fifth argument, column 0 is
            ' shown and column 1 is 230 wide.
            If cmbSite.SelectedValue = 0 Then
                mbDirect = False
                If cmbLocation.Enabled Then
                    ' The trimmed product text is passed twice. The location filter is taken from
                    ' cmbLocation only while that combo is enabled; otherwise 0 is sent.
                    dsSearch = oWS.StockInventorySearch(cmbSite.SelectedValue, txtProduct.Text.Trim, txtProduct.Text.Trim, chkActive.Checked, False, cboProdDepartment.SelectedValue, cboProductCategory.SelectedValue, chkShowStockHandProduct.Checked, cmbLocation.SelectedValue, cSession.DealerCode)
                Else
                    dsSearch = oWS.StockInventorySearch(cmbSite.SelectedValue, txtProduct.Text.Trim, txtProduct.Text.Trim, chkActive.Checked, False, cboProdDepartment.SelectedValue, cboProductCategory.SelectedValue, chkShowStockHandProduct.Checked, 0, cSession.DealerCode)
                End If
                dgvDetails.Columns(0).Visible = True
                dgvSummary.Columns(0).Visible = True
                dgvDetails.Columns(1).Width = 230
                dgvSummary.Columns(1).Width = 230
            Else
                ' For a specific site, mbDirect is True and True is passed as the fifth argument.
                ' Column 0 is hidden and column 1 is widened from 230 to 245, taking 15 pixels of
                ' the freed space.
                mbDirect = True

                If cmbLocation.Enabled Then
                    iSiteID = cmbSite.SelectedValue
                    sProduct = txtProduct.Text.Trim
                    bActive = chkActive.Checked
                    bStockHandProduct = True
                    sStockDepartmentID = cboProdDepartment.SelectedValue
                    sStockCategoryID = cboProductCategory.SelectedValue
                    bShowReservedQty = chkShowStockHandProduct.Checked
                    iSearchLocation = cmbLocation.SelectedValue
                    sDealerCode = cSession.DealerCode

                    ' This call reads the controls directly, exactly as the call for the
                    ' disabled-location case does, except that it passes the selected location
                    ' instead of 0.
                    dsSearch = oWS.StockInventorySearch(cmbSite.SelectedValue, txtProduct.Text.Trim, txtProduct.Text.Trim, chkActive.Checked, True, cboProdDepartment.SelectedValue, cboProductCategory.SelectedValue, chkShowStockHandProduct.Checked, cmbLocation.SelectedValue, cSession.DealerCode)


                Else
                    dsSearch = oWS.StockInventorySearch(cmbSite.SelectedValue, txtProduct.Text.Trim, txtProduct.Text.Trim, chkActive.Checked, True, cboProdDepartment.SelectedValue, cboProductCategory.SelectedValue, chkShowStockHandProduct.Checked, 0, cSession.DealerCode)
                End If
                dgvDetails.Columns(0).Visible = False
                dgvSummary.Columns(0).Visible = False
                dgvDetails.Columns(1).Width = 245
                dgvSummary.Columns(1).Width = 245
            End If


            ' A Nothing result skips the grid fill and shows no message. A missing or empty
            ' tblStockInventorySearch table shows the "no matching items" message instead.
            If dsSearch IsNot Nothing Then
                If dsSearch.Tables("tblStockInventorySearch") IsNot Nothing AndAlso dsSearch.Tables("tblStockInventorySearch").Rows.Count > 0 Then
                    ' dtView is assigned before any rows are added, so code that handles RowsAdded
                    ' already sees the new table.
                    dtView = dsSearch.Tables("tblStockInventorySearch")
                    iRowIndex = 0
                    ' Each added row is blank. One row is created per result row, so the detail
                    ' grid's row count always equals the table's row count.
                    For Each dr In dsSearch.Tables("tblStockInventorySearch").Rows
                        dgvDetails.Rows.Add(New DataGridViewRow())
                    Next

                    ExpandAllNodes()
                Else
                    MsgBox("There are no matching items.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

            mbRefreshing = False

            ' Summary row 0 must already exist, because IniSettings adds it. Each tag built below
            ' uses ProductID 0 and the current site value, which is 0 when "<< All >>" is
            ' selected, together with a ColumnType naming the quantity the cell holds.
            Dim oInventoryCategory As InventoryCategory
            dgvSummary.Rows(0).Cells("SumQtyInStock").Value = iTotQtyInStock
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyInStock
            dgvSummary.Rows(0).Cells("SumQtyInStock").Tag = oInventoryCategory

            dgvSummary.Rows(0).Cells("SumQtyOnOrder").Value = iTotQtyOnOrder
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyOnOrder
            dgvSummary.Rows(0).Cells("SumQtyOnOrder").Tag = oInventoryCategory
            ' Many summary cells follow one colour rule. When a specific location is chosen in an
            ' enabled location combo, the cell turns Gray. Otherwise it is set to Color.Empty,
            ' which drops the cell-level override so the column's template colour shows again.
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyOnOrder").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyOnOrder").Style.ForeColor = Color.Empty
            End If
            ' The QtyRented cell is tagged as QtyReservedForRented, and, like SumQtyInStock and
            ' SumQtyReturnPool, it gets no colour override.
            dgvSummary.Rows(0).Cells("QtyRented").Value = iTotQtyRented
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyReservedForRented
            dgvSummary.Rows(0).Cells("QtyRented").Tag = oInventoryCategory

            dgvSummary.Rows(0).Cells("SumQtyInTransit").Value = iTotQtyInTransit
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyInTransit
            dgvSummary.Rows(0).Cells("SumQtyInTransit").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyInTransit").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyInTransit").Style.ForeColor = Color.Empty
            End If

            dgvSummary.Rows(0).Cells("SumQtyReturnPool").Value = iTotQtyReturnPool
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyReturnPool
            dgvSummary.Rows(0).Cells("SumQtyReturnPool").Tag = oInventoryCategory

            dgvSummary.Rows(0).Cells("SumQtyInTransitToReturnPool").Value = iTotQtyInTransitToReturnPool
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyInTransitToReturnPool
            dgvSummary.Rows(0).Cells("SumQtyInTransitToReturnPool").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyInTransitToReturnPool").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyInTransitToReturnPool").Style.ForeColor = Color.Empty
            End If

            dgvSummary.Rows(0).Cells("SumQtyAtRepairCenter").Value = iTotQtyAtRepairCenter
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyAtRepairCenter
            dgvSummary.Rows(0).Cells("SumQtyAtRepairCenter").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyAtRepairCenter").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyAtRepairCenter").Style.ForeColor = Color.Empty
            End If


            dgvSummary.Rows(0).Cells("SumQtyOnLoan").Value = iTotQtyOnLoan
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyOnLoan
            dgvSummary.Rows(0).Cells("SumQtyOnLoan").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyOnLoan").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyOnLoan").Style.ForeColor = Color.Empty
            End If

            dgvSummary.Rows(0).Cells("SumQtyRepairPool").Value = iTotQtyRepairPool
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyRepairPool
            dgvSummary.Rows(0).Cells("SumQtyRepairPool").Tag = oInventoryCategory
            ' This cell reverses the usual rule: a specific location gives Blue rather than Gray,
            ' and the other case falls back to Color.Empty.
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyRepairPool").Style.ForeColor = Color.Blue
            Else
                dgvSummary.Rows(0).Cells("SumQtyRepairPool").Style.ForeColor = Color.Empty
            End If


            dgvSummary.Rows(0).Cells("SumQtyReserved").Value = iTotQtyReserved
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyReserved
            dgvSummary.Rows(0).Cells("SumQtyReserved").Tag = oInventoryCategory
            ' Here the fallback is explicit Blue rather than Empty. For example, with location 0
            ' or a disabled location combo, the cell shows Blue; with location 5 selected and the
            ' combo enabled, it shows Gray.
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyReserved").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyReserved").Style.ForeColor = Color.Blue
            End If

            dgvSummary.Rows(0).Cells("SumQtyLostPool").Value = iTotQtyLostPool
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyLostPool
            dgvSummary.Rows(0).Cells("SumQtyLostPool").Tag = oInventoryCategory
            ' Like SumQtyRepairPool, this cell turns Blue for a specific location.
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyLostPool").Style.ForeColor = Color.Blue
            Else
                dgvSummary.Rows(0).Cells("SumQtyLostPool").Style.ForeColor = Color.Empty
            End If


            dgvSummary.Rows(0).Cells("SumQtyBackOrdered").Value = iTotQtyBackOrdered
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyBackOrdered
            dgvSummary.Rows(0).Cells("SumQtyBackOrdered").Tag = oInventoryCategory

            ' The wait cursor is restored here, before the last few summary cells are filled,
            ' rather than at the end of the method.
            Cursor = Cursors.Default
            ' Back-ordered uses the Gray-or-Blue pair, the same as SumQtyReserved.
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyBackOrdered").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyBackOrdered").Style.ForeColor = Color.Blue
            End If

            dgvSummary.Rows(0).Cells("SumAvailableQty").Value = iTotQtyAvailable
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyAvailable
            dgvSummary.Rows(0).Cells("SumAvailableQty").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumAvailableQty").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumAvailableQty").Style.ForeColor = Color.Empty
            End If

            dgvSummary.Rows(0).Cells("SumQtyWriteOff").Value = iTotQtyWriteOffQty
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyWriteOff
            dgvSummary.Rows(0).Cells("SumQtyWriteOff").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumQtyWriteOff").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumQtyWriteOff").Style.ForeColor = Color.Empty
            End If

            dgvSummary.Rows(0).Cells("SumTemporaryReservedQty").Value = iTotQtyTempReserved
            oInventoryCategory = New InventoryCategory
            oInventoryCategory.SiteID = cmbSite.SelectedValue
            oInventoryCategory.ProductID = 0
            oInventoryCategory.ColumnType = StockInventoryType.QtyTempReserved
            dgvSummary.Rows(0).Cells("SumTemporaryReservedQty").Tag = oInventoryCategory
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then
                dgvSummary.Rows(0).Cells("SumTemporaryReservedQty").Style.ForeColor = Color.Gray
            Else
                dgvSummary.Rows(0).Cells("SumTemporaryReservedQty").Style.ForeColor = Color.Empty
            End If

            ' The checkbox state is stored as text ("True" or "False") under the calritro/Retail
            ' key. IniSettings reads it back the next time the form is set up.
            SaveSetting("calritro", "Retail", "bShowStockInHandProduct", chkShowStockHandProduct.Checked)

        Catch ex As Exception
            ' Failures from the web call or from the grid updates all end here. The cursor is
            ' reset because the earlier reset at the Cursors.Default line may not have been
            ' reached.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Any exception raised while closing is caught and ignored.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' SiteList runs first so the site combo is bound before anything else. Each call adds another
    ''' RowsAdded subscription, so calling this method twice would make dgvDetails_RowsAdded run
    ''' twice for every added row.
    ''' </summary>
    Private Sub IniSettings()
        Try
            SiteList()
            GridStyling(dgvDetails)
            GridStyling(dgvSummary)
            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False

            AddHandler dgvDetails.RowsAdded, AddressOf dgvDetails_RowsAdded
            ' Column 0 is left as it is. Column 1 is left-aligned text, and every later column is
            ' right-aligned with the normal font and cannot be sorted. Columns 5, 8, 9 and 10 get
            ' a blue template colour.
            For Each col As DataGridViewColumn In dgvDetails.Columns
                If col.Index > 0 Then
                    ' CellTemplate styles apply only to cells created after this point, which is
                    ' why the styling is done before any rows are added.
                    col.CellTemplate.Style.Font = FontNormal
                    col.SortMode = DataGridViewColumnSortMode.NotSortable

                    If col.Index = 1 Then
                        col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        If col.Index = 8 Or col.Index = 9 Then
                            col.CellTemplate.Style.ForeColor = Color.Blue
                        End If
                        If col.Index = 5 Or col.Index = 10 Then
                            col.CellTemplate.Style.ForeColor = Color.Blue
                        Else
                            Dim sColor As Drawing.Color
                            sColor = col.CellTemplate.Style.ForeColor
                        End If
                    End If
                End If
            Next

            ' The summary grid uses the same column rules as the detail grid but with the bold
            ' font. This loop must run before its only row is added at the Rows.Add below, so that
            ' row is created with these styles.
            For Each col As DataGridViewColumn In dgvSummary.Columns
                If col.Index > 0 Then
                    col.CellTemplate.Style.Font = FontBold
                    col.SortMode = DataGridViewColumnSortMode.NotSortable

                    If col.Index = 1 Then
                        col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        If col.Index = 8 Or col.Index = 9 Then
                            col.CellTemplate.Style.ForeColor = Color.Blue
                        End If
                        If col.Index = 5 Or col.Index = 10 Then
                            col.CellTemplate.Style.ForeColor = Color.Blue
                        End If
                    End If
                End If
            Next

            ' This is the single summary row that btnSearch_Click writes every total into; cell 1
            ' carries the "TOTAL" label.
            dgvSummary.Rows.Add(New DataGridViewRow())
            dgvSummary.Rows(0).Cells(1).Value = "TOTAL"

            Dim bFlag As Boolean = False
            ' If the user has right 1102, the form is 1115 wide and the cost and price columns are
            ' shown in both grids. Without that right, the form is 1000 wide and those columns are
            ' hidden.
            If CheckUserRight(1102, bFlag, False) Then
                Me.Width = 1115
                dgvDetails.Columns("AverageCost").Visible = True
                dgvDetails.Columns("PurchasePrice").Visible = True
                dgvSummary.Columns("AerageCost").Visible = True
                dgvSummary.Columns("PurchasPrice").Visible = True
            Else
                Me.Width = 1000
                dgvDetails.Columns("AverageCost").Visible = False
                dgvDetails.Columns("PurchasePrice").Visible = False
                dgvSummary.Columns("AerageCost").Visible = False
                dgvSummary.Columns("PurchasPrice").Visible = False
            End If

            ' Showing the temporary reserved columns adds 80 to whichever width was chosen above.
            ' For example, 1115 becomes 1195 and 1000 becomes 1080.
            If mbShowReservedQty Then
                Me.Width += 80
                dgvDetails.Columns("TemporaryReservedQty").Visible = True
                dgvSummary.Columns("SumTemporaryReservedQty").Visible = True
            Else
                dgvDetails.Columns("TemporaryReservedQty").Visible = False
                dgvSummary.Columns("SumTemporaryReservedQty").Visible = False
            End If


            InitialSearch()

            ' The department and category lists are loaded after the grids and the site list are
            ' ready.
            ProductDepartmentList()
            ProductCategoryList()
            ' "False" is the default, so the checkbox starts unchecked until btnSearch_Click has
            ' saved a value. The returned string is converted implicitly to the Boolean Checked
            ' property.
            chkShowStockHandProduct.Checked = GetSetting("calritro",
                                                  "Retail",
                                                  "bShowStockInHandProduct",
                                                  "False")


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
    Private Sub InitialSearch()
        Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the sites for the current dealer and binds them to cmbSite through the table's
    ''' DefaultView.
    ''' </summary>
    Private Sub SiteList()
        Try

            Dim ds As DataSet = oWS.SiteList(0, cSession.DealerCode)
            Dim dr As DataRow
            ' A row with SiteID 0 and a translated "<< All >>" name is inserted at position 0.
            ' btnSearch_Click treats a selected value of 0 as the all-sites search.
            dr = ds.Tables("tblSite").NewRow()
            dr("SiteID") = 0
            dr("Name") = TranslateText("<< All >>", "")
            ds.Tables("tblSite").Rows.InsertAt(dr, 0)

            cmbSite.DataSource = ds.Tables("tblSite").DefaultView
            cmbSite.DisplayMember = "Name"
            cmbSite.ValueMember = "SiteID"

            ' The combo starts on the logged-in site rather than on the "<< All >>" row.
            cmbSite.SelectedValue = cSession.LogedInSiteID

        Catch ex As Exception
            ' If loading fails, the message is shown and cmbSite is left without this data source.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
