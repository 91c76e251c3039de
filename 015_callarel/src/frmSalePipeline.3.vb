' Fills the sale pipeline grid's rows as they are added, writing each row's GP figures from dtView
' and tagging every figure cell with a GPCategory. Form state picks one of three modes. mbDirect
' writes one employee row at e.RowIndex. A pass without mbRefreshing rewrites the employee rows
' from miFromRowIndex to miToRowIndex. A refreshing pass writes one bold channel row marked for
' expansion. In every mode, a clicked row's cell 1 Tag is first handed to TableToView, whose
' result replaces dtView. The direct and channel modes also add into form-level totals such as
' dTotalIncompletedGP and dPipeLineGPTotal, which this code only ever increases. Option Compare
' Text makes string comparisons in the file case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Commission
Imports Calritro.View.StaffCommission
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web
Imports Calritro.View.Utility
Imports Calritro.View.UserControls
Partial Public Class frmSalePipeline
    Inherits frmBase

    ''' <summary>
    ''' Handles a grid row addition. e.RowIndex is the index of the first added row. The direct and
    ''' channel modes read only that grid row and the dtView row with the same index, so dtView must
    ''' hold at least e.RowIndex + 1 rows. Any exception, such as a missing column or an
    ''' out-of-range row, is caught at the end and shown in a message box, which can leave the row
    ''' partly filled.
    ''' </summary>
    Private Sub dgvDetails_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
        Try
            ' In the direct mode this is the running sum of the row's six pipeline columns,
            ' IncompleteGP through ConnectionPendingGP. It ends up in cell 8 and is added to
            ' dPipeLineGPTotal.
            Dim dEmployeeIncompletedGP As Decimal = 0

            ' While rows are being removed the handler returns at once, so no cells are written
            ' and no totals change.
            If mbRemoveing = True Then Exit Sub
            ' Direct mode: the added row is an employee row, and its data sits at the same index
            ' in dtView.
            If (mbDirect) Then
                Dim iRow As Integer = 0
                Dim dGridRow As DataGridViewRow = dgvDetails.Rows(e.RowIndex)
                Dim dgtxtDetail As New DataGridViewTextBoxCell
                ' A negative miClickedRow leaves dtView as it stands. Otherwise the clicked row's
                ' cell 1 Tag selects the view. This handler fills that Tag with ChannelID on
                ' channel rows and SaleEmployeeID on direct employee rows. A Tag of Nothing makes
                ' ToString throw, and the Catch reports it.
                If miClickedRow >= 0 Then
                    dgtxtDetail = CType(dgvDetails.Rows(miClickedRow).Cells(1), DataGridViewTextBoxCell)
                    ' The result replaces the shared dtView, and every read below uses it.
                    dtView = TableToView(dgtxtDetail.Tag.ToString)
                End If

                ' Cell 0 holds the row's image. Employee rows get BLANK with Tag "BLANK", while
                ' channel rows in the refreshing mode get PLUS with Tag "EXPAND".
                Dim dgviewimgChannel As DataGridViewImageCell = CType(dgvDetails.Rows(e.RowIndex).Cells(0), DataGridViewImageCell)

                dgviewimgChannel.Value = BLANK
                dgviewimgChannel.Tag = "BLANK"


                ' Cell 1 shows the employee name and keeps SaleEmployeeID in its Tag, which is the
                ' value a later click on this row passes to TableToView at the top of this
                ' handler.
                dGridRow.Cells(1).Value = dtView.Rows(e.RowIndex)("Employee")
                dGridRow.Cells(1).Tag = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                ' Each figure is rounded to whole units with Decimal.Round, which sends midpoints
                ' to the even neighbour, then formatted as the session currency symbol plus the
                ' "#0" pattern, so 1234.4 shows as the symbol followed by 1234. The column value
                ' arrives as Object and is converted to Decimal here, so a DBNull in any GP column
                ' throws at this point before the cell is written. Every figure column below
                ' follows the same pattern.
                dGridRow.Cells(2).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("IncompleteGP"), 0), cSession.CurrencySymbol & "#0")
                ' The GPCategory stored in the cell Tag records the channel, the employee and the
                ' pipeline category behind the figure, so code that reads the Tag can identify the
                ' figure without parsing the formatted text.
                Dim StCatIncomplete As New GPCategory
                With StCatIncomplete
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.Incomplete

                End With
                dGridRow.Cells(2).Tag = StCatIncomplete
                ' IsRoundedTotals chooses whether the sums add the same rounded values the cells
                ' show or the raw values. Example: IncompleteGP 10.4 and ApprovalPendingGP 2.4
                ' display as 10 and 2. Rounded, they sum to 12; raw, they sum to 12.8, which cell
                ' 8 then shows as 13.
                If IsRoundedTotals Then
                    ' Incomplete feeds both the row's pipeline sum and the form-wide
                    ' dTotalIncompletedGP. Each later pipeline column feeds the row sum and its
                    ' own form-level total.
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("IncompleteGP"), 0)
                    dTotalIncompletedGP = dTotalIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("IncompleteGP"), 0)
                Else
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + dtView.Rows(e.RowIndex)("IncompleteGP")
                    dTotalIncompletedGP = dTotalIncompletedGP + dtView.Rows(e.RowIndex)("IncompleteGP")
                End If
                ' ApprovalPendingGP goes to cell 3 and is added to dApprovalPendingGP and to the
                ' row's pipeline sum.
                dGridRow.Cells(3).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("ApprovalPendingGP"), 0), cSession.CurrencySymbol & "#0")
                Dim StCatAppPending As New GPCategory
                With StCatAppPending
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.ApprovalPending

                End With
                dGridRow.Cells(3).Tag = StCatAppPending
                If IsRoundedTotals Then
                    dApprovalPendingGP = dApprovalPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("ApprovalPendingGP"), 0)
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("ApprovalPendingGP"), 0)
                Else
                    dApprovalPendingGP = (dApprovalPendingGP + dtView.Rows(e.RowIndex)("ApprovalPendingGP"))
                    dEmployeeIncompletedGP = (dEmployeeIncompletedGP + dtView.Rows(e.RowIndex)("ApprovalPendingGP"))
                End If

                ' POPendingGP goes to cell 4 and adds into dPOPendingGP and the row sum, with the
                ' same rounding choice.
                dGridRow.Cells(4).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("POPendingGP"), 0), cSession.CurrencySymbol & "#0")
                Dim StCatPOPending As New GPCategory
                With StCatPOPending
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.POPending

                End With
                dGridRow.Cells(4).Tag = StCatPOPending
                If IsRoundedTotals Then
                    dPOPendingGP = dPOPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("POPendingGP"), 0)
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("POPendingGP"), 0)
                Else
                    dPOPendingGP = (dPOPendingGP + dtView.Rows(e.RowIndex)("POPendingGP"))
                    dEmployeeIncompletedGP = (dEmployeeIncompletedGP + dtView.Rows(e.RowIndex)("POPendingGP"))
                End If


                ' StockAllocationPendingGP goes to cell 5 and adds into dStockAllocationPendingGP
                ' and the row sum.
                dGridRow.Cells(5).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("StockAllocationPendingGP"), 0), cSession.CurrencySymbol & "#0")
                Dim StCatStockAllocationPending As New GPCategory
                With StCatStockAllocationPending
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.StockAllocationPending

                End With
                dGridRow.Cells(5).Tag = StCatStockAllocationPending
                If IsRoundedTotals Then
                    dStockAllocationPendingGP = dStockAllocationPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("StockAllocationPendingGP"), 0)
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("StockAllocationPendingGP"), 0)
                Else
                    dStockAllocationPendingGP = (dStockAllocationPendingGP + dtView.Rows(e.RowIndex)("StockAllocationPendingGP"))
                    dEmployeeIncompletedGP = (dEmployeeIncompletedGP + dtView.Rows(e.RowIndex)("StockAllocationPendingGP"))
                End If
                ' DespatchPendingGP goes to cell 6 and adds into dDespatchPendingGP and the row
                ' sum.
                dGridRow.Cells(6).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("DespatchPendingGP"), 0), cSession.CurrencySymbol & "#0")

                Dim StCatDespatchPending As New GPCategory
                With StCatDespatchPending
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.DespatchPending

                End With
                dGridRow.Cells(6).Tag = StCatDespatchPending
                If IsRoundedTotals Then
                    dDespatchPendingGP = dDespatchPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("DespatchPendingGP"), 0)
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("DespatchPendingGP"), 0)
                Else
                    dDespatchPendingGP = (dDespatchPendingGP + dtView.Rows(e.RowIndex)("DespatchPendingGP"))
                    dEmployeeIncompletedGP = (dEmployeeIncompletedGP + dtView.Rows(e.RowIndex)("DespatchPendingGP"))
                End If

                ' ConnectionPendingGP goes to cell 7 and is the last column counted in the row's
                ' pipeline sum.
                dGridRow.Cells(7).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("ConnectionPendingGP"), 0), cSession.CurrencySymbol & "#0")
                Dim StCatConnectionPending As New GPCategory
                With StCatConnectionPending
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.ConnectionPending

                End With
                dGridRow.Cells(7).Tag = StCatConnectionPending
                If IsRoundedTotals Then
                    dConnectionPendingGP = dConnectionPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("ConnectionPendingGP"), 0)
                    dEmployeeIncompletedGP = dEmployeeIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("ConnectionPendingGP"), 0)
                Else
                    dConnectionPendingGP = (dConnectionPendingGP + dtView.Rows(e.RowIndex)("ConnectionPendingGP"))
                    dEmployeeIncompletedGP = (dEmployeeIncompletedGP + dtView.Rows(e.RowIndex)("ConnectionPendingGP"))
                End If

                ' Cell 8 shows the sum of cells 2 to 7 for this row. It is formatted without
                ' another Decimal.Round, so with raw sums the shown total can differ from adding
                ' up the shown parts, as in the 10 + 2 shown as 13 example above.
                dGridRow.Cells(8).Value = Format(dEmployeeIncompletedGP, cSession.CurrencySymbol & "#0")

                ' The AllPipeLine tag marks cell 8 as the combined figure for this channel and
                ' employee.
                Dim StCatAllPipeLine As New GPCategory
                With StCatAllPipeLine
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.AllPipeLine

                End With
                dGridRow.Cells(8).Tag = StCatAllPipeLine
                ' dPipeLineGPTotal gains exactly this row's cell 8 value. Across rows it is
                ' therefore the sum of the row pipeline sums added in the direct and channel
                ' modes.
                dPipeLineGPTotal = Decimal.Add(dPipeLineGPTotal, dEmployeeIncompletedGP)


                ' Cells 10, 11, 13 and 14 hold the fulfilled and cancelled figures. They have
                ' their own totals and stay outside the pipeline sum. Cells 9 and 12 are not
                ' written by this handler.
                dGridRow.Cells(10).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("PreFullfiledGP"), 0), cSession.CurrencySymbol & "#0")

                Dim StCatPreFullFiled As New GPCategory
                With StCatPreFullFiled
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.PreviousFulFilled

                End With
                dGridRow.Cells(10).Tag = StCatPreFullFiled
                ' dPreFullfiledGP follows the same IsRoundedTotals choice as the pipeline totals.
                If IsRoundedTotals Then
                    dPreFullfiledGP = dPreFullfiledGP + Decimal.Round(dtView.Rows(e.RowIndex)("PreFullfiledGP"), 0)
                Else
                    dPreFullfiledGP = (dPreFullfiledGP + dtView.Rows(e.RowIndex)("PreFullfiledGP"))
                End If

                ' CurFullfiledGP goes to cell 11 and adds into dCurFullfiledGP.
                dGridRow.Cells(11).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("CurFullfiledGP"), 0), cSession.CurrencySymbol & "#0")

                Dim StCatCurrentFulFilled As New GPCategory
                With StCatCurrentFulFilled
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.CurrentFulFilled

                End With
                dGridRow.Cells(11).Tag = StCatCurrentFulFilled
                If IsRoundedTotals Then
                    dCurFullfiledGP = dCurFullfiledGP + Decimal.Round(dtView.Rows(e.RowIndex)("CurFullfiledGP"), 0)
                Else
                    dCurFullfiledGP = (dCurFullfiledGP + dtView.Rows(e.RowIndex)("CurFullfiledGP"))
                End If

                ' PreCancelGPTotal goes to cell 13 and adds into dPreCancelGPTotal.
                dGridRow.Cells(13).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("PreCancelGPTotal"), 0), cSession.CurrencySymbol & "#0")
                Dim StCatPreCancel As New GPCategory
                With StCatPreCancel
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.PreviousCanceled

                End With
                dGridRow.Cells(13).Tag = StCatPreCancel
                If IsRoundedTotals Then
                    dPreCancelGPTotal = dPreCancelGPTotal + Decimal.Round(dtView.Rows(e.RowIndex)("PreCancelGPTotal"), 0)
                Else
                    dPreCancelGPTotal = (dPreCancelGPTotal + dtView.Rows(e.RowIndex)("PreCancelGPTotal"))
                End If

                ' CurCancelGPTotal goes to cell 14 and adds into dCurCancelGPTotal. This is the
                ' last step of the direct mode.
                dGridRow.Cells(14).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("CurCancelGPTotal"), 0), cSession.CurrencySymbol & "#0")
                Dim StCatCurrentCancel As New GPCategory
                With StCatCurrentCancel
                    .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                    .EmployeeID = dtView.Rows(e.RowIndex)("SaleEmployeeID")
                    .ColumnType = mCommon.SalePipeLineType.CurrentCanceled

                End With
                dGridRow.Cells(14).Tag = StCatCurrentCancel
                If IsRoundedTotals Then
                    dCurCancelGPTotal = dCurCancelGPTotal + Decimal.Round(dtView.Rows(e.RowIndex)("CurCancelGPTotal"), 0)
                Else
                    dCurCancelGPTotal = (dCurCancelGPTotal + dtView.Rows(e.RowIndex)("CurCancelGPTotal"))
                End If

            Else
                ' In the two remaining modes, dtView is refreshed from the clicked row exactly as
                ' in the direct mode before any cell is written.
                Dim iRow As Integer = 0
                Dim dGridRow As DataGridViewRow = dgvDetails.Rows(e.RowIndex)

                Dim dgtxtDetail As New DataGridViewTextBoxCell
                If miClickedRow >= 0 Then
                    dgtxtDetail = CType(dgvDetails.Rows(miClickedRow).Cells(1), DataGridViewTextBoxCell)
                    dtView = TableToView(dgtxtDetail.Tag.ToString)
                End If
                ' dgviewimgChannel first points at the added row. The range rewrite reassigns it
                ' for each grid row it visits.
                Dim dgviewimgChannel As DataGridViewImageCell = CType(dgvDetails.Rows(e.RowIndex).Cells(0), DataGridViewImageCell)

                ' Without mbRefreshing, the rows from miFromRowIndex to miToRowIndex are rewritten
                ' as employee rows from dtView, whatever e.RowIndex is. This pass updates cells
                ' only and never touches the form-level totals.
                If Not mbRefreshing Then
                    ' iRow walks dtView from its first row while iGridRow walks the grid, so
                    ' dtView row 0 fills grid row miFromRowIndex. dtView therefore needs at least
                    ' miToRowIndex - miFromRowIndex + 1 rows. If miToRowIndex is below
                    ' miFromRowIndex, the loop body never runs.
                    iRow = 0

                    ' Each time the event fires in this mode, the whole range is rewritten, not
                    ' only the rows just added.
                    For iGridRow As Integer = miFromRowIndex To miToRowIndex

                        ' Reset for each grid row, so each row's cell 8 holds only its own
                        ' pipeline sum.
                        Dim dIncompletedGP As Decimal = 0
                        dGridRow = dgvDetails.Rows(iGridRow)
                        dgviewimgChannel = CType(dgvDetails.Rows(iGridRow).Cells(0), DataGridViewImageCell)

                        ' Unlike the direct mode, cell 1 gets only the name. Its Tag is left as it
                        ' was, and that Tag is what a later click on the row hands to TableToView.
                        dGridRow.Cells(1).Value = dtView.Rows(iRow)("Employee")
                        ' The figure cells use the same rounding, formatting and tagging as the
                        ' direct mode, with the tags built from dtView row iRow.
                        dGridRow.Cells(2).Value = Format(Decimal.Round(dtView.Rows(iRow)("IncompleteGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatIncomplete As New GPCategory
                        With StCatIncomplete
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.Incomplete

                        End With
                        dGridRow.Cells(2).Tag = StCatIncomplete
                        ' Only the local dIncompletedGP grows here; no form-level total is touched
                        ' in this pass.
                        If IsRoundedTotals Then
                            dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(iRow)("IncompleteGP"), 0)
                        Else
                            dIncompletedGP = dIncompletedGP + dtView.Rows(iRow)("IncompleteGP")
                        End If
                        ' ApprovalPendingGP goes to cell 3 and feeds only this row's sum.
                        dGridRow.Cells(3).Value = Format(Decimal.Round(dtView.Rows(iRow)("ApprovalPendingGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatAppPending As New GPCategory
                        With StCatAppPending
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.ApprovalPending

                        End With
                        dGridRow.Cells(3).Tag = StCatAppPending
                        If IsRoundedTotals Then
                            dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(iRow)("ApprovalPendingGP"), 0)
                        Else
                            dIncompletedGP = dIncompletedGP + dtView.Rows(iRow)("ApprovalPendingGP")
                        End If
                        ' POPendingGP goes to cell 4 and feeds only this row's sum.
                        dGridRow.Cells(4).Value = Format(Decimal.Round(dtView.Rows(iRow)("POPendingGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatPOPending As New GPCategory
                        With StCatPOPending
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.POPending

                        End With
                        dGridRow.Cells(4).Tag = StCatPOPending
                        If IsRoundedTotals Then
                            dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(iRow)("POPendingGP"), 0)
                        Else
                            dIncompletedGP = dIncompletedGP + dtView.Rows(iRow)("POPendingGP")
                        End If

                        ' StockAllocationPendingGP goes to cell 5 and feeds only this row's sum.
                        dGridRow.Cells(5).Value = Format(Decimal.Round(dtView.Rows(iRow)("StockAllocationPendingGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatStockAllocationPending As New GPCategory
                        With StCatStockAllocationPending
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.StockAllocationPending

                        End With
                        dGridRow.Cells(5).Tag = StCatStockAllocationPending
                        If IsRoundedTotals Then
                            dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(iRow)("StockAllocationPendingGP"), 0)
                        Else
                            dIncompletedGP = dIncompletedGP + dtView.Rows(iRow)("StockAllocationPendingGP")
                        End If
                        ' DespatchPendingGP goes to cell 6 and feeds only this row's sum.
                        dGridRow.Cells(6).Value = Format(Decimal.Round(dtView.Rows(iRow)("DespatchPendingGP"), 0), cSession.CurrencySymbol & "#0")

                        Dim StCatDespatchPending As New GPCategory
                        With StCatDespatchPending
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.DespatchPending

                        End With
                        dGridRow.Cells(6).Tag = StCatDespatchPending
                        If IsRoundedTotals Then
                            dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(iRow)("DespatchPendingGP"), 0)
                        Else
                            dIncompletedGP = dIncompletedGP + dtView.Rows(iRow)("DespatchPendingGP")
                        End If

                        ' ConnectionPendingGP goes to cell 7 and closes the row's pipeline sum.
                        dGridRow.Cells(7).Value = Format(Decimal.Round(dtView.Rows(iRow)("ConnectionPendingGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatConnectionPending As New GPCategory
                        With StCatConnectionPending
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.ConnectionPending

                        End With

                        dGridRow.Cells(7).Tag = StCatConnectionPending
                        If IsRoundedTotals Then
                            dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(iRow)("ConnectionPendingGP"), 0)
                        Else
                            dIncompletedGP = dIncompletedGP + dtView.Rows(iRow)("ConnectionPendingGP")
                        End If

                        ' Cell 8 is the row's pipeline sum. Example with IsRoundedTotals off: six
                        ' parts of 0.4 each all show as 0, yet they sum to 2.4, which cell 8 shows
                        ' as 2.
                        dGridRow.Cells(8).Value = Format(dIncompletedGP, cSession.CurrencySymbol & "#0")
                        Dim StCatAllPipeLine As New GPCategory
                        With StCatAllPipeLine
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.AllPipeLine

                        End With
                        ' dPipeLineGPTotal is not updated in this pass, unlike the other two
                        ' modes.
                        dGridRow.Cells(8).Tag = StCatAllPipeLine

                        ' The fulfilled and cancelled cells are filled and tagged as in the direct
                        ' mode, but this pass counts them into no total.
                        dGridRow.Cells(10).Value = Format(Decimal.Round(dtView.Rows(iRow)("PreFullfiledGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatPreFullFiled As New GPCategory
                        With StCatPreFullFiled
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.PreviousFulFilled

                        End With
                        dGridRow.Cells(10).Tag = StCatPreFullFiled

                        dGridRow.Cells(11).Value = Format(Decimal.Round(dtView.Rows(iRow)("CurFullfiledGP"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatCurrentFulFilled As New GPCategory
                        With StCatCurrentFulFilled
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.CurrentFulFilled

                        End With
                        dGridRow.Cells(11).Tag = StCatCurrentFulFilled

                        dGridRow.Cells(13).Value = Format(Decimal.Round(dtView.Rows(iRow)("PreCancelGPTotal"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatPreCancel As New GPCategory
                        With StCatPreCancel
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.PreviousCanceled

                        End With
                        dGridRow.Cells(13).Tag = StCatPreCancel

                        dGridRow.Cells(14).Value = Format(Decimal.Round(dtView.Rows(iRow)("CurCancelGPTotal"), 0), cSession.CurrencySymbol & "#0")
                        Dim StCatCurrentCancel As New GPCategory
                        With StCatCurrentCancel
                            .ChannelID = dtView.Rows(iRow)("ChannelID")
                            .EmployeeID = dtView.Rows(iRow)("SaleEmployeeID")
                            .ColumnType = mCommon.SalePipeLineType.CurrentCanceled

                        End With
                        dGridRow.Cells(14).Tag = StCatCurrentCancel


                        ' Moves to the next dtView row in step with iGridRow.
                        iRow = iRow + 1

                        ' Each rewritten row ends with a blank image in cell 0, set after its
                        ' figures are written.
                        dgviewimgChannel.Value = BLANK
                        dgviewimgChannel.Tag = "BLANK"
                    Next

                Else
                    ' Refreshing mode: the added row is a channel row, and its pipeline sum starts
                    ' at zero here.
                    Dim dIncompletedGP As Decimal = 0
                    ' PLUS with Tag "EXPAND" sets the channel row apart from employee rows, whose
                    ' image Tag is "BLANK".
                    dgviewimgChannel.Value = PLUS
                    dgviewimgChannel.Tag = "EXPAND"
                    ' Cell 1 shows the channel name and keeps ChannelID in its Tag. A later click
                    ' on this row passes that value to TableToView to rebuild dtView.
                    dGridRow.Cells(1).Value = dtView.Rows(e.RowIndex)("Channel")
                    dGridRow.Cells(1).Tag = dtView.Rows(e.RowIndex)("ChannelID")
                    ' Every filled cell of a channel row is set to FontBold; employee rows get no
                    ' font setting in this handler.
                    dGridRow.Cells(1).Style.Font = FontBold

                    dGridRow.Cells(2).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("IncompleteGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(2).Style.Font = FontBold
                    Dim StCatIncomplete As New GPCategory
                    With StCatIncomplete
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        ' Channel-level tags carry EmployeeID = Nothing, because the figure covers
                        ' the whole channel rather than one employee.
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.Incomplete

                    End With
                    dGridRow.Cells(2).Tag = StCatIncomplete
                    ' Channel figures feed the same form-level totals as direct employee rows,
                    ' starting with dTotalIncompletedGP, and also the local channel sum.
                    If IsRoundedTotals Then
                        dTotalIncompletedGP = dTotalIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("IncompleteGP"), 0)
                        dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("IncompleteGP"), 0)
                    Else
                        dTotalIncompletedGP = (dTotalIncompletedGP + dtView.Rows(e.RowIndex)("IncompleteGP"))
                        dIncompletedGP = (dIncompletedGP + dtView.Rows(e.RowIndex)("IncompleteGP"))
                    End If

                    ' ApprovalPendingGP goes to cell 3, into dApprovalPendingGP and the channel
                    ' sum.
                    dGridRow.Cells(3).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("ApprovalPendingGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(3).Style.Font = FontBold
                    Dim StCatAppPending As New GPCategory
                    With StCatAppPending
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.ApprovalPending

                    End With
                    dGridRow.Cells(3).Tag = StCatAppPending
                    If IsRoundedTotals Then
                        dApprovalPendingGP = dApprovalPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("ApprovalPendingGP"), 0)
                        dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("ApprovalPendingGP"), 0)
                    Else
                        dApprovalPendingGP = (dApprovalPendingGP + dtView.Rows(e.RowIndex)("ApprovalPendingGP"))
                        dIncompletedGP = (dIncompletedGP + dtView.Rows(e.RowIndex)("ApprovalPendingGP"))
                    End If

                    ' POPendingGP goes to cell 4, into dPOPendingGP and the channel sum.
                    dGridRow.Cells(4).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("POPendingGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(4).Style.Font = FontBold
                    Dim StCatPOPending As New GPCategory
                    With StCatPOPending
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.POPending

                    End With
                    dGridRow.Cells(4).Tag = StCatPOPending
                    If IsRoundedTotals Then
                        dPOPendingGP = dPOPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("POPendingGP"), 0)
                        dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("POPendingGP"), 0)
                    Else
                        dPOPendingGP = (dPOPendingGP + dtView.Rows(e.RowIndex)("POPendingGP"))
                        dIncompletedGP = (dIncompletedGP + dtView.Rows(e.RowIndex)("POPendingGP"))
                    End If

                    ' StockAllocationPendingGP goes to cell 5, into dStockAllocationPendingGP and
                    ' the channel sum.
                    dGridRow.Cells(5).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("StockAllocationPendingGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(5).Style.Font = FontBold
                    Dim StCatStockAllocationPending As New GPCategory
                    With StCatStockAllocationPending
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.StockAllocationPending

                    End With
                    dGridRow.Cells(5).Tag = StCatStockAllocationPending
                    If IsRoundedTotals Then
                        dStockAllocationPendingGP = dStockAllocationPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("StockAllocationPendingGP"), 0)
                        dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("StockAllocationPendingGP"), 0)
                    Else
                        dStockAllocationPendingGP = (dStockAllocationPendingGP + dtView.Rows(e.RowIndex)("StockAllocationPendingGP"))
                        dIncompletedGP = (dIncompletedGP + dtView.Rows(e.RowIndex)("StockAllocationPendingGP"))
                    End If
                    ' DespatchPendingGP goes to cell 6, into dDespatchPendingGP and the channel
                    ' sum.
                    dGridRow.Cells(6).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("DespatchPendingGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(6).Style.Font = FontBold

                    Dim StCatDespatchPending As New GPCategory
                    With StCatDespatchPending
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.DespatchPending

                    End With
                    dGridRow.Cells(6).Tag = StCatDespatchPending
                    If IsRoundedTotals Then
                        dDespatchPendingGP = dDespatchPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("DespatchPendingGP"), 0)
                        dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("DespatchPendingGP"), 0)
                    Else
                        dDespatchPendingGP = (dDespatchPendingGP + dtView.Rows(e.RowIndex)("DespatchPendingGP"))
                        dIncompletedGP = (dIncompletedGP + dtView.Rows(e.RowIndex)("DespatchPendingGP"))
                    End If

                    ' ConnectionPendingGP goes to cell 7 and is the last part of the channel's
                    ' pipeline sum.
                    dGridRow.Cells(7).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("ConnectionPendingGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(7).Style.Font = FontBold
                    Dim StCatConnectionPending As New GPCategory
                    With StCatConnectionPending
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.ConnectionPending

                    End With
                    dGridRow.Cells(7).Tag = StCatConnectionPending
                    If IsRoundedTotals Then
                        dConnectionPendingGP = dConnectionPendingGP + Decimal.Round(dtView.Rows(e.RowIndex)("ConnectionPendingGP"), 0)
                        dIncompletedGP = dIncompletedGP + Decimal.Round(dtView.Rows(e.RowIndex)("ConnectionPendingGP"), 0)
                    Else
                        dConnectionPendingGP = (dConnectionPendingGP + dtView.Rows(e.RowIndex)("ConnectionPendingGP"))
                        dIncompletedGP = (dIncompletedGP + dtView.Rows(e.RowIndex)("ConnectionPendingGP"))
                    End If


                    ' Cell 8 holds the channel's sum of cells 2 to 7, formatted without another
                    ' rounding step.
                    dGridRow.Cells(8).Value = Format(dIncompletedGP, cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(8).Style.Font = FontBold
                    dGridRow.Cells(8).Style.Font = FontBold

                    Dim StCatAllPipeLine As New GPCategory
                    With StCatAllPipeLine
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.AllPipeLine

                    End With
                    dGridRow.Cells(8).Tag = StCatAllPipeLine
                    ' The channel sum is added to dPipeLineGPTotal, just as employee sums are in
                    ' the direct mode.
                    dPipeLineGPTotal = Decimal.Add(dPipeLineGPTotal, dIncompletedGP)

                    ' The fulfilled and cancelled figures go to cells 10, 11, 13 and 14 and into
                    ' their own totals, outside the pipeline sum.
                    dGridRow.Cells(10).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("PreFullfiledGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(10).Style.Font = FontBold
                    Dim StCatPreFullFiled As New GPCategory
                    With StCatPreFullFiled
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.PreviousFulFilled

                    End With
                    dGridRow.Cells(10).Tag = StCatPreFullFiled
                    ' Same IsRoundedTotals choice as the pipeline totals, applied to
                    ' dPreFullfiledGP.
                    If IsRoundedTotals Then
                        dPreFullfiledGP = dPreFullfiledGP + Decimal.Round(dtView.Rows(e.RowIndex)("PreFullfiledGP"), 0)
                    Else
                        dPreFullfiledGP = (dPreFullfiledGP + dtView.Rows(e.RowIndex)("PreFullfiledGP"))
                    End If

                    dGridRow.Cells(11).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("CurFullfiledGP"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(11).Style.Font = FontBold
                    Dim StCatCurrentFulFilled As New GPCategory
                    With StCatCurrentFulFilled
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.CurrentFulFilled

                    End With
                    dGridRow.Cells(11).Tag = StCatCurrentFulFilled
                    If IsRoundedTotals Then
                        dCurFullfiledGP = dCurFullfiledGP + Decimal.Round(dtView.Rows(e.RowIndex)("CurFullfiledGP"), 0)
                    Else
                        dCurFullfiledGP = (dCurFullfiledGP + dtView.Rows(e.RowIndex)("CurFullfiledGP"))
                    End If

                    ' PreCancelGPTotal goes to cell 13 and adds into dPreCancelGPTotal.
                    dGridRow.Cells(13).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("PreCancelGPTotal"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(13).Style.Font = FontBold
                    Dim StCatPreCancel As New GPCategory
                    With StCatPreCancel
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.PreviousCanceled

                    End With
                    dGridRow.Cells(13).Tag = StCatPreCancel
                    If IsRoundedTotals Then
                        dPreCancelGPTotal = dPreCancelGPTotal + Decimal.Round(dtView.Rows(e.RowIndex)("PreCancelGPTotal"), 0)
                    Else
                        dPreCancelGPTotal = (dPreCancelGPTotal + dtView.Rows(e.RowIndex)("PreCancelGPTotal"))
                    End If

                    ' CurCancelGPTotal goes to cell 14; it is the last column written for a
                    ' channel row.
                    dGridRow.Cells(14).Value = Format(Decimal.Round(dtView.Rows(e.RowIndex)("CurCancelGPTotal"), 0), cSession.CurrencySymbol & "#0")
                    dGridRow.Cells(14).Style.Font = FontBold
                    Dim StCatCurrentCancel As New GPCategory
                    With StCatCurrentCancel
                        .ChannelID = dtView.Rows(e.RowIndex)("ChannelID")
                        .EmployeeID = Nothing
                        .ColumnType = mCommon.SalePipeLineType.CurrentCanceled

                    End With
                    dGridRow.Cells(14).Tag = StCatCurrentCancel
                    If IsRoundedTotals Then
                        dCurCancelGPTotal = dCurCancelGPTotal + Decimal.Round(dtView.Rows(e.RowIndex)("CurCancelGPTotal"), 0)
                    Else
                        dCurCancelGPTotal = (dCurCancelGPTotal + dtView.Rows(e.RowIndex)("CurCancelGPTotal"))
                    End If

                End If

            End If
        Catch ex As Exception
            ' Any failure is shown to the user with its message and a Critical icon. The handler
            ' then returns without rethrowing, so cells written before the failure and totals
            ' already added stay as they are.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

End Class
