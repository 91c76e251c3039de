' Handles clicks on the details grid of a purchase-order form whose products come either from
' selected sale orders or from selected sites, with rbForSaleOrders choosing the branch and
' dtSelectedSaleOrders or dtSelectedSites sizing the row scans. On a product header row, a click
' can collapse or expand that product's detail rows, pick a supplier through a modal search dialog
' and a web-service cost lookup, or copy the header's exclude-VAT flag to every row with the same
' supplier. The chosen supplier comes back from the dialog through the form fields
' miSeletedSupplierID and msSeletedSupplierName, which are cleared before the dialog opens.
' Changes go both to grid cells and to the DataTable behind the grid's DataView, and
' CalculateAndDisplayTotals then refreshes the totals. Option Compare Text makes every string
' comparison here case-insensitive, including column names, the MINUS tag and the supplier ID text
' match.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits callarel.ReportPageBase


    ''' <summary>
    ''' Any exception is caught at the end and shown in a message box. A failed cast when DataSource
    ''' is not a DataView is one example. Cell and row edits made before the failure are not undone.
    ''' </summary>
    Private Sub dgvDetails_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellClick
        Try
            ' A RowIndex of -1 is the column header row, so clicks there do nothing.
            If e.RowIndex >= 0 Then
                ' Sale-order mode. The Else branch repeats the same column cases for site mode. It
                ' differs in the table that bounds the row scans and in how the VAT flag is spread
                ' after a supplier change.
                If rbForSaleOrders.Checked = True Then
                    If dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" Then
                        ' Only product header rows toggle. The image cell's Tag holds the current
                        ' state, with MINUS meaning expanded, and it is flipped together with the
                        ' image shown.
                        If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True Then
                            Dim cell As DataGridViewImageCell = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewImageCell)
                            If cell.Tag.ToString = "MINUS" Then
                                cell.Value = PLUS
                                cell.Tag = "PLUS"
                                ' DataSource must be a DataView. Its underlying table is updated
                                ' so that bVisible on every row of the product, header included,
                                ' matches the state of the grid.
                                Dim dv As DataTable = CType(dgvDetails.DataSource, DataView).Table
                                If dv IsNot Nothing Then
                                    Dim dr() As DataRow = dv.Select("ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                                        For Each dc As DataRow In dr
                                            dc("bVisible") = False
                                        Next
                                        ' The scan runs from the header to the header index plus
                                        ' the sale-order count plus 2, clamped to the last grid
                                        ' row index. Example: 3 selected sale orders, header at
                                        ' row 10 and 12 grid rows give 10+3+2=15, which exceeds
                                        ' 11, so rows 10 to 11 are checked. Detail rows must sit
                                        ' inside that span below their header to be hidden.
                                        For i As Integer = e.RowIndex To IIf((dtSelectedSaleOrders.Rows.Count + 2 + e.RowIndex) > dgvDetails.Rows.Count - 1, (dgvDetails.Rows.Count - 1), dtSelectedSaleOrders.Rows.Count + 2 + e.RowIndex)
                                            ' Header rows are excluded so the collapsed product
                                            ' keeps a visible row that can be clicked to expand it
                                            ' again.
                                            If CInt(dgvDetails.Rows(i).Cells("ProductID").Value) = CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value) AndAlso CBool(dgvDetails.Rows(i).Cells("bHeader").Value) = False Then
                                                dgvDetails.Rows(i).Visible = False
                                            End If
                                        Next
                                    End If
                                End If
                            Else
                                cell.Value = MINUS
                                cell.Tag = "MINUS"

                                Dim dv As DataTable = CType(dgvDetails.DataSource, DataView).Table
                                If dv IsNot Nothing Then
                                    Dim dr() As DataRow = dv.Select("ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                                        For Each dc As DataRow In dr
                                            dc("bVisible") = True
                                        Next
                                        ' Expanding shows every row of the product inside the same
                                        ' clamped span, the header included.
                                        For i As Integer = e.RowIndex To IIf((dtSelectedSaleOrders.Rows.Count + 2 + e.RowIndex) > dgvDetails.Rows.Count - 1, (dgvDetails.Rows.Count - 1), dtSelectedSaleOrders.Rows.Count + 2 + e.RowIndex)
                                            If CInt(dgvDetails.Rows(i).Cells("ProductID").Value) = CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value) Then
                                                dgvDetails.Rows(i).Visible = True
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "btnSupplier" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then

                        ' A DBNull supplier becomes 0, so a row without a supplier compares as 0
                        ' against the new choice.
                        Dim iOldSupplierID As Integer = IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value)
                        Dim iseletedProductID As Integer
                        iseletedProductID = dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value

                        ' The fields are cleared before the dialog opens so that an earlier pick
                        ' is not taken for a new one. They are read again after the dialog closes.
                        miSeletedSupplierID = 0
                        msSeletedSupplierName = ""
                        Dim f1 As New frmSupplierSearchNew
                        f1.SalestarOwner = Me
                        f1.StartPosition = FormStartPosition.CenterParent
                        ' ShowDialog blocks until the search form closes. The form is disposed
                        ' right away because the result is read from this form's fields.
                        f1.ShowDialog()
                        f1.Dispose()
                        Dim decSupplierCost As Decimal
                        decSupplierCost = 0
                        ' Nothing changes when no supplier ID is set after the dialog, or when the
                        ' same supplier is chosen again.
                        If miSeletedSupplierID <> 0 AndAlso miSeletedSupplierID <> iOldSupplierID Then
                            Dim Dst As DataSet
                            ' The web service is asked for the latest cost of this product from
                            ' the chosen supplier for the session's dealer. Only the first
                            ' returned row is used, and a DBNull Cost counts as 0.
                            Dst = Common.oWS.LatestSupplierProductCostList(iseletedProductID, miSeletedSupplierID, cSession.DealerCode)
                            If Dst IsNot Nothing AndAlso Dst.Tables(0) IsNot Nothing AndAlso Dst.Tables(0).Rows.Count > 0 Then
                                decSupplierCost = IIf(IsDBNull(Dst.Tables(0).Rows(0).Item("Cost")), 0, Dst.Tables(0).Rows(0).Item("Cost"))
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value = miSeletedSupplierID
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierName").Value = msSeletedSupplierName
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value = decSupplierCost
                                dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value = ExcludeVATSettings(miSeletedSupplierID)
                            Else
                                ' When no cost row comes back, the supplier is still applied with
                                ' a cost of 0. That zero cost later flags the product's first
                                ' detail row as bActionPricePermanent.
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value = miSeletedSupplierID
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierName").Value = msSeletedSupplierName
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value = 0D
                                dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value = ExcludeVATSettings(miSeletedSupplierID)
                            End If
                            ' The header's VAT flag, just set from ExcludeVATSettings, is read
                            ' back so it can be copied onto each detail row in the table.
                            Dim blbVATnotApplicable As Boolean = dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value
                            Dim dtS As DataTable = CType(dgvDetails.DataSource, DataView).Table
                            If dtS IsNot Nothing Then
                                Dim drL() As DataRow = dtS.Select("ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                If drL IsNot Nothing AndAlso drL.Length > 0 Then

                                    For Each dc As DataRow In drL
                                        ' Detail rows get Total = cost × PurchaseQty; for example,
                                        ' a cost of 2.50 and a quantity of 4 give 10.00. The
                                        ' header's table row is skipped, and its Total is set
                                        ' through the grid cell below.
                                        If Not dc("bHeader") = True Then
                                            dc("Total") = decSupplierCost * CInt(dc("PurchaseQty"))
                                            dc("SupplierID") = miSeletedSupplierID
                                            dc("SupplierName") = msSeletedSupplierName
                                            dc("bVATNotApplicable") = blbVATnotApplicable
                                        End If
                                    Next
                                    dgvDetails.Rows(e.RowIndex).Cells("Total").Value = decSupplierCost * CInt(dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value)

                                    ' Totals are recalculated only after both the detail rows and
                                    ' the header cell carry the new cost.
                                    CalculateAndDisplayTotals()
                                    If decSupplierCost = 0 Then
                                        ' bHeader = 0 matches rows where bHeader is False. Only
                                        ' the first row returned by Select gets the flag, not
                                        ' every detail row of the product.
                                        Dim drll() As DataRow = dtS.Select("bHeader = 0 And  ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                        If drll.Length > 0 Then

                                            drll(0)("bActionPricePermanent") = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "SupplierCost" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        ' On a header row, a click on this column leads to no update in either
                        ' mode. The early exit only ends the handler sooner.
                        If rbPurchasedSites.Checked = True Then
                            Exit Sub
                        End If
                    ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "chkExcludeVAT" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        Dim dtS As DataTable = CType(dgvDetails.DataSource, DataView).Table
                        If dtS IsNot Nothing Then
                            Dim blbSupplierbVATnotApplicable As Boolean
                            ' A DBNull checkbox value counts as unchecked.
                            blbSupplierbVATnotApplicable = IIf(DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value), False, dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value)

                            Dim iSupplierID As Integer

                            ' A DBNull supplier yields False, which converts to 0 when stored in
                            ' the Integer.
                            iSupplierID = IIf(DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value), False, dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value)

                            ' Every grid row, across all products and including hidden rows, whose
                            ' displayed supplier ID text equals this ID gets the same checkbox
                            ' value. Only grid cells are written here; the table's
                            ' bVATNotApplicable is not set directly.
                            For Each rowx As DataGridViewRow In dgvDetails.Rows


                                If rowx.Cells("SupplierID").FormattedValue = iSupplierID.ToString() Then
                                    rowx.Cells("chkExcludeVAT").Value = blbSupplierbVATnotApplicable
                                End If
                            Next

                        End If
                    End If
                Else
                    ' Site mode follows the same expand and collapse rules, but the scan span is
                    ' sized by dtSelectedSites.
                    If dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" Then
                        If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True Then
                            Dim cell As DataGridViewImageCell = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewImageCell)
                            If cell.Tag.ToString = "MINUS" Then
                                cell.Value = PLUS
                                cell.Tag = "PLUS"
                                Dim dv As DataTable = CType(dgvDetails.DataSource, DataView).Table
                                If dv IsNot Nothing Then
                                    Dim dr() As DataRow = dv.Select("ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                                        For Each dc As DataRow In dr
                                            dc("bVisible") = False
                                        Next
                                        ' Example: 2 selected sites, header at row 4 and 20 grid
                                        ' rows give an upper bound of 4+2+2=8, which is within 19,
                                        ' so rows 4 to 8 are checked.
                                        For i As Integer = e.RowIndex To IIf((dtSelectedSites.Rows.Count + 2 + e.RowIndex) > dgvDetails.Rows.Count - 1, (dgvDetails.Rows.Count - 1), dtSelectedSites.Rows.Count + 2 + e.RowIndex)
                                            If CInt(dgvDetails.Rows(i).Cells("ProductID").Value) = CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value) AndAlso CBool(dgvDetails.Rows(i).Cells("bHeader").Value) = False Then
                                                dgvDetails.Rows(i).Visible = False
                                            End If
                                        Next
                                    End If
                                End If
                            Else
                                cell.Value = MINUS
                                cell.Tag = "MINUS"

                                Dim dv As DataTable = CType(dgvDetails.DataSource, DataView).Table
                                If dv IsNot Nothing Then
                                    Dim dr() As DataRow = dv.Select("ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                                        For Each dc As DataRow In dr
                                            dc("bVisible") = True
                                        Next
                                        ' The header row falls inside this span as well, so it is
                                        ' set visible along with its details.
                                        For i As Integer = e.RowIndex To IIf((dtSelectedSites.Rows.Count + 2 + e.RowIndex) > dgvDetails.Rows.Count - 1, (dgvDetails.Rows.Count - 1), dtSelectedSites.Rows.Count + 2 + e.RowIndex)
                                            If CInt(dgvDetails.Rows(i).Cells("ProductID").Value) = CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value) Then
                                                dgvDetails.Rows(i).Visible = True
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "btnSupplier" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then

                        Dim iOldSupplierID As Integer = IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value)
                        Dim iseletedProductID As Integer
                        iseletedProductID = dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value

                        miSeletedSupplierID = 0
                        msSeletedSupplierName = ""
                        Dim f1 As New frmSupplierSearchNew
                        f1.SalestarOwner = Me
                        f1.StartPosition = FormStartPosition.CenterParent
                        f1.ShowDialog()
                        f1.Dispose()
                        Dim decSupplierCost As Decimal
                        decSupplierCost = 0
                        ' Site mode applies the same rule: no change without a new, non-zero
                        ' supplier ID.
                        If miSeletedSupplierID <> 0 AndAlso miSeletedSupplierID <> iOldSupplierID Then
                            Dim Dst As DataSet
                            Dst = Common.oWS.LatestSupplierProductCostList(iseletedProductID, miSeletedSupplierID, cSession.DealerCode)
                            If Dst IsNot Nothing AndAlso Dst.Tables(0) IsNot Nothing AndAlso Dst.Tables(0).Rows.Count > 0 Then
                                ' As in sale-order mode, only the first cost row is read, and
                                ' DBNull counts as 0.
                                decSupplierCost = IIf(IsDBNull(Dst.Tables(0).Rows(0).Item("Cost")), 0, Dst.Tables(0).Rows(0).Item("Cost"))
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value = miSeletedSupplierID
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierName").Value = msSeletedSupplierName
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value = decSupplierCost
                                dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value = ExcludeVATSettings(miSeletedSupplierID)
                            Else
                                ' No cost row means the supplier is applied with a zero cost.
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value = miSeletedSupplierID
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierName").Value = msSeletedSupplierName
                                dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value = 0D
                                dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value = ExcludeVATSettings(miSeletedSupplierID)
                            End If

                            Dim dtS As DataTable = CType(dgvDetails.DataSource, DataView).Table
                            If dtS IsNot Nothing Then
                                Dim drL() As DataRow = dtS.Select("ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                If drL IsNot Nothing AndAlso drL.Length > 0 Then

                                    For Each dc As DataRow In drL
                                        ' Only detail rows take the new total, supplier ID and
                                        ' name.
                                        If Not dc("bHeader") = True Then
                                            dc("Total") = decSupplierCost * CInt(dc("PurchaseQty"))
                                            dc("SupplierID") = miSeletedSupplierID
                                            dc("SupplierName") = msSeletedSupplierName

                                        End If
                                        ' Unlike sale-order mode, bVATNotApplicable is set on
                                        ' every row of the product, header included. The value
                                        ' comes from ExcludeVATSettings rather than from the
                                        ' header cell.
                                        dc("bVATNotApplicable") = ExcludeVATSettings(miSeletedSupplierID)
                                    Next
                                    Dim blbVATnotApplicable As Boolean
                                    ' A DBNull header checkbox counts as unchecked before the flag
                                    ' is spread.
                                    blbVATnotApplicable = IIf(DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value), False, dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value)

                                    ' The header's flag is copied to every grid row whose
                                    ' displayed supplier ID matches the new supplier. Other
                                    ' products already assigned to that supplier therefore pick up
                                    ' the same value.
                                    For Each rowx As DataGridViewRow In dgvDetails.Rows


                                        If rowx.Cells("SupplierID").FormattedValue = miSeletedSupplierID.ToString() Then
                                            rowx.Cells("chkExcludeVAT").Value = blbVATnotApplicable
                                        End If
                                    Next

                                    ' The header total uses the header's own PurchaseQty; for
                                    ' example, a cost of 3 and a quantity of 5 give 15.
                                    dgvDetails.Rows(e.RowIndex).Cells("Total").Value = decSupplierCost * CInt(dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value)
                                    CalculateAndDisplayTotals()
                                    ' With a zero cost, only the product's first non-header row in
                                    ' the table is marked bActionPricePermanent.
                                    If decSupplierCost = 0 Then
                                        Dim drll() As DataRow = dtS.Select("bHeader = 0 And  ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                                        If drll.Length > 0 Then

                                            drll(0)("bActionPricePermanent") = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "SupplierCost" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        ' As in sale-order mode, no update follows for this column either way.
                        If rbPurchasedSites.Checked = True Then
                            Exit Sub
                        End If
                    ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "chkExcludeVAT" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        Dim dtS As DataTable = CType(dgvDetails.DataSource, DataView).Table
                        If dtS IsNot Nothing Then
                            Dim blbSupplierbVATnotApplicable As Boolean
                            ' A DBNull checkbox value counts as unchecked.
                            blbSupplierbVATnotApplicable = IIf(DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value), False, dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value)

                            Dim iSupplierID As Integer

                            ' A DBNull supplier yields False, which converts to 0 in the Integer.
                            iSupplierID = IIf(DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value), False, dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value)

                            ' The header's checkbox value is copied to all grid rows showing the
                            ' same supplier ID text, across products and including hidden rows.
                            For Each rowx As DataGridViewRow In dgvDetails.Rows


                                If rowx.Cells("SupplierID").FormattedValue = iSupplierID.ToString() Then
                                    rowx.Cells("chkExcludeVAT").Value = blbSupplierbVATnotApplicable
                                End If
                            Next

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' The caption is fixed, and only the exception message is shown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
