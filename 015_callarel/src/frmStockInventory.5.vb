' Handles clicks on the two grids of the stock inventory form and opens drill-down dialogs from
' them. On the details grid, column 0 expands or collapses a category by inserting or removing as
' many rows as TableToView returns for the category ID held in column 1's Tag. Quantity cells
' carry an InventoryCategory in their Tag, which supplies the site, product and column type passed
' to frmStockInventoryDetail or frmStockInventoryLocation. Under Option Compare Text, the tag and
' "N/A" string comparisons ignore case.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmStockInventory
    Inherits callarel.frmBase

    ''' <summary>
    ''' Bound to both CellClick and CellDoubleClick, so a double-click also fires CellClick and this
    ''' handler can run for both events.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellDoubleClick, dgvDetails.CellClick
        Dim iStatus As Integer
        Dim IC As InventoryCategory
        Try
            ' A RowIndex of -1 is the column header row, which has no cells to inspect.
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 0 Then
                Dim lRows As Integer = 0
                Dim CatCell As DataGridViewTextBoxCell = CType(dgvDetails.Rows(e.RowIndex).Cells(1), DataGridViewTextBoxCell)
                Dim PLUSImageCell As DataGridViewImageCell = CType(dgvDetails.Rows(e.RowIndex).Cells(0), DataGridViewImageCell)
                ' Rows whose toggle cell has no Tag or is tagged "BLANK" have nothing to expand.
                If PLUSImageCell.Tag IsNot Nothing AndAlso PLUSImageCell.Tag <> "BLANK" Then
                    miClickedRow = e.RowIndex
                    If CatCell.Tag IsNot Nothing Then
                        dtView = TableToView(CType(CatCell.Tag, Integer))
                        lRows = dtView.Rows.Count
                        If lRows > 0 Then
                            If PLUSImageCell.Tag = "EXPAND" Then
                                PLUSImageCell.Value = MINUS
                                PLUSImageCell.Tag = "COLLAPS"
                                ' For example, clicking row 3 when the view has 2 rows sets
                                ' miFromRowIndex to 4 and inserts empty rows at 4 and 5, leaving
                                ' miToRowIndex at 5.
                                miFromRowIndex = e.RowIndex + 1
                                miToRowIndex = e.RowIndex
                                For j As Integer = 0 To lRows - 1
                                    miToRowIndex += 1
                                    dgvDetails.Rows.Insert(miToRowIndex, New DataGridViewRow)
                                Next
                            Else
                                ' Each RemoveAt at the same index pulls the next row up, so lRows
                                ' calls clear the block below the category. This relies on
                                ' TableToView still returning the same count it returned when the
                                ' block was inserted.
                                miToRowIndex = e.RowIndex + 1
                                For j As Integer = 0 To lRows - 1
                                    dgvDetails.Rows.RemoveAt(miToRowIndex)
                                Next
                                PLUSImageCell.Value = PLUS
                                PLUSImageCell.Tag = "EXPAND"
                            End If
                        End If
                    End If
                End If
            ElseIf e.ColumnIndex = 8 Or e.ColumnIndex = 9 Then
                ' An "N/A" cell is ignored only while the location combo is enabled and has value
                ' 0 selected.
                If cmbLocation.SelectedValue = 0 AndAlso cmbLocation.Enabled AndAlso dgvDetails(e.ColumnIndex, e.RowIndex).Value.ToString() = "N/A" Then
                    Exit Sub
                End If

                ' A zero quantity has nothing to drill into, so no dialog is opened.
                If dgvDetails(e.ColumnIndex, e.RowIndex).Value = 0 Then Exit Sub

                Me.Cursor = Cursors.WaitCursor

                ' Cells without an InventoryCategory Tag open no dialog, but the wait cursor is
                ' still reset below.
                If Not dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
                    IC = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, InventoryCategory)

                    Dim d As New frmStockInventoryDetail(IC.ColumnType, IC.SiteID, IC.ProductID)
                    d.SalestarOwner = Me
                    d.StartPosition = FormStartPosition.CenterParent
                    d.ShowDialog()
                    d.Dispose()
                End If

                Me.Cursor = Cursors.Default
            ElseIf e.ColumnIndex = 4 Or e.ColumnIndex = 10 Then
                ' Only rows whose column 0 Tag is "BLANK" and whose clicked cell has a Tag open
                ' the location dialog.
                If Not dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing AndAlso dgvDetails.Rows(e.RowIndex).Cells(0).Tag = "BLANK" Then

                    Dim ic1 As InventoryCategory = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, InventoryCategory)

                    Dim btrack As Boolean

                    ' The trackable flag comes from the cached tblProduct table first. Only when
                    ' the product is not cached does the code call the web service and read the
                    ' first returned row.
                    If cSession.dsCache.Tables("tblProduct").Select("ProductID=" & ic1.ProductID).Length > 0 Then
                        btrack = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & ic1.ProductID)(0)("bTrackable")
                    Else
                        'from webservice
                        Dim ds As DataSet = Common.oWS.ProductList(ic1.ProductID, cSession.DealerCode)
                        btrack = ds.Tables(0).Rows(0).Item("bTRackable")
                    End If

                    ' Non-trackable products open the location view with the GRN view hidden and
                    ' no status set.
                    If Not btrack Then
                        'cost will be taken from location level 
                        Dim frmStockInvLoc As New frmStockInventoryLocation(e.ColumnIndex, ic1.SiteID, ic1.ProductID)
                        frmStockInvLoc.SalestarOwner = Me
                        frmStockInvLoc.StartPosition = FormStartPosition.CenterParent
                        frmStockInvLoc.IsVisibleGRNView = False
                        frmStockInvLoc.ShowDialog()
                        frmStockInvLoc.Dispose()
                    Else
                        ' iStatus stays 0 unless the cell value is positive; in that case column 4
                        ' maps to 1 and column 10 maps to 6.
                        If dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value > 0 Then
                            If e.ColumnIndex = 4 Then
                                iStatus = 1
                            ElseIf e.ColumnIndex = 10 Then
                                iStatus = 6
                            End If
                        End If

                        Dim frmStockInvLoc As New frmStockInventoryLocation(e.ColumnIndex, ic1.SiteID, ic1.ProductID)

                        frmStockInvLoc.SalestarOwner = Me
                        frmStockInvLoc.StartPosition = FormStartPosition.CenterParent
                        frmStockInvLoc.IsVisibleGRNView = True
                        ' Status, site and product are set before ShowDialog so that they are in
                        ' place when the dialog opens.
                        frmStockInvLoc.Status = iStatus
                        frmStockInvLoc.CategorySiteID = ic1.SiteID
                        frmStockInvLoc.CategoryProductID = ic1.ProductID
                        frmStockInvLoc.ShowDialog()
                        frmStockInvLoc.Dispose()

                    End If

                End If
            End If
        Catch ex As Exception
            ' Any exception is shown as a critical message, and the Finally block restores the
            ' cursor even if a dialog throws.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Works like the detail-column branch of the details grid, but for summary columns 7 and 8 and
    ''' without the "N/A" check.
    ''' </summary>
    Private Sub dgvSummary_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSummary.CellDoubleClick, dgvSummary.CellClick
        Dim IC As InventoryCategory
        Try
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 7 Or e.ColumnIndex = 8 Then
                ' A zero value opens no detail dialog.
                If dgvSummary(e.ColumnIndex, e.RowIndex).Value = 0 Then Exit Sub
                Me.Cursor = Cursors.WaitCursor

                If Not dgvSummary.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
                    IC = CType(dgvSummary.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, InventoryCategory)

                    Dim d As New frmStockInventoryDetail(IC.ColumnType, IC.SiteID, IC.ProductID)
                    d.SalestarOwner = Me
                    d.StartPosition = FormStartPosition.CenterParent
                    d.ShowDialog()
                    d.Dispose()
                End If

                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
