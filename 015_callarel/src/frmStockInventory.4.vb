' Fills a newly added row of the dgvDetails stock grid from the dtView table and adds its
' quantities into the form's running iTot totals. Form flags pick the mode: mbRemoveing and
' mbAutoExpanding make the handler do nothing, mbDirect fills one product row, and otherwise the
' handler either writes a bold site header row with an expand marker or, while mbRefreshing is
' False, fills the child rows miFromRowIndex to miToRowIndex under a site. Every quantity and
' price cell written gets an InventoryCategory tag holding site, product and category, so the cell
' carries which inventory bucket it shows apart from its displayed text. When miClickedRow is zero
' or more, dtView is first rebuilt by TableToView from the Tag of that row's second cell. Text
' comparisons here, such as the checks against "N/A", ignore case because of Option Compare Text.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmStockInventory
    Inherits frmBase

	''' <summary>
	''' Reads only e.RowIndex from the event arguments, not RowCount, so the direct and site header
	''' branches fill just the one row at that index. The child-row branch ignores the index and
	''' instead rewrites the whole range between miFromRowIndex and miToRowIndex. The grid row index
	''' is also used directly as the dtView row index in the direct and header branches, so grid
	''' rows and view rows must line up from zero for those modes.
	''' </summary>
	Private Sub dgvDetails_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)

		' Every failure inside the fill, including a bad cast or a missing column, lands in the
		' single Catch at the end, so a row can be left half filled with only an error box shown.
		Try

			' Each cell tag below is built as a separate New InventoryCategory rather than one
			' shared instance. Because the tag object is stored by reference in Cell.Tag, sharing
			' one object would make every cell report the site, product and category of whichever
			' cell was set last. The variables ending in 1 serve the child-row loop, the others
			' the direct and header branches.
			Dim ExpanableCell As DataGridViewImageCell
            Dim ExpanableRow As DataGridViewRow
            Dim QtyInStockCell As InventoryCategory
            Dim QtyOnHoldCell As InventoryCategory
            Dim QtyOnOrderCell As InventoryCategory
            Dim QtyInTransitCell As InventoryCategory
            Dim QtyReturnPoolCell As InventoryCategory
            Dim QtyInTransitToReturnPoolCell As InventoryCategory
            Dim QtyAtRepairCenterCell As InventoryCategory
            Dim QtyOnLoanCell As InventoryCategory
            Dim QtyReservedCell As InventoryCategory
            Dim QtyLostPoolCell As InventoryCategory
            Dim QtyBackOrderedCell As InventoryCategory
            Dim QtyAvailableCell As InventoryCategory
            Dim QtyWriteOffCell As InventoryCategory
            Dim AverageCostCell As InventoryCategory
            Dim PurchasePriceCell As InventoryCategory
            Dim QtyTempReservedCell As InventoryCategory
            Dim QtyRepairPoolCell As InventoryCategory
            Dim QtyInStockCell1 As InventoryCategory
            Dim QtyOnOrderCell1 As InventoryCategory
            Dim QtyInTransitCell1 As InventoryCategory
            Dim QtyReturnPoolCell1 As InventoryCategory
            Dim QtyInTransitToReturnPoolCell1 As InventoryCategory
            Dim QtyAtRepairCenterCell1 As InventoryCategory
            Dim QtyOnLoanCell1 As InventoryCategory
            Dim QtyRepairPoolCell1 As InventoryCategory
            Dim QtyReservedCell1 As InventoryCategory
            Dim QtyBackOrderedCell1 As InventoryCategory
            Dim QtyLostPoolCell1 As InventoryCategory
            Dim AvailableQtyCell1 As InventoryCategory
            Dim WriteOffQtyCell1 As InventoryCategory
            Dim AverageCostCell1 As InventoryCategory
            Dim PurchasePriceCell1 As InventoryCategory
            Dim TemporaryReservedQtyCell1 As InventoryCategory

            ' Holds the second cell of the row the user clicked; its Tag text is the key handed to
            ' TableToView to choose which data feeds the rows being added.
            Dim SubDescriptionForDataBind As DataGridViewTextBoxCell

            ' While rows are being removed the handler leaves new rows untouched and does not add
            ' to the running totals.
            If mbRemoveing = True Then Exit Sub
            ' During automatic expansion the handler also returns at once, so rows added in that
            ' mode get no values, tags or totals from here.
            If mbAutoExpanding Then Exit Sub

            ' Direct mode fills a plain product row: plain font, no expander, ProductID set on
            ' every tag, and a RentedQty column that the site modes do not fill.
            If mbDirect Then
                Dim ico As DataGridViewImageCell
                Dim RowNumber As Integer = 0

                ' dr1 is the grid row being filled; all reads below come from the dtView row with
                ' the same index, so grid row 3 takes dtView row 3.
                Dim dr1 As DataGridViewRow = dgvDetails.Rows(e.RowIndex)
                SubDescriptionForDataBind = New DataGridViewTextBoxCell
                ' A negative miClickedRow means no row was clicked, in which case dtView keeps
                ' whatever view it last held and the new row is filled from that.
                If miClickedRow >= 0 Then
                    SubDescriptionForDataBind = dgvDetails.Rows(miClickedRow).Cells(1)
                    ' If the clicked cell has no Tag, calling ToString on Nothing raises a
                    ' NullReferenceException, which the Catch turns into a message box before any
                    ' cell is written.
                    dtView = TableToView(SubDescriptionForDataBind.Tag.ToString)
                End If
			
                ' Column 0 must be an image column, since the cell is assigned to a
                ' DataGridViewImageCell variable; any other cell type throws an
                ' InvalidCastException under late binding.
                ico = dgvDetails.Rows(e.RowIndex).Cells(0)
				''removes expand/collapse if a row has no child
                ico.Value = BLANK
                ' The "BLANK" tag marks the expander state as text so other code can tell this row
                ' apart from a site header, which carries "EXPAND".
                ico.Tag = "BLANK"

                ' The product name is shown while the ProductID goes into the Description tag, so
                ' the row keeps the key even if the shown name is not unique.
                dr1.Cells("Description").Value = dtView.Rows(e.RowIndex)("Name")
                dr1.Cells("Description").Tag = dtView.Rows(e.RowIndex)("ProductID")

                dr1.Cells("QtyInStock").Value = dtView.Rows(e.RowIndex)("QtyInStock")

                ' The InStock tag records site, product and category; SiteID and ProductID are
                ' read from the same dtView row as the value, so tag and text always describe the
                ' same record.
                QtyInStockCell = New InventoryCategory
                QtyInStockCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyInStockCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyInStockCell.ColumnType = StockInventoryType.QtyInStock
                dr1.Cells("QtyInStock").Tag = QtyInStockCell
                ' TotInstock starts at zero for this row and gathers every quantity category below
                ' except TemporaryReservedQty, which only feeds its own iTot total.
                Dim TotInstock As Decimal = 0
                ' QtyInStock is added without any "N/A" check in every mode, so this column must
                ' always hold a number; a text value fails the late-bound addition and ends in the
                ' Catch.
                iTotQtyInStock += dtView.Rows(e.RowIndex)("QtyInStock")
                TotInstock += dtView.Rows(e.RowIndex)("QtyInStock")

                ' RentedQty is filled only in direct mode; its tag uses the QtyReservedForRented
                ' category, not a category named for renting.
                dr1.Cells("RentedQty").Value = dtView.Rows(e.RowIndex)("QtyRented")

                QtyOnHoldCell = New InventoryCategory
                QtyOnHoldCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyOnHoldCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyOnHoldCell.ColumnType = StockInventoryType.QtyReservedForRented
                dr1.Cells("RentedQty").Tag = QtyOnHoldCell
                ' iTotQtyRented is only increased here, so site header rows and child rows add
                ' nothing to it.
                iTotQtyRented += dtView.Rows(e.RowIndex)("QtyRented")
                TotInstock += dtView.Rows(e.RowIndex)("QtyRented")

                dr1.Cells("QtyOnOrder").Value = dtView.Rows(e.RowIndex)("QtyOnOrder")

                QtyOnOrderCell = New InventoryCategory
                QtyOnOrderCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyOnOrderCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyOnOrderCell.ColumnType = StockInventoryType.QtyOnOrder
                dr1.Cells("QtyOnOrder").Tag = QtyOnOrderCell

                ' A location is treated as selected when cmbLocation has a non-zero value and is
                ' enabled. Only then may these columns hold the text "N/A", which is counted as 0;
                ' for example, "n/a" also matches because comparisons ignore case, so it adds 0
                ' rather than failing.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    ' IIf evaluates both of its arguments before choosing one, so the row value is
                    ' read twice; only the chosen argument is added to the total.
                    iTotQtyOnOrder += IIf(dtView.Rows(e.RowIndex)("QtyOnOrder") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnOrder"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyOnOrder") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnOrder"))
                Else
                    ' Without a selected location the value is added as is, so these columns must
                    ' then be numeric; "N/A" here would fail the conversion and drop into the
                    ' Catch.
                    iTotQtyOnOrder += dtView.Rows(e.RowIndex)("QtyOnOrder")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyOnOrder")
                End If

                dr1.Cells("QtyInTransit").Value = dtView.Rows(e.RowIndex)("QtyInTransit")

                QtyInTransitCell = New InventoryCategory
                QtyInTransitCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyInTransitCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyInTransitCell.ColumnType = StockInventoryType.QtyInTransit
                dr1.Cells("QtyInTransit").Tag = QtyInTransitCell

                ' Same location rule as QtyOnOrder: with a selected, enabled location, "N/A"
                ' counts as 0 in both the form total and the row sum.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyInTransit += IIf(dtView.Rows(e.RowIndex)("QtyInTransit") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransit"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyInTransit") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransit"))
                Else
                    iTotQtyInTransit += dtView.Rows(e.RowIndex)("QtyInTransit")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyInTransit")
                End If

                dr1.Cells("QtyReturnPool").Value = dtView.Rows(e.RowIndex)("QtyReturnPool")

                QtyReturnPoolCell = New InventoryCategory
                QtyReturnPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyReturnPoolCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyReturnPoolCell.ColumnType = StockInventoryType.QtyReturnPool
                dr1.Cells("QtyReturnPool").Tag = QtyReturnPoolCell
                ' ReturnPool, like InStock, RepairPool and LostPool, has no "N/A" branch and is
                ' summed directly whatever the location choice.
                iTotQtyReturnPool += dtView.Rows(e.RowIndex)("QtyReturnPool")
                TotInstock += dtView.Rows(e.RowIndex)("QtyReturnPool")

                dr1.Cells("QtyInTransitToReturnPool").Value = dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool")
                QtyInTransitToReturnPoolCell = New InventoryCategory
                QtyInTransitToReturnPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyInTransitToReturnPoolCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyInTransitToReturnPoolCell.ColumnType = StockInventoryType.QtyInTransitToReturnPool
                dr1.Cells("QtyInTransitToReturnPool").Tag = QtyInTransitToReturnPoolCell

                ' InTransitToReturnPool follows the "N/A"-as-zero rule only when a location is
                ' selected and the combo box is enabled; a disabled combo box with a value still
                ' takes the numeric path.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyInTransitToReturnPool += IIf(dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool"))
                Else
                    iTotQtyInTransitToReturnPool += dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool")
                End If

                'QtyAtRepairCenter
                dr1.Cells("QtyAtRepairCenter").Value = dtView.Rows(e.RowIndex)("QtyAtRepairCenter")
                QtyAtRepairCenterCell = New InventoryCategory
                QtyAtRepairCenterCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyAtRepairCenterCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyAtRepairCenterCell.ColumnType = StockInventoryType.QtyAtRepairCenter
                dr1.Cells("QtyAtRepairCenter").Tag = QtyAtRepairCenterCell

                ' Repair-centre quantities use the same location rule; for example, with a
                ' selected location and a value of "N/A", iTotQtyAtRepairCenter and TotInstock
                ' both stay unchanged.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyAtRepairCenter += IIf(dtView.Rows(e.RowIndex)("QtyAtRepairCenter") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyAtRepairCenter"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyAtRepairCenter") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyAtRepairCenter"))
                Else
                    iTotQtyAtRepairCenter += dtView.Rows(e.RowIndex)("QtyAtRepairCenter")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyAtRepairCenter")
                End If

                'QtyOnLoan
                dr1.Cells("QtyOnLoan").Value = dtView.Rows(e.RowIndex)("QtyOnLoan")
                QtyOnLoanCell = New InventoryCategory
                QtyOnLoanCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyOnLoanCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyOnLoanCell.ColumnType = StockInventoryType.QtyOnLoan
                dr1.Cells("QtyOnLoan").Tag = QtyOnLoanCell

                ' Loaned quantities are treated like the other location-dependent columns,
                ' counting "N/A" as zero only under a selected, enabled location.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyOnLoan += IIf(dtView.Rows(e.RowIndex)("QtyOnLoan") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnLoan"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyOnLoan") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnLoan"))
                Else
                    iTotQtyOnLoan += dtView.Rows(e.RowIndex)("QtyOnLoan")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyOnLoan")
                End If

                dr1.Cells("QtyRepairPool").Value = dtView.Rows(e.RowIndex)("QtyRepairPool")
                QtyRepairPoolCell = New InventoryCategory
                QtyRepairPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyRepairPoolCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyRepairPoolCell.ColumnType = StockInventoryType.QtyRepairPool
                dr1.Cells("QtyRepairPool").Tag = QtyRepairPoolCell

                ' RepairPool goes straight into both totals with no text check, so a blank or
                ' "N/A" value here reaches the Catch.
                iTotQtyRepairPool += dtView.Rows(e.RowIndex)("QtyRepairPool")
                TotInstock += dtView.Rows(e.RowIndex)("QtyRepairPool")

                dr1.Cells("QtyReserved").Value = dtView.Rows(e.RowIndex)("QtyReserved")
                QtyReservedCell = New InventoryCategory
                QtyReservedCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyReservedCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyReservedCell.ColumnType = StockInventoryType.QtyReserved
                dr1.Cells("QtyReserved").Tag = QtyReservedCell

                ' Reserved quantities may be "N/A" only under a selected location; otherwise they
                ' must be numeric.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyReserved += IIf(dtView.Rows(e.RowIndex)("QtyReserved") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyReserved"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyReserved") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyReserved"))
                Else
                    iTotQtyReserved += dtView.Rows(e.RowIndex)("QtyReserved")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyReserved")
                End If

                dr1.Cells("QtyLostPool").Value = dtView.Rows(e.RowIndex)("QtyLostPool")
                QtyLostPoolCell = New InventoryCategory
                QtyLostPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyLostPoolCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyLostPoolCell.ColumnType = StockInventoryType.QtyLostPool
                dr1.Cells("QtyLostPool").Tag = QtyLostPoolCell
                ' LostPool is one of the five always-numeric columns added without a location
                ' check.
                iTotQtyLostPool += dtView.Rows(e.RowIndex)("QtyLostPool")
                TotInstock += dtView.Rows(e.RowIndex)("QtyLostPool")

                dr1.Cells("QtyBackOrdered").Value = dtView.Rows(e.RowIndex)("QtyBackOrdered")
                QtyBackOrderedCell = New InventoryCategory
                QtyBackOrderedCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyBackOrderedCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyBackOrderedCell.ColumnType = StockInventoryType.QtyBackOrdered
                dr1.Cells("QtyBackOrdered").Tag = QtyBackOrderedCell

                ' BackOrdered is handled with the same location-dependent "N/A" rule as OnOrder
                ' and InTransit.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyBackOrdered += IIf(dtView.Rows(e.RowIndex)("QtyBackOrdered") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyBackOrdered"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyBackOrdered") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyBackOrdered"))
                Else
                    iTotQtyBackOrdered += dtView.Rows(e.RowIndex)("QtyBackOrdered")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyBackOrdered")
                End If

                dr1.Cells("AvailableQty").Value = dtView.Rows(e.RowIndex)("AvailableQty")
                QtyAvailableCell = New InventoryCategory
                QtyAvailableCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyAvailableCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyAvailableCell.ColumnType = StockInventoryType.QtyAvailable
                dr1.Cells("AvailableQty").Tag = QtyAvailableCell

                ' AvailableQty is tagged with the QtyAvailable category; the grid column name and
                ' the category name differ, so both must be kept in step when renaming.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyAvailable += IIf(dtView.Rows(e.RowIndex)("AvailableQty") = "N/A", 0, dtView.Rows(e.RowIndex)("AvailableQty"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("AvailableQty") = "N/A", 0, dtView.Rows(e.RowIndex)("AvailableQty"))
                Else
                    iTotQtyAvailable += dtView.Rows(e.RowIndex)("AvailableQty")
                    TotInstock += dtView.Rows(e.RowIndex)("AvailableQty")
                End If

                dr1.Cells("WriteOffQty").Value = dtView.Rows(e.RowIndex)("WriteOffQty")
                QtyWriteOffCell = New InventoryCategory
                QtyWriteOffCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyWriteOffCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyWriteOffCell.ColumnType = StockInventoryType.QtyWriteOff
                dr1.Cells("WriteOffQty").Tag = QtyWriteOffCell

                ' Write-off quantities also count "N/A" as zero only when a location is selected
                ' and enabled.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyWriteOffQty += IIf(dtView.Rows(e.RowIndex)("WriteOffQty") = "N/A", 0, dtView.Rows(e.RowIndex)("WriteOffQty"))
                    TotInstock += IIf(dtView.Rows(e.RowIndex)("WriteOffQty") = "N/A", 0, dtView.Rows(e.RowIndex)("WriteOffQty"))
                Else
                    iTotQtyWriteOffQty += dtView.Rows(e.RowIndex)("WriteOffQty")
                    TotInstock += dtView.Rows(e.RowIndex)("WriteOffQty")
                End If

                ' A database null cost becomes 0.0 before formatting, so missing costs show as
                ' zero rather than failing the comparison below.
                Dim AverageCost As Object = IIf(IsDBNull(dtView.Rows(e.RowIndex)("AverageCost")), 0.0, dtView.Rows(e.RowIndex)("AverageCost"))
                ' Zero is written out as "0.00" because rounding zero and calling ToString would
                ' give just "0". Other values go through Decimal.Round to two places, which rounds
                ' halves to the even digit: 12.345 shows as 12.34 and 12.355 as 12.36, each
                ' prefixed with cSession.CurrencySymbol.
                dr1.Cells("AverageCost").Value = cSession.CurrencySymbol & IIf(AverageCost = 0, "0.00", Decimal.Round(AverageCost, 2).ToString)
                AverageCostCell = New InventoryCategory
                AverageCostCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                AverageCostCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                AverageCostCell.ColumnType = StockInventoryType.AverageCost
                ' The cost cell holds formatted text, so its tag is the only place the cell keeps
                ' its site, product and category apart from the currency string.
                dr1.Cells("AverageCost").Tag = AverageCostCell

                Dim PurchasePrice As Object = IIf(IsDBNull(dtView.Rows(e.RowIndex)("PurchasePrice")), 0.0, dtView.Rows(e.RowIndex)("PurchasePrice"))
                ' Purchase price is formatted the same way as average cost: null becomes zero,
                ' zero shows "0.00", anything else is rounded to two decimals after the currency
                ' symbol.
                dr1.Cells("PurchasePrice").Value = cSession.CurrencySymbol & IIf(PurchasePrice = 0, "0.00", Decimal.Round(PurchasePrice, 2).ToString)
                PurchasePriceCell = New InventoryCategory
                PurchasePriceCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                PurchasePriceCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                PurchasePriceCell.ColumnType = StockInventoryType.PurchasePrice
                dr1.Cells("PurchasePrice").Tag = PurchasePriceCell

                ' Temporary reservations are shown and tagged like the other quantities but are
                ' left out of TotInstock.
                dr1.Cells("TemporaryReservedQty").Value = dtView.Rows(e.RowIndex)("TemporaryReservedQty")
                QtyTempReservedCell = New InventoryCategory
                QtyTempReservedCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                QtyTempReservedCell.ProductID = dtView.Rows(e.RowIndex)("ProductID")
                QtyTempReservedCell.ColumnType = StockInventoryType.QtyTempReserved
                dr1.Cells("TemporaryReservedQty").Tag = QtyTempReservedCell

                ' Under a selected location "N/A" counts as zero in iTotQtyTempReserved, matching
                ' the other location-dependent columns.
                If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                    iTotQtyTempReserved += IIf(dtView.Rows(e.RowIndex)("TemporaryReservedQty") = "N/A", 0, dtView.Rows(e.RowIndex)("TemporaryReservedQty"))
                Else
                    ' Without a location the value is added directly and must be numeric.
                    iTotQtyTempReserved += dtView.Rows(e.RowIndex)("TemporaryReservedQty")
                End If
            Else
                ' This branch handles site-grouped display: either child rows for an expanded site
                ' or a single site header row, decided by mbRefreshing.
                Dim RowNumber As Integer = 0
                ExpanableRow = dgvDetails.Rows(e.RowIndex)
                SubDescriptionForDataBind = New DataGridViewTextBoxCell
                ' As in direct mode, a clicked row replaces dtView before any reads; with no
                ' clicked row the earlier view is reused.
                If miClickedRow >= 0 Then
                    SubDescriptionForDataBind = dgvDetails.Rows(miClickedRow).Cells(1)
                    dtView = TableToView(SubDescriptionForDataBind.Tag.ToString)
                End If

                ' The expander cell of the added row is taken up front; in the child-row loop it
                ' is replaced by each row's own expander cell in turn.
                ExpanableCell = dgvDetails.Rows(e.RowIndex).Cells(0)

                ' When not refreshing, the new rows are the children of an expanded site, and all
                ' of them are filled in one pass from the range fields rather than from
                ' e.RowIndex.
                If mbRefreshing = False Then
                    ' The child-row path builds a per-row TotInstock but adds nothing to the
                    ' form's iTot totals, so expanding a site does not change the running figures.
                    Dim TotInstock As Decimal = 0
                    RowNumber = 0
                    ' Grid rows miFromRowIndex to miToRowIndex map to dtView rows counted from
                    ' zero: with a range of 5 to 7, grid rows 5, 6 and 7 take dtView rows 0, 1 and
                    ' 2. dtView therefore needs at least miToRowIndex minus miFromRowIndex plus
                    ' one rows, or the read fails and the Catch stops the loop partway.
                    For i = miFromRowIndex To miToRowIndex
                        ' The row sum restarts for every child row so that one product's figures
                        ' do not carry into the next.
                        TotInstock = 0
                        ExpanableRow = dgvDetails.Rows(i)
                        ExpanableCell = dgvDetails.Rows(i).Cells(0)

                        ' Child rows show the product name but, unlike direct mode, leave the
                        ' Description tag untouched.
                        ExpanableRow.Cells("Description").Value = dtView.Rows(RowNumber)("Name")

                        ExpanableRow.Cells("QtyInStock").Value = dtView.Rows(RowNumber)("QtyInStock")
                        ' Child tags carry the real ProductID from the view, unlike site header
                        ' tags, which use ProductID 0.
                        QtyInStockCell1 = New InventoryCategory
                        QtyInStockCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyInStockCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyInStockCell1.ColumnType = StockInventoryType.QtyInStock
                        ExpanableRow.Cells("QtyInStock").Tag = QtyInStockCell1
                        ' InStock is added without a text check, so child data must hold numbers
                        ' here just as in the other modes.
                        TotInstock += dtView.Rows(RowNumber)("QtyInStock")


                        ExpanableRow.Cells("QtyOnOrder").Value = dtView.Rows(RowNumber)("QtyOnOrder")

                        QtyOnOrderCell1 = New InventoryCategory
                        QtyOnOrderCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyOnOrderCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyOnOrderCell1.ColumnType = StockInventoryType.QtyOnOrder
                        ExpanableRow.Cells("QtyOnOrder").Tag = QtyOnOrderCell1
                        ' Child rows apply the same location rule as the header and direct rows,
                        ' but only to the local row sum.
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyOnOrder") = "N/A", 0, dtView.Rows(RowNumber)("QtyOnOrder"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyOnOrder")
                        End If

                        ExpanableRow.Cells("QtyInTransit").Value = dtView.Rows(RowNumber)("QtyInTransit")

                        QtyInTransitCell1 = New InventoryCategory
                        QtyInTransitCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyInTransitCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyInTransitCell1.ColumnType = StockInventoryType.QtyInTransit
                        ExpanableRow.Cells("QtyInTransit").Tag = QtyInTransitCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyInTransit") = "N/A", 0, dtView.Rows(RowNumber)("QtyInTransit"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyInTransit")
                        End If
                        ExpanableRow.Cells("QtyReturnPool").Value = dtView.Rows(RowNumber)("QtyReturnPool")

                        QtyReturnPoolCell1 = New InventoryCategory
                        QtyReturnPoolCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyReturnPoolCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyReturnPoolCell1.ColumnType = StockInventoryType.QtyReturnPool
                        ExpanableRow.Cells("QtyReturnPool").Tag = QtyReturnPoolCell1
                        ' ReturnPool is summed directly with no "N/A" handling, matching the other
                        ' modes.
                        TotInstock += dtView.Rows(RowNumber)("QtyReturnPool")

                        ExpanableRow.Cells("QtyInTransitToReturnPool").Value = dtView.Rows(RowNumber)("QtyInTransitToReturnPool")
                        QtyInTransitToReturnPoolCell1 = New InventoryCategory
                        QtyInTransitToReturnPoolCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyInTransitToReturnPoolCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyInTransitToReturnPoolCell1.ColumnType = StockInventoryType.QtyInTransitToReturnPool
                        ExpanableRow.Cells("QtyInTransitToReturnPool").Tag = QtyInTransitToReturnPoolCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyInTransitToReturnPool") = "N/A", 0, dtView.Rows(RowNumber)("QtyInTransitToReturnPool"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyInTransitToReturnPool")
                        End If

                        'start QtyAtRepairCenter
                        ExpanableRow.Cells("QtyAtRepairCenter").Value = dtView.Rows(RowNumber)("QtyAtRepairCenter")
                        QtyAtRepairCenterCell1 = New InventoryCategory
                        QtyAtRepairCenterCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyAtRepairCenterCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyAtRepairCenterCell1.ColumnType = StockInventoryType.QtyAtRepairCenter
                        ExpanableRow.Cells("QtyAtRepairCenter").Tag = QtyAtRepairCenterCell1
                        ' Repair-centre values of "N/A" count as zero in the row sum only when a
                        ' location is selected and enabled.
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyAtRepairCenter") = "N/A", 0, dtView.Rows(RowNumber)("QtyAtRepairCenter"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyAtRepairCenter")
                        End If

                        ExpanableRow.Cells("QtyOnLoan").Value = dtView.Rows(RowNumber)("QtyOnLoan")
                        QtyOnLoanCell1 = New InventoryCategory
                        QtyOnLoanCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyOnLoanCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyOnLoanCell1.ColumnType = StockInventoryType.QtyOnLoan
                        ExpanableRow.Cells("QtyOnLoan").Tag = QtyOnLoanCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyOnLoan") = "N/A", 0, dtView.Rows(RowNumber)("QtyOnLoan"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyOnLoan")
                        End If

                        ExpanableRow.Cells("QtyRepairPool").Value = dtView.Rows(RowNumber)("QtyRepairPool")
                        QtyRepairPoolCell1 = New InventoryCategory
                        QtyRepairPoolCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyRepairPoolCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyRepairPoolCell1.ColumnType = StockInventoryType.QtyRepairPool
                        ExpanableRow.Cells("QtyRepairPool").Tag = QtyRepairPoolCell1
                        ' RepairPool is summed directly, so it must be numeric in the child data.
                        TotInstock += dtView.Rows(RowNumber)("QtyRepairPool")

                        ExpanableRow.Cells("QtyReserved").Value = dtView.Rows(RowNumber)("QtyReserved")
                        QtyReservedCell1 = New InventoryCategory
                        QtyReservedCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyReservedCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyReservedCell1.ColumnType = StockInventoryType.QtyReserved
                        ExpanableRow.Cells("QtyReserved").Tag = QtyReservedCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyReserved") = "N/A", 0, dtView.Rows(RowNumber)("QtyReserved"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyReserved")
                        End If

                        ExpanableRow.Cells("QtyLostPool").Value = dtView.Rows(RowNumber)("QtyLostPool")
                        QtyLostPoolCell1 = New InventoryCategory
                        QtyLostPoolCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyLostPoolCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyLostPoolCell1.ColumnType = StockInventoryType.QtyLostPool
                        ExpanableRow.Cells("QtyLostPool").Tag = QtyLostPoolCell1
                        ' LostPool likewise has no text check in the child rows.
                        TotInstock += dtView.Rows(RowNumber)("QtyLostPool")

                        ExpanableRow.Cells("QtyBackOrdered").Value = dtView.Rows(RowNumber)("QtyBackOrdered")
                        QtyBackOrderedCell1 = New InventoryCategory
                        QtyBackOrderedCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        QtyBackOrderedCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        QtyBackOrderedCell1.ColumnType = StockInventoryType.QtyBackOrdered
                        ExpanableRow.Cells("QtyBackOrdered").Tag = QtyBackOrderedCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("QtyBackOrdered") = "N/A", 0, dtView.Rows(RowNumber)("QtyBackOrdered"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("QtyBackOrdered")
                        End If

                        ExpanableRow.Cells("AvailableQty").Value = dtView.Rows(RowNumber)("AvailableQty")
                        AvailableQtyCell1 = New InventoryCategory
                        AvailableQtyCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        AvailableQtyCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        AvailableQtyCell1.ColumnType = StockInventoryType.QtyAvailable
                        ExpanableRow.Cells("AvailableQty").Tag = AvailableQtyCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("AvailableQty") = "N/A", 0, dtView.Rows(RowNumber)("AvailableQty"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("AvailableQty")
                        End If

                        ExpanableRow.Cells("WriteOffQty").Value = dtView.Rows(RowNumber)("WriteOffQty")
                        WriteOffQtyCell1 = New InventoryCategory
                        WriteOffQtyCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        WriteOffQtyCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        WriteOffQtyCell1.ColumnType = StockInventoryType.QtyWriteOff
                        ExpanableRow.Cells("WriteOffQty").Tag = WriteOffQtyCell1
                        If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                            TotInstock += IIf(dtView.Rows(RowNumber)("WriteOffQty") = "N/A", 0, dtView.Rows(RowNumber)("WriteOffQty"))
                        Else
                            TotInstock += dtView.Rows(RowNumber)("WriteOffQty")
                        End If

                        ' Child-row cost follows the same null-to-zero and two-decimal rule as
                        ' direct rows, so the same cost shows the same text in both modes.
                        Dim AverageCost As Object = IIf(IsDBNull(dtView.Rows(RowNumber)("AverageCost")), 0.0, dtView.Rows(RowNumber)("AverageCost"))
                        ExpanableRow.Cells("AverageCost").Value = cSession.CurrencySymbol & IIf(AverageCost = 0, "0.00", Decimal.Round(AverageCost, 2).ToString)
                        AverageCostCell1 = New InventoryCategory
                        AverageCostCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        AverageCostCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        AverageCostCell1.ColumnType = StockInventoryType.AverageCost
                        ExpanableRow.Cells("AverageCost").Tag = AverageCostCell1

                        Dim PurchasePrice As Object = IIf(IsDBNull(dtView.Rows(RowNumber)("PurchasePrice")), 0.0, dtView.Rows(RowNumber)("PurchasePrice"))
                        ' Purchase price in child rows uses the same formatting as average cost.
                        ExpanableRow.Cells("PurchasePrice").Value = cSession.CurrencySymbol & IIf(PurchasePrice = 0, "0.00", Decimal.Round(PurchasePrice, 2).ToString)
                        PurchasePriceCell1 = New InventoryCategory
                        PurchasePriceCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        PurchasePriceCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        PurchasePriceCell1.ColumnType = StockInventoryType.PurchasePrice
                        ExpanableRow.Cells("PurchasePrice").Tag = PurchasePriceCell1

                        ' TemporaryReservedQty in child rows gets a value and tag only; it is
                        ' added to neither the row sum nor any form total.
                        ExpanableRow.Cells("TemporaryReservedQty").Value = dtView.Rows(RowNumber)("TemporaryReservedQty")
                        TemporaryReservedQtyCell1 = New InventoryCategory
                        TemporaryReservedQtyCell1.SiteID = dtView.Rows(RowNumber)("SiteID")
                        TemporaryReservedQtyCell1.ProductID = dtView.Rows(RowNumber)("ProductID")
                        TemporaryReservedQtyCell1.ColumnType = StockInventoryType.QtyTempReserved
                        ExpanableRow.Cells("TemporaryReservedQty").Tag = TemporaryReservedQtyCell1

                        ' RowNumber advances once per grid row, keeping the dtView index in step
                        ' with the offset from miFromRowIndex.
                        RowNumber += 1
                        ' Child rows get the blank expander and "BLANK" tag so they cannot
                        ' themselves be expanded.
                        ExpanableCell.Value = BLANK
                        ExpanableCell.Tag = "BLANK"
                    Next
                Else
                    
                    ' Refreshing re-adds a site header row: the PLUS image and "EXPAND" tag mark
                    ' it as a collapsed group that can be opened.
                    ExpanableCell.Value = PLUS
                    ExpanableCell.Tag = "EXPAND"
                    Dim TotInstock As Decimal = 0

                    ' Header rows show the site name and keep the SiteID in the Description tag,
                    ' in contrast to product rows, which keep the ProductID.
                    ExpanableRow.Cells("Description").Value = dtView.Rows(e.RowIndex)("Site")
                    ExpanableRow.Cells("Description").Tag = dtView.Rows(e.RowIndex)("SiteID")
                    ' FontBold is applied to the name and to every quantity cell of the header so
                    ' site subtotals stand out from product rows.
                    ExpanableRow.Cells("Description").Style.Font = FontBold

                    ExpanableRow.Cells("QtyInStock").Value = dtView.Rows(e.RowIndex)("QtyInStock")
                    ExpanableRow.Cells("QtyInStock").Style.Font = FontBold

                    QtyInStockCell = New InventoryCategory
                    QtyInStockCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    ' ProductID 0 on a header tag marks the cell as a whole-site figure rather
                    ' than a single product's.
                    QtyInStockCell.ProductID = 0
                    QtyInStockCell.ColumnType = StockInventoryType.QtyInStock
                    ExpanableRow.Cells("QtyInStock").Tag = QtyInStockCell

                    ' Header rows feed the form totals, so the running iTot figures are built from
                    ' site rows and direct product rows, never from expanded child rows.
                    iTotQtyInStock += dtView.Rows(e.RowIndex)("QtyInStock")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyInStock")

                    ExpanableRow.Cells("QtyOnOrder").Value = dtView.Rows(e.RowIndex)("QtyOnOrder")
                    ExpanableRow.Cells("QtyOnOrder").Style.Font = FontBold

                    QtyOnOrderCell = New InventoryCategory
                    QtyOnOrderCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyOnOrderCell.ProductID = 0
                    QtyOnOrderCell.ColumnType = StockInventoryType.QtyOnOrder
                    ExpanableRow.Cells("QtyOnOrder").Tag = QtyOnOrderCell

                    ' Header quantities follow the same location rule: "N/A" counts as zero only
                    ' with a selected, enabled location.
                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyOnOrder += IIf(dtView.Rows(e.RowIndex)("QtyOnOrder") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnOrder"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyOnOrder") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnOrder"))
                    Else
                        iTotQtyOnOrder += dtView.Rows(e.RowIndex)("QtyOnOrder")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyOnOrder")
                    End If

                    ExpanableRow.Cells("QtyInTransit").Value = dtView.Rows(e.RowIndex)("QtyInTransit")
                    ExpanableRow.Cells("QtyInTransit").Style.Font = FontBold

                    QtyInTransitCell = New InventoryCategory
                    QtyInTransitCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyInTransitCell.ProductID = 0
                    QtyInTransitCell.ColumnType = StockInventoryType.QtyInTransit
                    ExpanableRow.Cells("QtyInTransit").Tag = QtyInTransitCell
                    
                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyInTransit += IIf(dtView.Rows(e.RowIndex)("QtyInTransit") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransit"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyInTransit") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransit"))
                    Else
                        iTotQtyInTransit += dtView.Rows(e.RowIndex)("QtyInTransit")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyInTransit")
                    End If

                    ExpanableRow.Cells("QtyReturnPool").Value = dtView.Rows(e.RowIndex)("QtyReturnPool")
                    ExpanableRow.Cells("QtyReturnPool").Style.Font = FontBold

                    QtyReturnPoolCell = New InventoryCategory
                    QtyReturnPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyReturnPoolCell.ProductID = 0
                    QtyReturnPoolCell.ColumnType = StockInventoryType.QtyReturnPool
                    ExpanableRow.Cells("QtyReturnPool").Tag = QtyReturnPoolCell

                    ' ReturnPool on a header row is added to both totals without any text check.
                    iTotQtyReturnPool += dtView.Rows(e.RowIndex)("QtyReturnPool")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyReturnPool")

                    ExpanableRow.Cells("QtyInTransitToReturnPool").Value = dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool")
                    ExpanableRow.Cells("QtyInTransitToReturnPool").Style.Font = FontBold

                    QtyInTransitToReturnPoolCell = New InventoryCategory
                    QtyInTransitToReturnPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyInTransitToReturnPoolCell.ProductID = 0
                    QtyInTransitToReturnPoolCell.ColumnType = StockInventoryType.QtyInTransitToReturnPool
                    ExpanableRow.Cells("QtyInTransitToReturnPool").Tag = QtyInTransitToReturnPoolCell

                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyInTransitToReturnPool += IIf(dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool"))
                    Else
                        iTotQtyInTransitToReturnPool += dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyInTransitToReturnPool")
                    End If

                    'start QtyAtRepairCenter
                    ExpanableRow.Cells("QtyAtRepairCenter").Value = dtView.Rows(e.RowIndex)("QtyAtRepairCenter")
                    ExpanableRow.Cells("QtyAtRepairCenter").Style.Font = FontBold

                    QtyAtRepairCenterCell = New InventoryCategory
                    QtyAtRepairCenterCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyAtRepairCenterCell.ProductID = 0
                    QtyAtRepairCenterCell.ColumnType = StockInventoryType.QtyAtRepairCenter
                    ExpanableRow.Cells("QtyAtRepairCenter").Tag = QtyAtRepairCenterCell

                    ' Repair-centre figures for the site follow the same "N/A"-as-zero rule under
                    ' a selected location.
                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyAtRepairCenter += IIf(dtView.Rows(e.RowIndex)("QtyAtRepairCenter") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyAtRepairCenter"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyAtRepairCenter") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyAtRepairCenter"))
                    Else
                        iTotQtyAtRepairCenter += dtView.Rows(e.RowIndex)("QtyAtRepairCenter")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyAtRepairCenter")
                    End If
                    'end QtyAtRepairCenter

                    ExpanableRow.Cells("QtyOnLoan").Value = dtView.Rows(e.RowIndex)("QtyOnLoan")
                    ExpanableRow.Cells("QtyOnLoan").Style.Font = FontBold

                    QtyOnLoanCell = New InventoryCategory
                    QtyOnLoanCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyOnLoanCell.ProductID = 0
                    QtyOnLoanCell.ColumnType = StockInventoryType.QtyOnLoan
                    ExpanableRow.Cells("QtyOnLoan").Tag = QtyOnLoanCell

                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyOnLoan += IIf(dtView.Rows(e.RowIndex)("QtyOnLoan") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnLoan"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyOnLoan") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyOnLoan"))
                    Else
                        iTotQtyOnLoan += dtView.Rows(e.RowIndex)("QtyOnLoan")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyOnLoan")
                    End If

                    ExpanableRow.Cells("QtyRepairPool").Value = dtView.Rows(e.RowIndex)("QtyRepairPool")
                    ExpanableRow.Cells("QtyRepairPool").Style.Font = FontBold

                    QtyRepairPoolCell = New InventoryCategory
                    QtyRepairPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyRepairPoolCell.ProductID = 0
                    QtyRepairPoolCell.ColumnType = StockInventoryType.QtyRepairPool
                    ExpanableRow.Cells("QtyRepairPool").Tag = QtyRepairPoolCell

                    ' RepairPool for the site goes straight into the form total and the row sum.
                    iTotQtyRepairPool += dtView.Rows(e.RowIndex)("QtyRepairPool")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyRepairPool")

                    ExpanableRow.Cells("QtyReserved").Value = dtView.Rows(e.RowIndex)("QtyReserved")
                    ExpanableRow.Cells("QtyReserved").Style.Font = FontBold

                    QtyReservedCell = New InventoryCategory
                    QtyReservedCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyReservedCell.ProductID = 0
                    QtyReservedCell.ColumnType = StockInventoryType.QtyReserved
                    ExpanableRow.Cells("QtyReserved").Tag = QtyReservedCell

                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyReserved += IIf(dtView.Rows(e.RowIndex)("QtyReserved") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyReserved"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyReserved") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyReserved"))
                    Else
                        iTotQtyReserved += dtView.Rows(e.RowIndex)("QtyReserved")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyReserved")
                    End If

                    ExpanableRow.Cells("QtyLostPool").Value = dtView.Rows(e.RowIndex)("QtyLostPool")
                    ExpanableRow.Cells("QtyLostPool").Style.Font = FontBold

                    QtyLostPoolCell = New InventoryCategory
                    QtyLostPoolCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyLostPoolCell.ProductID = 0
                    QtyLostPoolCell.ColumnType = StockInventoryType.QtyLostPool
                    ExpanableRow.Cells("QtyLostPool").Tag = QtyLostPoolCell

                    ' LostPool for the site is added without a check, like every other mode.
                    iTotQtyLostPool += dtView.Rows(e.RowIndex)("QtyLostPool")
                    TotInstock += dtView.Rows(e.RowIndex)("QtyLostPool")

                    ExpanableRow.Cells("QtyBackOrdered").Value = dtView.Rows(e.RowIndex)("QtyBackOrdered")
                    ExpanableRow.Cells("QtyBackOrdered").Style.Font = FontBold

                    QtyBackOrderedCell = New InventoryCategory
                    QtyBackOrderedCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyBackOrderedCell.ProductID = 0
                    QtyBackOrderedCell.ColumnType = StockInventoryType.QtyBackOrdered
                    ExpanableRow.Cells("QtyBackOrdered").Tag = QtyBackOrderedCell

                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyBackOrdered += IIf(dtView.Rows(e.RowIndex)("QtyBackOrdered") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyBackOrdered"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("QtyBackOrdered") = "N/A", 0, dtView.Rows(e.RowIndex)("QtyBackOrdered"))
                    Else
                        iTotQtyBackOrdered += dtView.Rows(e.RowIndex)("QtyBackOrdered")
                        TotInstock += dtView.Rows(e.RowIndex)("QtyBackOrdered")
                    End If

                    ExpanableRow.Cells("AvailableQty").Value = dtView.Rows(e.RowIndex)("AvailableQty")
                    ExpanableRow.Cells("AvailableQty").Style.Font = FontBold

                    QtyAvailableCell = New InventoryCategory
                    QtyAvailableCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyAvailableCell.ProductID = 0
                    QtyAvailableCell.ColumnType = StockInventoryType.QtyAvailable
                    ExpanableRow.Cells("AvailableQty").Tag = QtyAvailableCell

                    ' Available quantity for the site counts "N/A" as zero only under a selected
                    ' location.
                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyAvailable += IIf(dtView.Rows(e.RowIndex)("AvailableQty") = "N/A", 0, dtView.Rows(e.RowIndex)("AvailableQty"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("AvailableQty") = "N/A", 0, dtView.Rows(e.RowIndex)("AvailableQty"))
                    Else
                        iTotQtyAvailable += dtView.Rows(e.RowIndex)("AvailableQty")
                        TotInstock += dtView.Rows(e.RowIndex)("AvailableQty")
                    End If

                    ExpanableRow.Cells("WriteOffQty").Value = dtView.Rows(e.RowIndex)("WriteOffQty")
                    ExpanableRow.Cells("WriteOffQty").Style.Font = FontBold

                    QtyWriteOffCell = New InventoryCategory
                    QtyWriteOffCell.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    QtyWriteOffCell.ProductID = 0
                    QtyWriteOffCell.ColumnType = StockInventoryType.QtyWriteOff
                    ExpanableRow.Cells("WriteOffQty").Tag = QtyWriteOffCell

                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyWriteOffQty += IIf(dtView.Rows(e.RowIndex)("WriteOffQty") = "N/A", 0, dtView.Rows(e.RowIndex)("WriteOffQty"))
                        TotInstock += IIf(dtView.Rows(e.RowIndex)("WriteOffQty") = "N/A", 0, dtView.Rows(e.RowIndex)("WriteOffQty"))
                    Else
                        iTotQtyWriteOffQty += dtView.Rows(e.RowIndex)("WriteOffQty")
                        TotInstock += dtView.Rows(e.RowIndex)("WriteOffQty")
                    End If

                    ' Header rows do not set AverageCost or PurchasePrice, so those cells show
                    ' nothing for a site group.
                    ExpanableRow.Cells("TemporaryReservedQty").Value = dtView.Rows(e.RowIndex)("TemporaryReservedQty")
                    ExpanableRow.Cells("TemporaryReservedQty").Style.Font = FontBold

                    ' The temp-reserved header tag reuses the child-row variable; since it is a
                    ' fresh object, no child cell shares it.
                    TemporaryReservedQtyCell1 = New InventoryCategory
                    TemporaryReservedQtyCell1.SiteID = dtView.Rows(e.RowIndex)("SiteID")
                    TemporaryReservedQtyCell1.ProductID = 0
                    TemporaryReservedQtyCell1.ColumnType = StockInventoryType.QtyTempReserved
                    ExpanableRow.Cells("TemporaryReservedQty").Tag = TemporaryReservedQtyCell1

                    ' Header temp-reserved values feed only iTotQtyTempReserved, with "N/A"
                    ' counted as zero under a selected location and a numeric value required
                    ' otherwise.
                    If cmbLocation.SelectedValue <> 0 AndAlso cmbLocation.Enabled = True Then
                        iTotQtyTempReserved += IIf(dtView.Rows(e.RowIndex)("TemporaryReservedQty") = "N/A", 0, dtView.Rows(e.RowIndex)("TemporaryReservedQty"))
                    Else
                        iTotQtyTempReserved += dtView.Rows(e.RowIndex)("TemporaryReservedQty")
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any error in the fill is shown as a critical message box and swallowed; the handler
            ' does not rethrow, so the grid keeps whatever cells and totals were written before
            ' the failure.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

End Class
