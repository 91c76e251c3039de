' Sets up and recalculates the goods-received product grid for frmGRN, with string comparisons in
' this file case-insensitive. One routine maps the grid's designer columns onto fields of the
' dvData view and sets their captions, widths, formats and visibility. The per-row routine works
' out the outstanding quantity and the row Total from a single DataRow. The totals routine sums
' those row Totals and tax over tblProductList into the net, tax and gross figures shown on the
' form. It also stores the unrounded net and tax in mdReceivedValue and mdTax.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Math
Imports Calritro.View.Common

Partial Public Class frmGRN
    Inherits callarel.frmBase

#Region "Functions"

    ''' <summary>
    ''' Styles dgvDetails, binds it to dvData and configures each known column by its Name. Because
    ''' Option Compare Text is on, the Select Case match on column names ignores case. Any exception
    ''' shows a message box, and the columns not yet reached keep their designer settings.
    ''' </summary>
    Private Function BindProductGrid(Optional ByVal bAll As Boolean = True)
        Try
            GridStyling(dgvDetails)

            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            ' With auto-generation off, only columns already defined on the grid appear. The loop
            ' below only configures them and never adds any.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.MultiSelect = False
            mbsProducts = New BindingSource
            mbsProducts.DataSource = dvData
            dgvDetails.DataSource = mbsProducts.DataSource

            Dim font As Font

            ' Setting Frozen on a DataGridView column also freezes every column to its left in
            ' display order. The frozen block therefore runs up to the rightmost frozen column,
            ' QtyOutstanding, whatever the flags on the columns between.
            For Each col As DataGridViewColumn In dgvDetails.Columns
                Select Case col.Name
                    Case "ProductCode"
                        col.Width = 90
                        col.DataPropertyName = "ProductCode"
                        col.HeaderText = mCommon.TranslateText("Product Code", "")
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.Frozen = True
                        col.ReadOnly = True
                    Case "SupplierProductCode"
                        col.DataPropertyName = "SupplierProductCode"
                        col.HeaderText = mCommon.TranslateText("Supplier Product Code", "")
                        col.Width = 90
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        col.Frozen = True
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.ReadOnly = True
                    Case "ProductName"
                        col.DataPropertyName = "ProductName"
                        col.HeaderText = mCommon.TranslateText("Description", "")
                        col.Width = 170
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        col.Frozen = True
                        col.ReadOnly = True
                    Case "ProductCategory"

                        col.DataPropertyName = "ProductCategory"
                        col.HeaderText = mCommon.TranslateText("Product Category", "")
                        col.Width = 120
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        col.Frozen = True
                        col.ReadOnly = True
                    Case "OrderQuantity"

                        col.DataPropertyName = "OrderQuantity"
                        col.HeaderText = mCommon.TranslateText("Quantity Ordered", "")
                        col.Width = 55
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.Frozen = True
                        col.ReadOnly = True
                    Case "QTYReceived"
                        ' The bold font copies the name and size of the row template's default
                        ' cell font. This makes the received quantity stand out without changing
                        ' the grid's font size.
                        font = New Font(dgvDetails.RowTemplate.DefaultCellStyle.Font.Name, dgvDetails.RowTemplate.DefaultCellStyle.Font.Size, FontStyle.Bold)

                        col.DataPropertyName = "QTYReceived"
                        col.HeaderText = mCommon.TranslateText("Quantity Received", "")
                        col.Width = 60
                        col.CellTemplate.Style.Font = font
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.Frozen = True
                        col.ReadOnly = True
                    Case "QtyRejected"
                        col.DataPropertyName = "QtyRejected"
                        col.HeaderText = mCommon.TranslateText("Quantity Rejected", "")
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.ReadOnly = True
                    Case "QtyDisregarded"

                        col.DataPropertyName = "QtyDisregarded"
                        col.HeaderText = mCommon.TranslateText("Quantity Disregarded", "")
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.ReadOnly = True
                    Case "QtyOutstanding"

                        col.DataPropertyName = "QtyOutstanding"
                        col.HeaderText = mCommon.TranslateText("Quantity Outstanding", "")
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.Frozen = True
                        col.ReadOnly = True
                    Case "ProductPrice"
                        ' DirectCast needs this designer column to be a DataGridViewTextBoxColumn,
                        ' and any other type throws here and ends the column setup through the
                        ' catch.
                        With DirectCast(col, DataGridViewTextBoxColumn)
                            .Width = 70
                            .HeaderText = mCommon.TranslateText("Product Price", "")
                            .DataPropertyName = "ProductPrice"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' The custom format puts the session currency symbol literally in
                            ' front of two fixed decimals with no thousands separator, so 1234.5
                            ' with symbol £ shows as £1234.50.
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"

                            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            col.ReadOnly = True
                        End With
                    Case "Total"
                        With DirectCast(col, DataGridViewTextBoxColumn)

                            .Width = 80
                            .HeaderText = mCommon.TranslateText("Total", "")
                            .DataPropertyName = "Total"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"

                            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            col.ReadOnly = True
                        End With
                    Case "TotalReceived"
                        col.DataPropertyName = "TotalReceived"
                        col.HeaderText = mCommon.TranslateText("Total Quantity Received", "")
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.ReadOnly = True
                    Case "TotalRejected"
                        col.DataPropertyName = "TotalRejected"
                        col.HeaderText = mCommon.TranslateText("Total Quantity Rejected", "")
                        col.Width = 60
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.ReadOnly = True
                    Case "TotalDisregarded"
                        col.DataPropertyName = "TotalDisregarded"
                        col.HeaderText = mCommon.TranslateText("Total Quantity Disregarded", "")
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.ReadOnly = True
                    Case "SupplierInvoiceReference"
                        col.DataPropertyName = "SupplierInvoiceReference"
                        col.HeaderText = mCommon.TranslateText("Invoice Reference", "")
                        col.Width = 100
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ' Invoice reference and invoiced quantity only mean something for supplier
                        ' deliveries, so both columns are hidden when bIsInternalReceive is set.
                        col.Visible = IIf(bIsInternalReceive, False, True)
                        col.ReadOnly = True
                    Case "InvoicedQty"
                        col.DataPropertyName = "InvoicedQty"
                        col.HeaderText = mCommon.TranslateText("Invoice qty", "")
                        col.Width = 75
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.Visible = IIf(bIsInternalReceive, False, True)
                        col.ReadOnly = True
                    ' bNotInPO and ProductID are bound but hidden, so their values stay on each
                    ' grid row without being shown. Columns that fall through to Case Else are
                    ' hidden without any binding being set.
                    Case "bNotInPO"
                        col.DataPropertyName = "bNotInPO"
                        col.Visible = False
                    Case "ProductID"
                        col.DataPropertyName = "ProductID"
                        col.Visible = False
                    Case Else
                        col.Visible = False
                End Select
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Recomputes one product row's outstanding quantity and line Total in place. The values are
    ''' late-bound Objects, so a DBNull in any field used throws, and the catch reports it.
    ''' </summary>
    Private Sub CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        'Calculate the Supplier outstanding
        Try
            ' Outstanding is the ordered quantity less everything already received or disregarded.
            ' For example, ordered 10, received 6 and disregarded 1 gives 3.
            drReceivableProduct.Item("QTYOutstanding") = drReceivableProduct.Item("OrderQuantity") - (drReceivableProduct.Item("TotalReceived") + drReceivableProduct.Item("TotalDisregarded"))
            ' Over-receipt must not show as negative: ordered 10, received 8 and disregarded 5
            ' gives -3, which is stored as 0.
            If drReceivableProduct.Item("QTYOutstanding") < 0 Then
                drReceivableProduct.Item("QTYOutstanding") = 0
            End If
            ' The line value uses this receipt's QTYReceived, not the running TotalReceived, so 4
            ' received at 2.50 gives a Total of 10.00.
            drReceivableProduct.Item("Total") = drReceivableProduct.Item("QTYReceived") * drReceivableProduct.Item("ProductPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the net, tax and gross totals and the received-products count from tblProductList.
    ''' It reads each row's Total, so the row Totals must be current before this runs.
    ''' </summary>
    Private Sub CalculateTotal()
        Try
            ' With no product rows the method returns at once, and every label and textbox keeps
            ' its previous value.
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If
            Dim dTotal As Decimal = CDec(0)
            Dim dTotalTax As Decimal = CDec(0)
            Dim iProductsWClaimableStock As Integer = 0
            Dim iTotalProdInBasket As Integer = 0
            Dim dTotalAmountForVATRule As Decimal = CDec(0)
            Dim bApplyVATRule As Boolean
            Dim sngProdVatRate As Single
            ' The first pass sums the Total of rows whose ProductTypeID appears in the session's
            ' VAT-rule product types. The second pass compares that sum with the threshold, so the
            ' threshold applies to the combined value of those products, not to each line.
            If mbVATRule Then
                lblReversCharge.Visible = False
                For Each dr As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                    If cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & dr("ProductTypeID") & "").Length > 0 Then
                        dTotalAmountForVATRule += CDec(dr("Total"))
                    End If

                Next
            End If
            For Each drProduct As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                dTotal = dTotal + CDec(drProduct("Total"))
                If mbVATRule Then
                    ' Rule-type rows switch to the session TaxRate only when their combined value
                    ' reaches AmountThreshold. With a threshold of 1000 and rule rows totalling
                    ' 900, each row keeps its own TaxRate, and at 1000 or more they all take the
                    ' session rate.
                    If dTotalAmountForVATRule >= CDec(cSession.AmountThreshold) AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & drProduct("ProductTypeID") & "").Length > 0 Then

                        sngProdVatRate = cSession.TaxRate
                    Else
                        sngProdVatRate = IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate"))
                    End If
                Else
                    sngProdVatRate = IIf(IsDBNull(drProduct("TaxRate")), 0, drProduct("TaxRate"))
                End If
                ' The No VAT checkbox overrides every other rate choice, so tax comes out zero for
                ' all rows.
                If chkNoVAT.Checked = True Then sngProdVatRate = 0

                ' Tax is accumulated per row as Total times rate over 100, so a 200.00 line at 20
                ' adds 40.00. No rounding is applied until the figures are displayed.
                dTotalTax = dTotalTax + CDec(drProduct("Total")) * CDec(IIf(IsDBNull(sngProdVatRate), 0, sngProdVatRate)) / 100
                ' A row counts as having stock received once its cumulative TotalReceived is above
                ' zero. With 3 of 5 rows received, the label reads 3/5.
                If drProduct("TotalReceived") > 0 Then
                    iProductsWClaimableStock += 1
                End If
            Next
            If mbVATRule Then
                ' The reverse-charge label depends on whether any tblGRNDetail row is flagged
                ' bAppliedReverseVATRule. It does not depend on the threshold sum computed above.
                If mdsReceivableProduct.Tables("tblGRNDetail").Select("bAppliedReverseVATRule = True").Length > 0 Then
                    lblReversCharge.Visible = True

                Else
                    lblReversCharge.Visible = False

                End If
            Else
                lblReversCharge.Visible = False
            End If
            iTotalProdInBasket = mdsReceivableProduct.Tables("tblProductList").Rows.Count
            lblReceivedProducts.Text = iProductsWClaimableStock & "/" & iTotalProdInBasket
            ' mdReceivedValue and mdTax keep the unrounded totals. Only the displayed text is
            ' rounded.
            mdReceivedValue = dTotal
            mdTax = dTotalTax

            ' Display values are rounded to two places with midpoints going away from zero, so
            ' 10.005 shows as 10.01. The labels carry the currency symbol, while the textboxes
            ' hold the bare number.
            lblReceivedValue.Text = Format(Decimal.Round(dTotal + dTotalTax, 2, System.MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
            txtTotalAmount.Text = Format(Decimal.Round(dTotal + dTotalTax, 2, System.MidpointRounding.AwayFromZero), "#0.00")
            lblNetAmount.Text = Format(Decimal.Round(dTotal, 2, System.MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
            lblTotalTax.Text = Format(Decimal.Round(dTotalTax, 2, System.MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
            TxtTotalTax.Text = Format(Decimal.Round(dTotalTax, 2, System.MidpointRounding.AwayFromZero), "#0.00")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

#End Region
End Class
