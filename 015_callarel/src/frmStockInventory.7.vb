' Fills, filters and styles the stock inventory grid and its search combo boxes. ExpandAllNodes
' walks each site in the search results, marks that site's header row as expanded, and inserts one
' detail row per product right under it, using rows that TableToView pulls from the per-product
' results table. Each quantity cell's Tag holds an InventoryCategory value recording site, product
' and column kind, and a ProductID of 0 marks a site header row. The combo loaders fetch lists
' from the web service, add an "<< All >>" entry with ID 0, and bind. Choosing a department
' narrows the categories, and choosing a site rebuilds the locations. ChangeGridColumnColor picks
' one of two colour schemes depending on whether a specific location is selected.
Option Compare Text

Imports Calritro.View.Common
Imports System.Web
Imports System.Web.HttpUtility
Imports Calritro.Reports

Partial Public Class frmStockInventory
    Inherits frmBase

    ''' <summary>
    ''' Expands every site at once by inserting its product rows below its header row, while
    ''' mbAutoExpanding is raised; any exception is shown in a message box and the flag is lowered
    ''' on both exit paths.
    ''' </summary>
    Private Sub ExpandAllNodes()

        Try

            ' The flag stays True only while rows are being inserted; the normal path and the
            ' Catch block both reset it.
            mbAutoExpanding = True
            Dim loDTLocation As DataTable
            loDTLocation = New DataTable

            Dim lnRowIndex As Integer
            lnRowIndex = 0

            ' Each row of tblStockInventorySearch supplies one SiteID, and every site is expanded
            ' in the order of that table.
            For Each rowLocation As DataRow In dsSearch.Tables("tblStockInventorySearch").Rows
                Dim lnSiteDetail As Integer = 0
                Dim lnSiteID As Integer

                lnSiteID = rowLocation.Item("SiteID")

                For Each row As DataGridViewRow In dgvDetails.Rows

                    ' Only rows with a Tag are treated as data rows; the header test then reads
                    ' the InventoryCategory stored on the QtyInStock cell.
                    If IsNothing(dgvDetails.Rows(row.Index).Cells(1).Tag) = False Then

                        Dim oInvC As InventoryCategory
                        oInvC = dgvDetails.Rows(row.Index).Cells("QtyInStock").Tag

                        ' A header row is the one whose stored SiteID matches and whose ProductID
                        ' is 0. Its index becomes the insertion anchor, and its expander cell is
                        ' switched to the minus image with the "COLLAPS" tag.
                        If oInvC.SiteID = lnSiteID And oInvC.ProductID = 0 Then
                            lnRowIndex = row.Index
                            Dim oImageCell As DataGridViewImageCell = dgvDetails.Rows(lnRowIndex).Cells(0)
                            oImageCell.Value = MINUS
                            oImageCell.Tag = "COLLAPS"
                        End If

                    End If

                Next

                ' Returns Nothing when the site has no per-product rows, and then nothing is
                ' inserted for this site.
                loDTLocation = TableToView(lnSiteID)
                If Not IsNothing(loDTLocation) Then
                    lnSiteDetail = loDTLocation.Rows.Count
                    If lnSiteDetail > 0 Then

                        ' Rows are inserted one after another below the anchor. For example, a
                        ' header at index 3 and a site with two products put the new rows at 4 and
                        ' 5, and the rows below move down.
                        For lnRecPrinted = 0 To lnSiteDetail - 1
                            lnRowIndex = lnRowIndex + 1
                            dgvDetails.Rows.Insert(lnRowIndex, New DataGridViewRow)
                            Dim r As DataGridViewRow = dgvDetails.Rows(lnRowIndex)

                            ' Detail rows get the blank image and the "BLANK" tag in the expander
                            ' column, so they are not mistaken for expandable headers.
                            Dim oImageCell As DataGridViewImageCell = dgvDetails.Rows(lnRowIndex).Cells(0)
                            oImageCell.Value = BLANK
                            oImageCell.Tag = "BLANK"

                            r.Cells("Description").Value = loDTLocation.Rows(lnRecPrinted).Item("Name")
                            ' The Description tag holds the ProductID, while the quantity cells
                            ' below carry the full InventoryCategory.
                            r.Cells("Description").Tag = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            r.Cells("QtyInStock").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyInStock")
                            ' InventoryCategory is a structure, so each Dim is a separate value,
                            ' and assigning it to a Tag stores its own copy per cell; the same
                            ' site, product and column-kind pattern repeats for each quantity
                            ' column.
                            Dim oInvC As InventoryCategory
                            oInvC.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC.ColumnType = StockInventoryType.QtyInStock
                            r.Cells("QtyInStock").Tag = oInvC
                            r.Cells("QtyOnOrder").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyOnOrder")

                            Dim oInvC2 As InventoryCategory
                            oInvC2.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC2.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC2.ColumnType = StockInventoryType.QtyOnOrder
                            r.Cells("QtyOnOrder").Tag = oInvC2

                            r.Cells("QtyInTransit").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyInTransit")
                            Dim oInvC3 As InventoryCategory
                            oInvC3.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC3.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC3.ColumnType = StockInventoryType.QtyInTransit
                            r.Cells("QtyInTransit").Tag = oInvC3

                            r.Cells("QtyReturnPool").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyReturnPool")
                            Dim oInvC4 As InventoryCategory
                            oInvC4.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC4.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC4.ColumnType = StockInventoryType.QtyReturnPool
                            r.Cells("QtyReturnPool").Tag = oInvC4

                            r.Cells("QtyInTransitToReturnPool").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyInTransitToReturnPool")
                            Dim oInvC5 As InventoryCategory
                            oInvC5.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC5.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC5.ColumnType = StockInventoryType.QtyInTransitToReturnPool
                            r.Cells("QtyInTransitToReturnPool").Tag = oInvC5

                            r.Cells("QtyAtRepairCenter").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyAtRepairCenter")
                            Dim oInvC6 As InventoryCategory
                            oInvC6.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC6.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC6.ColumnType = StockInventoryType.QtyAtRepairCenter
                            r.Cells("QtyAtRepairCenter").Tag = oInvC6

                            r.Cells("QtyOnLoan").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyOnLoan")
                            Dim oInvC7 As InventoryCategory
                            oInvC7.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC7.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC7.ColumnType = StockInventoryType.QtyOnLoan
                            r.Cells("QtyOnLoan").Tag = oInvC7

                            r.Cells("QtyRepairPool").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyRepairPool")
                            Dim oInvC8 As InventoryCategory
                            oInvC8.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC8.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC8.ColumnType = StockInventoryType.QtyRepairPool
                            r.Cells("QtyRepairPool").Tag = oInvC8

                            r.Cells("QtyReserved").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyReserved")
                            Dim oInvC9 As InventoryCategory
                            oInvC9.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC9.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC9.ColumnType = StockInventoryType.QtyReserved
                            r.Cells("QtyReserved").Tag = oInvC9

                            r.Cells("QtyLostPool").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyLostPool")
                            Dim oInvC10 As InventoryCategory
                            oInvC10.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC10.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC10.ColumnType = StockInventoryType.QtyLostPool
                            r.Cells("QtyLostPool").Tag = oInvC10

                            r.Cells("QtyBackOrdered").Value = loDTLocation.Rows(lnRecPrinted).Item("QtyBackOrdered")
                            Dim oInvC11 As InventoryCategory
                            oInvC11.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC11.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC11.ColumnType = StockInventoryType.QtyBackOrdered

                            r.Cells("QtyBackOrdered").Tag = oInvC11

                            r.Cells("AvailableQty").Value = loDTLocation.Rows(lnRecPrinted).Item("AvailableQty")

                            Dim oInvC12 As InventoryCategory
                            oInvC12.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC12.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC12.ColumnType = StockInventoryType.QtyAvailable
                            r.Cells("AvailableQty").Tag = oInvC12

                            r.Cells("WriteOffQty").Value = loDTLocation.Rows(lnRecPrinted).Item("WriteOffQty")
                            Dim oInvC13 As InventoryCategory
                            oInvC13.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC13.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC13.ColumnType = StockInventoryType.QtyWriteOff
                            r.Cells("WriteOffQty").Tag = oInvC13

                            ' A DBNull cost is shown as the currency symbol followed by "0.00"
                            ' instead of being converted.
                            If IsDBNull(loDTLocation.Rows(lnRecPrinted).Item("AverageCost")) = True Then
                                r.Cells("AverageCost").Value = cSession.CurrencySymbol + "0.00"
                            Else
                                ' The value is concatenated with "" to turn it into a string,
                                ' which converts to Decimal for Decimal.Round. That call rounds
                                ' half to even, so 12.345 becomes 12.34 and shows as "$12.34" when
                                ' the symbol is "$". Rounding adds no trailing zeros, so 12.5
                                ' shows as "$12.5".
                                Dim ldblAverageCost = Decimal.Round(loDTLocation.Rows(lnRecPrinted).Item("AverageCost") & "", 2)
                                r.Cells("AverageCost").Value = cSession.CurrencySymbol + ldblAverageCost.ToString
                            End If

                            Dim oInvC14 As InventoryCategory
                            oInvC14.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC14.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC14.ColumnType = StockInventoryType.QtyWriteOff
                            r.Cells("AverageCost").Tag = oInvC14

                            If IsDBNull(loDTLocation.Rows(lnRecPrinted).Item("PurchasePrice")) = True Then
                                r.Cells("PurchasePrice").Value = cSession.CurrencySymbol + "0.00"
                            Else
                                ' Same null check and half-to-even rounding as the average cost,
                                ' applied to the purchase price.
                                Dim ldblPurchasePrice = Decimal.Round(loDTLocation.Rows(lnRecPrinted).Item("PurchasePrice") & "", 2)
                                r.Cells("PurchasePrice").Value = cSession.CurrencySymbol + ldblPurchasePrice.ToString
                            End If

                            Dim oInvC15 As InventoryCategory
                            oInvC15.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC15.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC15.ColumnType = StockInventoryType.QtyWriteOff
                            r.Cells("PurchasePrice").Tag = oInvC15

                            r.Cells("TemporaryReservedQty").Value = loDTLocation.Rows(lnRecPrinted).Item("TemporaryReservedQty")
                            Dim oInvC16 As InventoryCategory
                            oInvC16.SiteID = loDTLocation.Rows(lnRecPrinted).Item("SiteID")
                            oInvC16.ProductID = loDTLocation.Rows(lnRecPrinted).Item("ProductID")
                            oInvC16.ColumnType = StockInventoryType.QtyTempReserved
                            r.Cells("TemporaryReservedQty").Tag = oInvC16

                        Next
                        lnRowIndex = lnRowIndex + lnSiteDetail
                    End If
                End If

            Next
            ' Reached only when every site has been processed without an exception.
            mbAutoExpanding = False

        Catch ex As Exception
            mbAutoExpanding = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the department combo from the web service and adds an "&lt;&lt; All &gt;&gt;" entry
    ''' whose DepartmentID is 0.
    ''' </summary>
    Private Sub ProductDepartmentList()

        Try

            Dim ldrRecord As DataRow
            Dim ldsTemp As DataSet
            ldsTemp = oWS.DepartmentList(False, cSession.DealerCode)
            ldrRecord = ldsTemp.Tables("tblDepartment").NewRow
            ldrRecord.Item("DepartmentID") = 0
            ldrRecord.Item("Name") = TranslateText("<< All >>", "")
            ' The entry is inserted at position 0, but the Name sort below reorders the view. Its
            ' final place therefore depends on how the translated "<< All >>" text sorts against
            ' the department names.
            ldsTemp.Tables("tblDepartment").Rows.InsertAt(ldrRecord, 0)
            Dim loDV As DataView = ldsTemp.Tables("tblDepartment").DefaultView
            loDV.Sort = "Name ASC"
            With cboProdDepartment
                ' Setting DataSource before ValueMember can raise SelectedIndexChanged while
                ' SelectedValue is still a DataRowView, and cboProdDepartment_SelectedIndexChanged
                ' skips that case.
                .DataSource = loDV
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the product category combo with every category from ProductCategoryTangibleList, plus
    ''' an "&lt;&lt; All &gt;&gt;" entry with ID 0, sorted by Name the same way as the departments.
    ''' </summary>
    Private Sub ProductCategoryList()

        Try

            Dim ldrRecord As DataRow
            Dim ldsTemp As DataSet
            ldsTemp = oWS.ProductCategoryTangibleList(0, cSession.CountryID, 0, cSession.DealerCode)
            ldrRecord = ldsTemp.Tables("tblProductCategory").NewRow
            ldrRecord.Item("ProductCategoryID") = 0
            ldrRecord.Item("Name") = TranslateText("<< All >>", "")
            ldsTemp.Tables("tblProductCategory").Rows.InsertAt(ldrRecord, 0)
            Dim loDV As DataView = ldsTemp.Tables("tblProductCategory").DefaultView
            loDV.Sort = "Name ASC"
            With cboProductCategory
                .DataSource = loDV
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Returns a new table that holds only this site's rows from tblStockInventorySearchForProduct.
    ''' It returns Nothing when SiteID is 0 or negative, when dsSearch or the table is missing, when
    ''' no rows match, or after reporting an exception.
    ''' </summary>
    Private Function TableToView(ByVal SiteID As Integer) As DataTable

        Try
            If SiteID > 0 And Not dsSearch Is Nothing Then
                ' The filter expression is built as text, for example "SiteID =7" for site 7; the
                ' same Select runs again below to collect the rows.
                If Not dsSearch.Tables("tblStockInventorySearchForProduct") Is Nothing AndAlso dsSearch.Tables("tblStockInventorySearchForProduct").Select("SiteID =" & SiteID).Length > 0 Then 'EN-1383 21/08/2014 Retrieve data from new dataset for specific Product
                    Dim loTempDS As New DataSet
                    ' Merging a DataRow array into an empty DataSet creates a table with the
                    ' source's name and schema, which is why the result can be fetched by that
                    ' same table name.
                    loTempDS.Merge(dsSearch.Tables("tblStockInventorySearchForProduct").Select("SiteID =" & SiteID))
                    Return loTempDS.Tables("tblStockInventorySearchForProduct")
                End If
            End If

            Return Nothing

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the category combo for the chosen department. It fetches the full category list
    ''' from ProductCategoryList, not the tangible list used by ProductCategoryList().
    ''' </summary>
    Private Sub cboProdDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProdDepartment.SelectedIndexChanged

        Try

            ' During data binding SelectedValue can briefly be the bound DataRowView instead of
            ' the ID, and that transient state is ignored.
            If TypeOf cboProdDepartment.SelectedValue Is DataRowView Then
                Exit Sub
            End If

            Dim lnDepartmentID As Integer = cboProdDepartment.SelectedValue
            Dim loDS As DataSet = oWS.ProductCategoryList(0, cSession.DealerCode)
            ' DepartmentID 0 is the "<< All >>" entry, so every category is kept.
            If Not lnDepartmentID = 0 Then
                For Each lRow As DataRow In loDS.Tables(0).Rows()
                    If lRow.Item("DepartmentID") <> lnDepartmentID Then
                        ' Delete only marks these freshly loaded rows as Deleted, so the For Each
                        ' keeps running. The DefaultView shows current rows only, which hides the
                        ' deleted ones from the combo.
                        lRow.Delete()
                    End If
                Next
            End If

            Dim rowFirst As DataRow
            rowFirst = loDS.Tables(0).NewRow
            rowFirst.Item("ProductCategoryID") = 0
            rowFirst.Item("Name") = TranslateText("<< All >>", "")
            ' The "<< All >>" row with ID 0 is added after filtering so it survives whatever
            ' department is chosen.
            loDS.Tables(0).Rows.InsertAt(rowFirst, 0)
            Dim loDV As DataView
            loDV = loDS.Tables(0).DefaultView
            loDV.Sort = "Name ASC"
            With cboProductCategory
                .DataSource = loDV
                .ValueMember = "ProductCategoryID"
                .DisplayMember = "Name"
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Pressing Enter in the category combo runs the search through the Search button's click
    ''' handler.
    ''' </summary>
    Private Sub cboProductCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboProductCategory.KeyPress

        Try

            If e.KeyChar = ChrW(Keys.Return) Then
                btnSearch.PerformClick()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the location combo for the chosen site; site 0 disables the location combo and
    ''' leaves its old list in place.
    ''' </summary>
    Private Sub cmbSite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.SelectedIndexChanged

        Try

            If TypeOf cmbSite.SelectedValue Is DataRowView Then
                Exit Sub
            End If

            ' ChangeGridColumnColor checks cmbLocation.Enabled as well as its value, so a leftover
            ' location selection does not count while site 0 is chosen.
            If cmbSite.SelectedValue = 0 Then
                cmbLocation.Enabled = False
                Exit Sub
            Else
                cmbLocation.Enabled = True
            End If

            ' A new DataSet replaces mdsSite on each change, so locations from a previous site are
            ' not kept.
            mdsSite = New DataSet
            mdsSite.Merge(oWS.SiteLocationList(cmbSite.SelectedValue, True, False, False, False, cSession.DealerCode))

            Dim rowFirst As DataRow
            rowFirst = mdsSite.Tables("tblLocation").NewRow
            rowFirst.Item("LocationID") = 0
            rowFirst.Item("Name") = TranslateText("<< All >>", "")
            ' The view here is unsorted, so the "<< All >>" row with LocationID 0 stays first.
            mdsSite.Tables("tblLocation").Rows.InsertAt(rowFirst, 0)

            With cmbLocation
                .DataSource = mdsSite.Tables("tblLocation").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the whole grid, with header text as the first line, to the clipboard; an empty grid
    ''' copies nothing.
    ''' </summary>
    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click

        Try

            If dgvDetails.RowCount > 0 Then

                ' SelectAll needs MultiSelect, which is turned back off after the copy so the grid
                ' returns to single selection.
                dgvDetails.MultiSelect = True
                dgvDetails.SelectAll()

                ' Add our header here, it will be the first row in the clipboard.
                dgvDetails.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText

                ' Add the selection to the clipboard.
                Clipboard.SetDataObject(Me.dgvDetails.GetClipboardContent(), True)

                dgvDetails.ClearSelection()

                dgvDetails.MultiSelect = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the shared grid styling first, then overrides font, sorting, alignment and colour
    ''' per column index, using one scheme when a specific location is chosen and another otherwise.
    ''' </summary>
    Private Sub ChangeGridColumnColor()

        Try

            mCommon.GridStyling(dgvDetails)

            ' A specific location means a nonzero location value and an enabled location combo;
            ' otherwise the second scheme is used.
            If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled Then

                For Each loCol As DataGridViewColumn In dgvDetails.Columns
                    ' Column 0 holds the expand and collapse image and keeps the shared styling.
                    ' Every other column uses the normal font and cannot be sorted by clicking its
                    ' header, which keeps inserted detail rows under their site header.
                    If loCol.Index > 0 Then
                        loCol.CellTemplate.Style.Font = FontNormal

                        loCol.SortMode = DataGridViewColumnSortMode.NotSortable

                        ' Column 1 holds text and is left-aligned; every column after it holds a
                        ' number and is right-aligned.
                        If loCol.Index = 1 Then
                            loCol.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Else
                            'NUMERIC VALUE
                            loCol.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' With a location chosen, these columns are greyed and columns 4, 10,
                            ' 13 and 17 are blue. Columns 2, 3, 6 and 15 keep whatever colour
                            ' their template already has.
                            If loCol.Index = 5 Or loCol.Index = 7 Or _
                                loCol.Index = 8 Or loCol.Index = 9 Or _
                                loCol.Index = 11 Or loCol.Index = 12 Or _
                                loCol.Index = 14 Or loCol.Index = 16 Or _
                                loCol.Index = 18 Then

                                loCol.CellTemplate.Style.ForeColor = Color.Gray

                            End If

                            If loCol.Index = 4 Or loCol.Index = 10 Or _
                                loCol.Index = 13 Or loCol.Index = 17 Then
                                loCol.CellTemplate.Style.ForeColor = Color.Blue

                            End If
                        End If
                    End If
                Next
            Else
                For Each loCol As DataGridViewColumn In dgvDetails.Columns
                    If loCol.Index > 0 Then
                        loCol.CellTemplate.Style.Font = FontNormal

                        loCol.SortMode = DataGridViewColumnSortMode.NotSortable

                        If loCol.Index = 1 Then
                            loCol.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Else
                            'NUMERIC VALUE
                            loCol.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' Without a specific location, columns 4, 8, 9 and 10 are blue, so 8
                            ' and 9 change from grey to blue when the location is cleared.
                            If loCol.Index = 4 Or loCol.Index = 8 Or _
                                loCol.Index = 9 Or loCol.Index = 10 Then

                                loCol.CellTemplate.Style.ForeColor = Color.Blue

                            End If

                            If loCol.Index = 5 Or loCol.Index = 7 Or _
                                loCol.Index = 11 Or loCol.Index = 12 Or _
                                loCol.Index = 13 Or loCol.Index = 14 Or _
                                loCol.Index = 16 Or loCol.Index = 17 Or _
                                loCol.Index = 18 Then

                                ' Color.Empty clears the explicit colour on these columns, undoing
                                ' the grey or blue set by the location scheme, so they fall back
                                ' to the inherited style.
                                loCol.CellTemplate.Style.ForeColor = Color.Empty

                            End If
                        End If

                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Identifies what one grid cell counts: the site, the product, and which quantity column it
    ''' is. A ProductID of 0 marks a site header row, and ExpandAllNodes relies on this to find
    ''' where to insert.
    ''' </summary>
    Public Structure InventoryCategory
        Dim SiteID As Integer
        Dim ProductID As Integer
        Dim ColumnType As StockInventoryType
    End Structure
End Class
