' Handles inline editing of the sale order product grid. CellBeginEdit decides whether a cell may
' be edited and stores its starting value in the form fields iIniQty, iIniGridPrice and
' iIniDiscount. CellEndEdit compares the committed value with that stored value and, only when it
' differs, recomputes line totals, promotion discount and kit fund allocation before recalculating
' the order totals. Price and discount columns show a plain "#0.00" format while being edited and
' the currency-prefixed format at all other times. Other handlers keep PriceWithVAT in step with
' SellingPrice, filter typed keys, shade editable cells and react to the date, deals link and
' invoice checkbox. Option Compare Text makes every column-name comparison below case-insensitive.
Option Compare Text
Imports callarel.mCommon
Imports calritro.components
Imports Calritro.View.Common

Imports Calritro.Components.Common

Partial Public Class frmRetailNew
    Inherits frmBase

    '--CRC-32 Create changes for IDV 763 Qty and Disc Amount Enable

    Private Sub dgvProducts_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProducts.CellEndEdit
        Try

            Dim lsColName As String = dgvProducts.Columns(e.ColumnIndex).Name

            If lsColName = "SellingPrice" OrElse lsColName = "PriceWithVAT" OrElse lsColName = "DiscountAmount" Then
                ' Puts the currency symbol back once editing ends, undoing the plain format that
                ' CellBeginEdit applied so the user could type a bare number.
                dgvProducts.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol + "#0.00"

            End If
            ' The edited line is read from the current item of dvSOD's currency manager, so the
            ' grid's current row and the bound view's position must agree.
            Dim cmProduct As CurrencyManager = Me.BindingContext(dvSOD)
            Dim drSaleProduct As DataRowView = cmProduct.Current

            If e.ColumnIndex = dgvProducts.CurrentRow.Cells("PriceWithVAT").ColumnIndex Then
                ' A null VAT-inclusive price is parsed as 0.
                Dim dPriceWithVAT As Decimal = Decimal.Parse(IIf(IsDBNull(drSaleProduct("PriceWithVAT")), "0", drSaleProduct("PriceWithVAT").ToString))
                ' iIniGridPrice was captured in CellBeginEdit, so committing an unchanged price
                ' skips all recalculation.
                If iIniGridPrice <> dPriceWithVAT Then
                    ' The ex-VAT price is derived from the VAT-inclusive entry and then stored
                    ' rounded to two places.
                    Dim dPriceWithoutVat As Decimal = FiguresWithoutVAT(dPriceWithVAT)
                    drSaleProduct("SellingPrice") = Decimal.Round(dPriceWithoutVat, 2)
                    CalculateGridLineTotal()
                    InitializeEditProduct()
                    mdIniPrice = Nothing
                    OnEditPriceValidated()

                    ' Kit fund discount is re-spread over the lines only when a kit fund amount is
                    ' outstanding, since a changed price alters each line's share.
                    If Not dDecKitFundDiscountAmount = 0 Then
                        AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
                    End If
                    OnApplyPrice()
                End If
            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("SellingPrice").ColumnIndex Then
                Dim dSelling_Price As Decimal = Decimal.Parse(IIf(IsDBNull(drSaleProduct("SellingPrice")), "0", drSaleProduct("SellingPrice").ToString))
                If iIniGridPrice <> dSelling_Price Then
                    ' Looks up the underlying detail row by its ID; drProduct(0) needs at least
                    ' one match, and with none the indexer throws and the catch block reports it.
                    Dim drProduct() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & drSaleProduct("SaleOrderDetailID"))
                    Dim dNewDiscount As Decimal
                    Dim iManualPromotionID As Integer = 0
                    ' GetPromotionDiscount fills dNewDiscount and iManualPromotionID by reference,
                    ' and only a positive promotion ID applies the new discount to the row and the
                    ' edit panel.
                    GetPromotionDiscount(drSaleProduct("ProductID"), dSelling_Price, dNewDiscount, iManualPromotionID)
                    If iManualPromotionID > 0 Then
                        drProduct(0)("PromotionDiscount") = dNewDiscount
                        drProduct(0)("DiscountAmount") = dNewDiscount
                        dDiscount = dNewDiscount
                        drProduct(0)("PromotionID") = iManualPromotionID
                        ' AwayFromZero rounds midpoints upward in magnitude, so a discount of
                        ' 2.345 shows as 2.35 instead of the 2.34 that the default banker's
                        ' rounding would give.
                        txtEditDiscount.Text = Math.Round(dNewDiscount, 2, MidpointRounding.AwayFromZero)
                        CalculateEditTotal()
                    End If

                    CalculateGridLineTotal()
                    InitializeEditProduct()
                    mdIniPrice = Nothing
                    OnEditPriceValidated()
                    If Not dDecKitFundDiscountAmount = 0 Then
                        AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
                    End If
                    OnApplyPrice()
                End If
            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("Quantity").ColumnIndex Then
                ' A quantity of zero, or null treated as zero, removes the line and exits at once,
                ' so the order totals at the end of this handler are not run on this path.
                If IIf(IsDBNull(drSaleProduct("Quantity")), 0, (drSaleProduct("Quantity"))) = 0 Then

                    RemoveSaleOrderDetail(False)
                    Exit Sub
                ElseIf iIniQty <> IIf(IsDBNull(drSaleProduct("Quantity")), 0, (drSaleProduct("Quantity"))) Then

                    ' Validation is passed the product, the new quantity and the intangible flag,
                    ' and the line total is then recomputed.
                    Dim bOK As Boolean = ValidateQTY(drSaleProduct("ProductID"), drSaleProduct("Quantity"), drSaleProduct("bIsIntangible"), False)
                    CalculateGridLineTotal()
                    InitializeEditProduct()
                End If
            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("DiscountAmount").ColumnIndex Then

                ' A null discount compares as 0 against the value captured when editing began.
                If iIniDiscount <> IIf(IsDBNull(drSaleProduct("DiscountAmount")), 0, drSaleProduct("DiscountAmount")) Then
                    CalculateGridLineTotal()
                    InitializeEditProduct()
                    If Not dDecKitFundDiscountAmount = 0 Then
                        AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
                    End If
                    OnEditPriceValidated()
                    OnApplyPrice()
                End If
            End If
            ' Runs after whichever column was edited, including a column that matched no branch
            ' above.
            If Not dDecKitFundDiscountAmount = 0 Then
                AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
            End If
            ' Order totals, gross profit and average cost are recomputed from the updated lines,
            ' and the refresh repaints cells with their new formats and shading.
            CalculateTotal()
            CalculateGP()

            InitializeAverageCost()

            dgvProducts.Refresh()

        Catch ex As Exception
            ' Errors are shown to the user and do not propagate out of the grid event.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub
    ''' <summary>
    ''' Recomputes a row's VAT-inclusive price whenever its SellingPrice column changes, rounding
    ''' the result to two places.
    ''' </summary>
    Private Sub SaleOrderDetail_ColChange(ByVal Sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            If e.Column.ColumnName = "SellingPrice" Then
                ' The row's own tax rate, or 0 when null, is placed in dTaxRate before
                ' FiguresWithVAT is called.
                dTaxRate = IIf(IsDBNull(e.Row("TaxRate")), 0, e.Row("TaxRate"))
                e.Row("PriceWithVAT") = Decimal.Round(FiguresWithVAT(Decimal.Parse(IIf(IsDBNull(e.Row("SellingPrice")), "0", e.Row("SellingPrice").ToString))), 2)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    Private Sub txtEditQty_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEditQty.KeyDown
        Try
            ' The quantity typed in the edit box is applied only when Enter is pressed and
            ' ValidateQtyOnEditPrice succeeds.
            If e.KeyCode = Keys.Enter Then
                If ValidateQtyOnEditPrice() Then
                    OnQuantityChanged()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgvProducts_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvProducts.CellBeginEdit
        Try

            Dim lsColName As String = dgvProducts.Columns(e.ColumnIndex).Name
            If lsColName = "SellingPrice" OrElse lsColName = "PriceWithVAT" OrElse lsColName = "DiscountAmount" Then
                ' The currency symbol is stripped so the editing text box holds only the number.
                dgvProducts.Columns(e.ColumnIndex).DefaultCellStyle.Format = "#0.00"
            End If
            ' Completed sales and sale returns are read-only, whatever the column.
            If IsCompletedSaleOreder() Or bSaleReturn Then
                e.Cancel = True
                Exit Sub

            ElseIf TypeOf Me.CalritroOwner Is Calritro.View.Repair.frmRepairOrder AndAlso IsReturn() Then
                e.Cancel = True


                If lsColName = "SellingPrice" OrElse lsColName = "PriceWithVAT" OrElse lsColName = "DiscountAmount" Then
                    dgvProducts.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol + "#0.00"
                End If

            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("Quantity").ColumnIndex Then
                ' Quantity is locked for connectable or trackable products.
                If IsConnectableProduct() Or IsTrackable() Then
                    e.Cancel = True
                    Exit Sub
                End If
                ' Stores the starting quantity for CellEndEdit; a value that is not a whole number
                ' throws here and is caught below.
                iIniQty = Integer.Parse(dgvProducts.CurrentRow.Cells("Quantity").Value)
            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("SellingPrice").ColumnIndex Then
                ' Without price-edit rights the edit is refused, except when vouchers are allowed,
                ' tempProductTypeId is 20 and the user holds voucher price rights; in that case
                ' the edit is re-enabled, its starting value stored and the edit-price box and
                ' apply button shown.
                If Not HasProductPriceEditRights() Then
                    e.Cancel = True
                    If IsVoucherMeAllowed AndAlso tempProductTypeId = 20 Then
                        If HasVoucherProductPriceEditRights() Then
                            e.Cancel = False
                            iIniGridPrice = Decimal.Parse(dgvProducts.CurrentRow.Cells("SellingPrice").Value)
                            txtEditPrice.Enabled = True
                            btnApplyPrice.Visible = True
                        End If
                    End If
                    Exit Sub
                End If
                ' Tariff or upgrade band lines never allow a grid price edit.
                If IsTariffOrUpgradeBand() Then
                    e.Cancel = True
                Else
                    iIniGridPrice = Decimal.Parse(dgvProducts.CurrentRow.Cells("SellingPrice").Value)

                End If
            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("PriceWithVAT").ColumnIndex Then

                If Not HasProductPriceEditRights() Then
                    e.Cancel = True
                    Exit Sub
                End If
                If IsTariffOrUpgradeBand() Then
                    e.Cancel = True
                Else
                    iIniGridPrice = Decimal.Parse(dgvProducts.CurrentRow.Cells("PriceWithVAT").Value)
                End If
            ElseIf e.ColumnIndex = dgvProducts.CurrentRow.Cells("DiscountAmount").ColumnIndex Then

                ' Discount edits need their own rights check and follow the same tariff or upgrade
                ' band rule as prices.
                If Not HasProductDiscountEditRights() Then
                    e.Cancel = True
                    Exit Sub
                End If
                If IsTariffOrUpgradeBand() Then
                    e.Cancel = True
                Else
                    iIniDiscount = Decimal.Parse(dgvProducts.CurrentRow.Cells("DiscountAmount").Value)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Finally also runs after the Exit Sub paths above, so any cancelled price or discount
            ' edit gets its currency format back.
            Dim lsCancelColName As String = dgvProducts.Columns(e.ColumnIndex).Name
            If e.Cancel AndAlso (lsCancelColName = "SellingPrice" OrElse lsCancelColName = "PriceWithVAT" OrElse lsCancelColName = "DiscountAmount") Then
                dgvProducts.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol + "#0.00"
            End If
        End Try
    End Sub

    Private Sub txtNoItems_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoItems.TextChanged
        If bSaleReturn Then
            ' On a sale return, a negative item count disables the edit panel and the whole grid.
            If Integer.Parse(txtNoItems.Text) < 0 Then
                EnableDisableEditProductAll(False)
                dgvProducts.Enabled = False
            End If
        End If
    End Sub

    Private Sub dgvProducts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProducts.SelectionChanged
        Try
            ' Each selection change routes through OnSelectGridRow.
            OnSelectGridRow()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' KeyPress filter for grid text boxes: backspace and digits pass, one decimal point is
    ''' allowed, and every other key is swallowed; typing "." into "12.5" is rejected.
    ''' </summary>
    Private Sub CellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not (e.KeyChar = Chr(8)) Then  'ignore backspace
            If Not Char.IsDigit(e.KeyChar) Then
                If Not e.KeyChar = "." Then 'allow decimal ("."}
                    e.Handled = True
                ElseIf e.KeyChar = "." Then
                    'Check to see if period has already been entered. 
                    If CType(sender, TextBox).Text.Trim().Contains(".") Then
                        e.Handled = True
                    End If
                End If
            End If  'allow digits {0-9}
        End If
    End Sub 'CellKeyPressed


    Private Sub dgvProducts_EditingControlShowing_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvProducts.EditingControlShowing
        ' The grid can reuse the same editing TextBox, so the handler is removed before being
        ' added to keep it from being attached more than once.
        If Not dgvProducts.CurrentCell.ReadOnly AndAlso TypeOf e.Control Is TextBox Then
            RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf CellKeyPress
            AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf CellKeyPress
        End If
    End Sub

    Private Sub dgvProducts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvProducts.KeyDown
        ' Delete removes the product line only when the sale is not completed and the product is
        ' not connectable; otherwise the key is swallowed.
        If e.KeyCode = Keys.Delete Then
            If Not IsCompletedSaleOreder() Then
                If IsConnectableProduct() Then
                    e.Handled = True
                Else
                    DeleteSaleProduct()
                End If
            Else
                e.Handled = True
            End If

        End If
    End Sub


    Private Sub dgvProducts_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvProducts.CellPainting
        ' Header cells are neither shaded nor realigned.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        If e.RowIndex <> -1 AndAlso Not dgvProducts.Columns(e.ColumnIndex).ReadOnly Then
            If Not (IsCompletedSaleOreder()) Then
                If (dgvProducts.Columns(e.ColumnIndex).Name = "Quantity") Then
                    ' Null connectable and trackable flags count as False, so only lines with
                    ' neither flag shade their quantity as editable.
                    Dim bConnect As Object = IIf(IsDBNull(dvSOD(e.RowIndex)("bIsConnectable")), False, dvSOD(e.RowIndex)("bIsConnectable"))
                    Dim bTrackable As Object = IIf(IsDBNull(dvSOD(e.RowIndex)("IsTrackable")), False, dvSOD(e.RowIndex)("IsTrackable"))

                    If Not (bConnect Or bTrackable) Then
                        e.CellStyle.BackColor = Color.LemonChiffon
                    End If
                ElseIf dgvProducts.Columns(e.ColumnIndex).Name = "SellingPrice" OrElse dgvProducts.Columns(e.ColumnIndex).Name = "PriceWithVAT" OrElse dgvProducts.Columns(e.ColumnIndex).Name = "DiscountAmount" Then
                    Dim iProductTypeID As Integer = If(IsDBNull(dvSOD(e.RowIndex)("ProductTypeID")), 0, Integer.Parse(dvSOD(e.RowIndex)("ProductTypeID").ToString.Trim))
                    ' Price and discount cells are shaded for every product type except Insurance
                    ' and RepairFault.
                    If Not (iProductTypeID = ProductType.Insurance OrElse iProductTypeID = EnumProductType.RepairFault) Then
                        e.CellStyle.BackColor = Color.LemonChiffon
                    End If
                Else
                    e.CellStyle.BackColor = Color.LemonChiffon
                End If
            End If
        End If
        ' Alignment is set on every data cell, editable or not: quantity is centred, money columns
        ' are right-aligned and the rest are left-aligned.
        Select Case dgvProducts.Columns(e.ColumnIndex).Name
            Case "Quantity"
                e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Case "RestockingFee", "SellingPrice", "PriceWithVAT", "DiscountAmount", "TotalTax", "Total", "UnitCashBackRedemptionDiscount"
                e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Case Else
                e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End Select

    End Sub

    Private Sub lnkMoreDeals_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMoreDeals.LinkClicked
        Try
            ' Does nothing if any of these sale-related forms is already open; otherwise the deal
            ' matrix opens modally on its deals tab for the current customer and is disposed once
            ' closed.
            If FormLoaded("frmSale") Or FormLoaded("frmInheritedUpgradeEligibility") Or FormLoaded("frmNetworkSelection") Or FormLoaded("frmSaleTariffHandsetMatrix") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmSaleFulfillment") Or FormLoaded("frmSaleInternet") Then
                Exit Sub
            End If
            Dim frm As New frmSaleTariffHandsetMatrix(iCustomerID, False)
            frm.CalritroOwner = CalritroOwner
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.SelectDealsTab = True
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dtpSaleOrderDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpSaleOrderDate.ValueChanged
        Try
            ' No warning is raised while mbDisplaySaleOrder or bOnSaleorderComplete is set.
            If mbDisplaySaleOrder Then
                Exit Sub
            End If
            If bOnSaleorderComplete Then
                Exit Sub
            End If
            ' Warns about changing the sale date only when it has not yet been validated and the
            ' order already has connection rows.
            If Not bSaleDateValidated AndAlso Not dtConnection Is Nothing Then
                If dtConnection.Rows.Count <> 0 Then
                    MessageBox.Show(GetResourceString("frmSale_SaleDateChange"), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub chkPrintEmailInvoice_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintEmailInvoice.CheckedChanged
        Try
            ' The session's email-invoice flag follows the checkbox, and any error is ignored
            ' without a message.
            cSession.bEmailInvoice = chkPrintEmailInvoice.Checked
        Catch ex As Exception

        End Try

    End Sub

End Class
