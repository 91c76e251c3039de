' Event handlers for a retail sale form: they format tooltips on the quick-link and deal grids,
' add scanned products to the sale order, open or pick the sale customer, and switch the
' line-editing controls on or off for the selected order line. Most handlers read shared form
' state: dtSaleOrderDetail, dtProduct and dvSOD for order and product rows, drSaleCustomer for the
' customer, and the mbDisplaySaleOrder, mbLayawaySaleOrder and bSaleReturn flags for the sale
' mode. Changing the Enabled state of the apply buttons sets off EnabledChanged handlers that
' enable or disable the matching edit fields. The edit boxes' Leave and Validated events pass
' their values to form methods such as OnQuantityChanged and OnEditPriceValidated. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common
Imports Calritro.View.Common.wsSaleServiceAPI
Imports Calritro.View.Common.wsCustomerServiceAPI
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsStockAPI

Imports System.Windows.Forms
Imports Calritro.View.Utility
Imports Calritro.View.StaffCommission.frmEmployeeCommission
Imports Calritro.View.Commission
Imports Calritro.View.Customer.frmCustomer
Imports System.Management

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Member Variables"

#End Region

#Region "Events"

    ''' <summary>
    ''' Gives the QuicklinkName cell an "Alt + key" tooltip built from the bound QuickLink's trimmed
    ''' shortcut key. A key of " F " gives "Alt + F", and a link with no key gets an empty tooltip.
    ''' </summary>
    Private Sub dgvQuickLinks_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvQuickLinks.CellFormatting

        Try

            ' Row index -1 is the header row, which has no bound item, so it is skipped.
            If e.RowIndex <> -1 AndAlso dgvQuickLinks.Rows.Count > 0 _
               AndAlso Not dgvQuickLinks.Rows(e.RowIndex) Is Nothing Then

                ' IIf is an ordinary function, so both branches are evaluated. The inner
                ' DirectCast runs even when the item is empty, and a bound item that is not a
                ' QuickLink throws into the Catch.
                Dim objQuickLink As QuickLink = _
                        DirectCast(IIf(Common.IsNullOrEmpty(dgvQuickLinks.Rows(e.RowIndex).DataBoundItem), _
                                       Nothing, DirectCast(dgvQuickLinks.Rows(e.RowIndex).DataBoundItem, QuickLink)), QuickLink)


                If Not objQuickLink Is Nothing Then
                    dgvQuickLinks.Rows(e.RowIndex).Cells("QuicklinkName").ToolTipText = _
                        If(Common.IsNullOrEmpty(objQuickLink.QuicklinkShortcutKey), _
                             String.Empty, String.Format("Alt + {0}", objQuickLink.QuicklinkShortcutKey.Trim()))
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
      
    End Sub

    ''' <summary>
    ''' Only a click in column 1 of a data row acts. If the bound Deal has an ObjectID above 0, it
    ''' is passed to OnDealLinkClicked. Other columns, the header row and deals whose ObjectID is 0
    ''' or less do nothing.
    ''' </summary>
    Private Sub dgvDeals_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDeals.CellClick
        Try

            If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then
                Dim selectedDeal As Deal = _
                    DirectCast(dgvDeals.Rows(e.RowIndex).DataBoundItem, Deal)

                If Not selectedDeal Is Nothing Then
                    If selectedDeal.ObjectID > 0 Then
                        OnDealLinkClicked(selectedDeal)
                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

        ' This sits outside the Try, so the selection is cleared after every click, including one
        ' that raised an error.
        dgvDeals.ClearSelection()

    End Sub

    ''' <summary>
    ''' Sets the DisplayName cell's tooltip to the bound deal's Description, or to an empty string
    ''' when there is none. The bound item is unpacked with IIf in the same way as in the quick-link
    ''' handler.
    ''' </summary>
    Private Sub dgvDeals_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDeals.CellFormatting
        Try

            If e.RowIndex <> -1 AndAlso dgvDeals.Rows.Count > 0 _
               AndAlso Not dgvDeals.Rows(e.RowIndex) Is Nothing Then

                Dim selectedDeal As Deal = _
                        DirectCast(IIf(Common.IsNullOrEmpty(dgvDeals.Rows(e.RowIndex).DataBoundItem), _
                                       Nothing, DirectCast(dgvDeals.Rows(e.RowIndex).DataBoundItem, Deal)), Deal)


                If Not selectedDeal Is Nothing Then
                    dgvDeals.Rows(e.RowIndex).Cells("DisplayName").ToolTipText = _
                        IIf(Common.IsNullOrEmpty(selectedDeal.Description), _
                             String.Empty, selectedDeal.Description)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only Enter acts. Empty text is ignored, and so is any scan while a displayed sale order is
    ''' shown. ScanItem turns the text into a product ID, and an ID above 0 adds one unit of that
    ''' product.
    ''' </summary>
    Private Sub txtProductScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductScan.KeyUp

        If e.KeyCode = Keys.Enter Then
            If txtProductScan.Text.Length = 0 Then Exit Sub
            If mbDisplaySaleOrder Then Exit Sub

            ' ScanItem is called before the Try, so an error it raises is not caught by this
            ' handler.
            Dim pcftid As Integer = ScanItem(txtProductScan.Text)
            Try
                If pcftid > 0 Then

                    Dim rows() As DataRow
                    Dim drGetProducts() As DataRow

                    ' The filters join the integer ID straight into the expression, so ID 42 gives
                    ' "ProductID=42".
                    rows = dtSaleOrderDetail.Select("ProductID=" & pcftid)
                    drGetProducts = dtProduct.Select("ProductID=" & pcftid)

                    Dim existingQty As Integer
                    Dim currentQty As Integer
                    ' currentQty stays 0 when the product is not yet on the order, so the stock
                    ' check below tests 1 unit against stock.
                    If rows.Length = 0 Then
                        existingQty = 1
                    Else
                        existingQty = rows(0)("Quantity")
                        currentQty = rows(0)("Quantity")
                    End If

                    ' When vouchers are allowed and the scanned type is 20, the item is added with
                    ' no stock check. The edit-product band is then opened at width 257, and the
                    ' handler exits before the shared clean-up at the end.
                    If Me.IsVoucherMeAllowed = True AndAlso Me.tempScanProductTypeId = 20 Then

                        Dim productIDVoucher As Integer() = {pcftid}
                        AddItem(productIDVoucher, False, 0, 1, False, 0D, 0D, 0D, 0D, 0, Nothing, Nothing, False, 0D, False, False, 0D, 0, False)
                        txtProductScan.Text = ""
                        ChangeButtonState(True, True, True, True)
                        Me.ETopupVoucherCheckBox()
                        
                        txtProductScan.Text = ""
                        InitializeProductAll()

                        nbarAdvanced.SetActiveBand(nvbndEditProduct)
                        nvbndEditProduct.Visible = True
                        nbarAdvanced.Collapsed = False
                        nbarAdvanced.Width = 257

                        Exit Sub
                    Else

                        ' Adding one more unit must not exceed QtyInStock, with DBNull read as 0,
                        ' unless the product is intangible, with DBNull read as not intangible.
                        ' For example, 3 on the order and 3 in stock gives 4 > 3, which prompts. A
                        ' scanned ID with no row in dtProduct raises an index error, which the
                        ' Catch reports.
                        If (CInt(currentQty + 1) > IIf(IsDBNull(drGetProducts(0)("QtyInStock")), 0, drGetProducts(0)("QtyInStock"))) _
                        AndAlso Not CBool(IIf(IsDBNull(drGetProducts(0)("bIntangible")), 0, (drGetProducts(0)("bIntangible")))) Then

                            ' Answering No abandons the scan and leaves the text in the box.
                            If mCommon.MsgBox(mCommon.GetResourceString("frmSale_QtyInStockValidate"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.No Then Exit Sub

                            ' Selling beyond stock needs full rights on inventory receiving. The
                            ' check uses the chosen sale person, or the logged-in employee when
                            ' iSalePersonID is 0.
                            If frmUserRightsValidate.VerifyUserRight(Common.Forms.frmInventoryReceiving, _
                                                    UsersRights.FullRight, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), True) = True Then

                                AddItem({pcftid}, False, 0, 1, False, 0D, 0D, 0D, 0D, 0, Nothing, Nothing, False, 0D, False, False, 0D, 0, False)
                                txtProductScan.Text = ""
                                ChangeButtonState(True, True, True, True)
                            Else
                                Exit Sub
                            End If

                        Else
                            AddItem({pcftid}, False, 0, 1, False, 0D, 0D, 0D, 0D, 0, Nothing, Nothing, False, 0D, False, False, 0D, 0, False)
                            txtProductScan.Text = ""
                            ChangeButtonState(True, True, True, True)
                        End If
                    End If
                Else


                    ' When the scan gives no product ID, only a pending prepay connection is
                    ' cleared.
                    If bPrePayConnectionAdded Then
                        txtProductScan.Text = ""
                        ClearPrePayDetails()
                        ChangeButtonState(True, True, True, True)
                    End If

                End If
                ' Shared clean-up for every path that did not exit early: refresh the e-top-up
                ' voucher checkbox, clear the box and reset the product list.
                Me.ETopupVoucherCheckBox()
                txtProductScan.Text = ""
                InitializeProductAll()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' With no customer chosen, the link starts customer selection. A type-2 customer opens through
    ''' OpenB2BCustomerFromWebApplication. Any other customer opens in a modal frmCustomer, which is
    ''' disposed once it closes.
    ''' </summary>
    Private Sub lnklblCustomer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblCustomer.LinkClicked
        Try
            Dim bInvokeB2BScreen As Boolean = True


            If drSaleCustomer Is Nothing Then
                SelectCustomer()
            Else

                If drSaleCustomer("CustomerTypeID") = 2 Then
                    OpenB2BCustomerFromWebApplication(drSaleCustomer("CustomerID"), Me)

                    Return
                End If

                Dim objfrmCustomer As New Calritro.View.Customer.frmCustomer

                objfrmCustomer.CustomerID = drSaleCustomer("CustomerID")
                objfrmCustomer.CustomerMandetoryValidationLevel = MandetoryFieldLevel()
                objfrmCustomer.CustomerDataRow = drSaleCustomer
                objfrmCustomer.CalritroOwner = Me
                objfrmCustomer.StartPosition = FormStartPosition.CenterParent
                objfrmCustomer.ShowDialog()
                objfrmCustomer.Dispose()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub dgvProducts_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProducts.CellClick
        Try

            OnSelectGridRow()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Right after a cell click, selects that row and then decides which line-editing controls are
    ''' enabled for the current order line. Each Enabled change also triggers the EnabledChanged
    ''' handlers below.
    ''' </summary>
    Private Sub dgvProducts_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvProducts.MouseUp
        Dim hti As DataGridView.HitTestInfo = dgvProducts.HitTest(e.X, e.Y)

        Try
            If hti.Type = DataGridViewHitTestType.Cell Then
                FullRowSelect(dgvProducts, e)
                dgvProducts.Rows(hti.RowIndex).Selected = True

                If dvSOD.Count > 0 Then

                    Dim Cm As CurrencyManager
                    Dim Drv As DataRowView
                    Dim iProductTypeID As Integer
                    Dim bIsConnectable As Boolean
                    Dim bIsTrackable As Boolean

                    ' The line is read at the currency manager's position in dvSOD, not taken from
                    ' the hit-tested row index.
                    Cm = CType(Me.BindingContext(dvSOD), CurrencyManager)
                    Drv = CType(Cm.Current, DataRowView)

                    bIsConnectable = Drv.Item("bIsConnectable")
                    bIsTrackable = Drv.Item("IsTrackable")

                    ' A negative quantity marks a return line.
                    Dim bIsReturnItem As Boolean = IIf(Drv.Item("Quantity") < 0, True, False)

                    iProductTypeID = GetProductTypeID(Drv.Item("ProductID"))
                    ' A return line that is not a buyback (DBNull counts as not a buyback) has all
                    ' editing locked and exits at once. Because it exits, it skips the
                    ' display-order lock further down, which would lock the same controls anyway.
                    If bIsReturnItem And IIf(IsDBNull(Drv.Item("bBuyback")), False, Drv.Item("bBuyback")) = False Then

                        txtEditQty.Enabled = False
                        btnApplyPrice.Enabled = False
                        btnApplyCB.Enabled = False
                        btnApplyAvgCost.Enabled = False
                        Exit Sub
                    Else
                        If bSaleReturn = True Then
                            txtEditQty.Enabled = False
                        Else
                            ' This evaluates to Not bIsConnectable, so quantity can be edited only
                            ' on lines that are not connectable.
                            txtEditQty.Enabled = (bIsConnectable = True) = False
                        End If

                        btnApplyPrice.Enabled = True

                        ' Cash back can be edited only on connectable lines of product type 2, 3,
                        ' 4 or 6. On a sale return it stays disabled when the first
                        ' connection-component row for the product has bRemainExistingCashBack set
                        ' to True, with DBNull read as False.
                        If bIsConnectable = True AndAlso (iProductTypeID = 2 OrElse iProductTypeID = 3 OrElse iProductTypeID = 4 OrElse iProductTypeID = 6) Then
                            If bSaleReturn = True AndAlso dtConnectionComponent Is Nothing = False AndAlso dtConnectionComponent.Columns.Contains("bRemainExistingCashBack") _
                            AndAlso dtConnectionComponent.Select("ProductID=" & Drv.Item("ProductID").ToString()).Length > 0 AndAlso IIf(IsDBNull(dtConnectionComponent.Select("ProductID=" & Drv.Item("ProductID").ToString())(0)("bRemainExistingCashBack")), False, dtConnectionComponent.Select("ProductID=" & Drv.Item("ProductID").ToString())(0)("bRemainExistingCashBack")) = True Then

                                btnApplyCB.Enabled = False


                            Else
                                btnApplyCB.Enabled = True
                            End If

                        Else
                            btnApplyCB.Enabled = False
                        End If

                        btnApplyPrice.Enabled = True

                        ' In a normal sale, neither displayed nor layaway, product types 2 and 3
                        ' lock price editing. If several product rows match, the last one decides.
                        If mbDisplaySaleOrder = False AndAlso mbLayawaySaleOrder = False Then

                            Dim drGetProduct() As DataRow = dtProduct.Select("ProductID =" & Drv.Item("ProductID").ToString())
                            Dim dr As DataRow
                            For Each dr In drGetProduct
                                If dr("ProductTypeID") = 2 Or dr("ProductTypeID") = 3 Then
                                  
                                    btnApplyPrice.Enabled = False
                                Else
                                    btnApplyPrice.Enabled = True
                                End If
                            Next
                        End If

                        If mbDisplaySaleOrder = False AndAlso mbLayawaySaleOrder = False Then
                            Dim drGetItem() As DataRow = dtProduct.Select("ProductID =" & Drv.Item("ProductID").ToString())
                            Dim dr As DataRow
                            For Each dr In drGetItem
                                ' Lines of product type 14 have all editing
                                ' locked, overriding the settings above.
                                If dr("ProductTypeID") = 14 Then
                                    txtEditQty.Enabled = False
                                    btnApplyPrice.Enabled = False
                                    btnApplyCB.Enabled = False
                                    btnApplyAvgCost.Enabled = False

                                End If

                            Next
                        End If

                    End If
                Else
                    ' With no lines in dvSOD, every edit control is disabled.
                    txtEditQty.Enabled = False
                    btnApplyPrice.Enabled = False
                    btnApplyCB.Enabled = False
                    btnApplyAvgCost.Enabled = False

                End If

                ' A displayed sale order that is not a layaway locks all editing, overriding every
                ' setting above. This runs even when dvSOD is empty.
                If mbDisplaySaleOrder = True AndAlso mbLayawaySaleOrder = False Then
                    txtEditQty.Enabled = False
                    btnApplyPrice.Enabled = False
                    btnApplyCB.Enabled = False
                    btnApplyAvgCost.Enabled = False
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Acts only once a customer is chosen. The box shows the selected address's DisplayAddress, or
    ''' stays empty when nothing is selected or the value is null or DBNull.
    ''' </summary>
    Private Sub cmbInvoiceAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInvoiceAddress.SelectedIndexChanged
        Try
            If drSaleCustomer Is Nothing = False Then
                Dim drv As DataRowView
                drv = CType(cmbInvoiceAddress.SelectedItem, DataRowView)

                txtInvoiceAddress.Text = If(drv Is Nothing OrElse drv("DisplayAddress") Is Nothing = True OrElse IsDBNull(drv("DisplayAddress")), String.Empty, CStr(drv("DisplayAddress")))

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the invoice address, applied to the delivery address box.
    ''' </summary>
    Private Sub cmbDeliveryAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDeliveryAddress.SelectedIndexChanged
        Try
            If drSaleCustomer Is Nothing = False Then
                Dim drv As DataRowView
                drv = CType(cmbDeliveryAddress.SelectedItem, DataRowView)

                txtDeliveryAddress.Text = If(drv Is Nothing OrElse drv("DisplayAddress") Is Nothing = True OrElse IsDBNull(drv("DisplayAddress")), String.Empty, CStr(drv("DisplayAddress")))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub txtEditQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEditQty.KeyPress
        Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Finds how much the quantity changed by comparing the box with iQty. With iQty 2 and text "5"
    ''' the change is 3, so ValidateQtyOnEditPrice runs and OnQuantityChanged follows if the check
    ''' passes. A change of 0 does nothing.
    ''' </summary>
    Private Sub txtEditQty_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditQty.Leave
        Try
            Dim iNewQty As Integer
            Dim iGetValue As Integer
            Dim bValid As Boolean

            ' When parsing fails, iGetValue stays 0. Text such as "abc" is therefore treated as a
            ' change to quantity 0.
            Integer.TryParse(txtEditQty.Text.ToString(), iGetValue)

            iNewQty = iGetValue - iQty


            If iNewQty = 0 Then
                Exit Sub
            Else
                bValid = ValidateQtyOnEditPrice()
                If bValid Then
                    OnQuantityChanged()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub nudEditQty_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEditQty.Validating
        Try
            
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Toggling VAT recalculates the displayed price figures.
    ''' </summary>
    Private Sub chkVat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVat.Click
        Try

            DisplayPriceFigures()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
       
    End Sub

    Private Sub txtEditPrice_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditPrice.Validated
        Try
            OnEditPriceValidated()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        
    End Sub

    Private Sub txtEditDiscount_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditDiscount.Validated
        Try
            OnEditDiscountValidated()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtEditCashBack_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditCashBack.Validated
        Try
            OnValidateCB()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This has no Try, unlike the other Validated handlers, so an error from OnValidateAvgCost
    ''' propagates.
    ''' </summary>
    Private Sub txtEditAvgCost_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditAvgCost.Validated
        OnValidateAvgCost()
    End Sub

    ''' <summary>
    ''' Each apply button's Enabled state is copied to its edit fields, so the MouseUp handler
    ''' controls them by setting the buttons.
    ''' </summary>
    Private Sub btnApplyAvgCost_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyAvgCost.EnabledChanged
        EnableDisableAverageCost(btnApplyAvgCost.Enabled)
    End Sub

    Private Sub btnApplyCB_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyCB.EnabledChanged
        EnableDisableCashBack(btnApplyCB.Enabled)
    End Sub

    Private Sub btnApplyPrice_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnApplyPrice.DragEnter

    End Sub

    ''' <summary>
    ''' One button controls both price and discount editing, so locking price also locks discount.
    ''' </summary>
    Private Sub btnApplyPrice_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyPrice.EnabledChanged
        EnableDisableEditPrice(btnApplyPrice.Enabled)

        EnableDisableDiscount(btnApplyPrice.Enabled)

    End Sub

    Private Sub chkVat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVat.CheckedChanged
        Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Methods"

#End Region

#Region "Properties"

#End Region

End Class
