' Prepares the edit panel for the sale-order line selected in dvSOD, and checks a requested
' quantity against stock. String comparisons in this file are case-insensitive because of Option
' Compare Text. InitializeEditProduct reads the current row through the form's CurrencyManager. It
' follows that row from the connection component to its connection and then to the cached
' connection definition to decide whether MRC may be edited. It then sets which price and discount
' boxes are editable from the user's rights, copies the row's figures into form-level fields, and
' only after that derives VAT-inclusive values and totals. ValidateQTY lets the user reject a
' quantity above stock and, outside item scans, puts the line's quantity back to iIniQty.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports System.Data
Imports calritro.cardtransaction
Imports System.Drawing.Drawing2D
Imports Calritro.View.Sale.frmCheckOut
Imports System.Windows.Forms
Imports Calritro.ProgramusGDC

Partial Public Class frmRetailNew
    Inherits frmBase


    Private Sub InitializeEditProduct()

        Dim bQty As Boolean = False
        Dim bPrice As Boolean = False

        ' The CurrencyManager's Current item is the selected line, and every later read of
        ' cm.Current uses that same row, so dvSOD must have a current position before this runs.
        Dim cm As CurrencyManager = DirectCast((BindingContext(dvSOD)), CurrencyManager)


        bQty = False
        prvQty = Nothing
        currentQty = Nothing
        dvgVoucherMePanel.Visible = False
        nvbndVoucher.Visible = False


        Dim ConnectionID As Integer
        Dim ddrexistingConnectionID() As DataRow
        Dim ConnectionDefinitionID As Integer
        Dim ddr() As DataRow
        Dim dtConnectionDefinition As DataTable
        Dim ddrConnectionDefinition() As DataRow
        Dim ddrIsAllowToModify() As DataRow

        Dim Prodtype As Integer
        Dim salsestatus As Integer
        Dim agrs As Integer
        Dim drExistedVoucherMe() As DataRow
        Dim salesOrderDetailID As Integer = DirectCast(cm.Current, DataRowView)("SaleOrderDetailID")
        ' Any type-20 line anywhere in the order turns the voucher panel on here, but the check on
        ' the current line's own product type further down sets visibility again, and that later
        ' result is the one that stays.
        drExistedVoucherMe = dtSaleOrderDetail.Select("ProductTypeID=20")

        If (IsVoucherMeAllowed) AndAlso (drExistedVoucherMe.Length > 0) Then
            SetVoucherMePanelDataSource(salesOrderDetailID)
            dvgVoucherMePanel.Visible = True
            nvbndVoucher.Visible = True
        Else
            dvgVoucherMePanel.Visible = False
            nvbndVoucher.Visible = False
        End If

        ' ConnectionID stays 0 when the line has no connection component or a null ID.
        ' ConnectionDefinitionID likewise stays 0 when no connection matches, so the definition
        ' lookup then finds no row unless a definition with ID 0 exists.
        ddr = dtConnectionComponent.Select("SaleOrderDetailID =" & salesOrderDetailID)
        If ddr.Length > 0 Then
            ConnectionID = IIf(IsDBNull(ddr(0)("ConnectionID")), 0, ddr(0)("ConnectionID"))
        End If

        ddrexistingConnectionID = dtConnection.Select("ConnectionID =" & ConnectionID)
        If ddrexistingConnectionID.Length > 0 Then
            ConnectionDefinitionID = ddrexistingConnectionID(0)("ConnectionDefinitionID")
        End If

        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        ddrConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID =" & ConnectionDefinitionID)
        ' With no matching definition, IsAllowToEditMRC is reset so the previous line's value
        ' does not carry over.
        If ddrConnectionDefinition.Length > 0 Then
            ' A null flag is read as 0, that is, False.
            IsAllowToEditMRC = IIf(IsDBNull(ddrConnectionDefinition(0)("AllowToEditDurationAndMRCFromSale")), 0, ddrConnectionDefinition(0)("AllowToEditDurationAndMRCFromSale"))
        Else
            IsAllowToEditMRC = False
        End If

        drExistedVoucherMe = dtSaleOrderDetail.Select("SaleOrderDetailID=" & DirectCast(cm.Current, DataRowView)("SaleOrderDetailID"))
        tempProductTypeId = drExistedVoucherMe(0)("producttypeid")
        If drExistedVoucherMe.Length > 0 Then
            txtMRC.Text = IIf(IsDBNull(drExistedVoucherMe(0)("MRC")), 0, drExistedVoucherMe(0)("MRC"))
        End If
        salsestatus = dtSaleOrder.Rows(0)("SaleOrderStatusID")
        ' VB's And binds tighter than Or, so this reads as (not editable and status 3) or status
        ' 4, 6 or 7. For example, status 4 locks MRC even when the definition allows edits, while
        ' status 3 locks it only when the definition does not.
        If Not IsAllowToEditMRC And salsestatus = 3 Or salsestatus = 4 Or salsestatus = 6 Or salsestatus = 7 Then


            If drExistedVoucherMe.Length > 0 Then
                txtMRC.ReadOnly = True
                ButtonMRC.Enabled = False
            End If

        Else
            txtMRC.ReadOnly = False
            ButtonMRC.Enabled = True
        End If


        ' Product types 2, 3, 4 and 6 show the MRC group, and type 20 with vouchers enabled shows
        ' the voucher grid and navigator.
        agrs = DirectCast(cm.Current, DataRowView)("producttypeid")
        If agrs = 2 Or agrs = 3 Or agrs = 4 Or agrs = 6 Then
            ngrMRC.Visible = True
        Else
            ngrMRC.Visible = False
        End If

        If agrs = 20 AndAlso IsVoucherMeAllowed Then
            dvgVoucherMePanel.Visible = True
            nvbndVoucher.Visible = True
        Else
            dvgVoucherMePanel.Visible = False
            nvbndVoucher.Visible = False
        End If


        Try
            If dgvProducts.SelectedRows.Count > 0 Then


                ' Edit set-up runs only for a new sale or for a displayed layaway order; a
                ' displayed non-layaway order leaves the panel's fields as they were.
                If Not mbDisplaySaleOrder OrElse (mbDisplaySaleOrder AndAlso mbLayawaySaleOrder) Then


                    ' bPrice later enables the price box and bQty the discount box. Price rights
                    ' give price editing, and discount rights give discount editing. A voucher
                    ' line of type 20 can still get price editing through voucher price rights.
                    ' Each Allow button is shown where the matching right is missing.
                    If HasProductPriceEditRights() Then

                        If HasProductDiscountEditRights() Then
                            bQty = True

                            btnAllowEditDiscount.Visible = False
                        Else
                            btnAllowEditDiscount.Visible = True
                        End If

                        bPrice = True

                        btnAllowEditCost.Visible = False
                        btnApplyPrice.Visible = True
                        btnAllowEditPrice.Visible = False

                    Else
                        If HasProductDiscountEditRights() Then
                            bQty = True
                            btnAllowEditCost.Visible = False
                            btnApplyPrice.Visible = True
                            btnAllowEditDiscount.Visible = False
                            btnAllowEditPrice.Visible = True
                            If (IsVoucherMeAllowed) AndAlso tempProductTypeId = 20 Then


                                If HasVoucherProductPriceEditRights() Then

                                    bPrice = True

                                    btnAllowEditCost.Visible = False
                                    btnApplyPrice.Visible = True
                                    btnAllowEditPrice.Visible = False
                                End If
                            End If

                        Else
                            btnAllowEditCost.Visible = False
                            btnApplyPrice.Visible = False
                            btnAllowEditDiscount.Visible = True
                            btnAllowEditPrice.Visible = True
                            If (IsVoucherMeAllowed) AndAlso tempProductTypeId = 20 Then


                                If HasVoucherProductPriceEditRights() Then

                                    bPrice = True

                                    btnAllowEditCost.Visible = False
                                    btnApplyPrice.Visible = True
                                    btnAllowEditPrice.Visible = False
                                End If
                            End If

                        End If

                    End If

                    ' If the product is not in dtProduct, iQtyInStock keeps whatever value it held
                    ' before.
                    ddrIsAllowToModify = dtProduct.Select("ProductID=" & DirectCast(cm.Current, DataRowView)("ProductID"))

                    If ddrIsAllowToModify.Length > 0 Then
                        iQtyInStock = IIf(IsDBNull(ddrIsAllowToModify(0)("QtyInStock")), 0, ddrIsAllowToModify(0)("QtyInStock"))
                    End If
                    iProductID = DirectCast(cm.Current, DataRowView)("ProductID")
                    iSaleOrderDetailID = DirectCast(cm.Current, DataRowView)("SaleOrderDetailID")
                    tblConnComponent = dtConnectionComponent


                    dPrice = DirectCast(cm.Current, DataRowView)("SellingPrice")
                    dDiscount = DirectCast(cm.Current, DataRowView)("DiscountAmount")
                    dMRC = IIf(IsDBNull(DirectCast(cm.Current, DataRowView)("MRC")), 0, DirectCast(cm.Current, DataRowView)("MRC"))
                    Prodtype = DirectCast(cm.Current, DataRowView)("producttypeid")
                    If Prodtype = 2 Or Prodtype = 3 Or Prodtype = 4 Or Prodtype = 6 Then
                        ngrMRC.Visible = True
                    Else
                        ngrMRC.Visible = False
                    End If

                    ' Inside this branch the definition flag alone decides MRC editing, replacing
                    ' the status-based setting made earlier.
                    If Not IsAllowToEditMRC Then

                        txtMRC.ReadOnly = True
                        ButtonMRC.Enabled = False
                    Else
                        txtMRC.ReadOnly = False
                        ButtonMRC.Enabled = True
                    End If
                    ' A null cash-back discount is stored as Nothing before it goes through the
                    ' VAT conversion below.
                    If IsDBNull(DirectCast(cm.Current, DataRowView)("UnitCashBackRedemptionDiscount")) Then
                        dLineKitfundDiscount = Nothing
                    Else
                        dLineKitfundDiscount = DirectCast(cm.Current, DataRowView)("UnitCashBackRedemptionDiscount")
                    End If

                    dVAT = DirectCast(cm.Current, DataRowView)("TotalTax")
                    dTaxRate = DirectCast(cm.Current, DataRowView)("TaxRate")

                    iQty = DirectCast(cm.Current, DataRowView)("Quantity")
                    ' The salesperson falls back to the logged-in employee when iSalePersonID is
                    ' 0.
                    miEmployeeID = IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)
                    miPriceTypeID = mCommon.PriceType.Consumer
                    IsConnected = DirectCast(cm.Current, DataRowView)("bIsConnectable")
                    mdExchangeRate = 1

                    ' These conversions and CalculateEditTotal come after the row's price,
                    ' discount, tax and quantity have been copied into the form fields they read
                    ' from.
                    dPriceWithVAT = FiguresWithVAT(dPrice)
                    dDiscountWithVAT = FiguresWithVAT(dDiscount)
                    dLineKitfundDiscountWithVAT = FiguresWithVAT(dLineKitfundDiscount)

                    Call CalculateEditTotal()

                    txtEditPrice.Enabled = bPrice

                    txtEditDiscount.Enabled = bQty

                    ' Connectable or trackable lines keep their quantity read-only.
                    txtEditQty.ReadOnly = (DirectCast(cm.Current, DataRowView)("bIsConnectable") Or (DirectCast(cm.Current, DataRowView)("IsTrackable")))

                    Dim dResult As Decimal
                    Dim dCalculate As Decimal
                    ' The label shows one decimal only when the rate has a fraction: 17.5 gives
                    ' "Inclusive VAT (17.5%)" and 20 gives "Inclusive VAT (20%)".
                    dResult = Math.Truncate(dTaxRate)
                    dCalculate = dTaxRate - dResult
                    If dCalculate > 0 Then

                        chkVat.Text = "Inclusive VAT (" & dTaxRate.ToString("0.0") & "%)"
                    Else

                        chkVat.Text = "Inclusive VAT (" & dTaxRate.ToString("0") & "%)"
                    End If
                    DisplayPriceFigures()

                    ' Captures the price text as DisplayPriceFigures formatted it, as the initial
                    ' price for this edit.
                    mdIniPrice = txtEditPrice.Text

                    ' Special mode disables the quantity box whatever its read-only state.
                    If bSpecialMode = True Then
                        txtEditQty.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    Private Sub InitializeNaviBar()
        Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Intangible products skip the stock check. When Qty exceeds stock and the user answers No,
    ''' the function returns False. Answering Yes, or staying within stock, returns True.
    ''' </summary>
    Private Function ValidateQTY(ByVal ProductID As Integer, ByVal Qty As Integer, ByVal blnIsIntangible As Boolean, ByVal blnFromItemScan As Boolean) As Boolean
        Try
            If Qty > GetQtyInStock(ProductID) And Not blnIsIntangible Then
                If mCommon.MsgBox(GetResourceString("frmSale_QtyInStockValidate"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.No Then
                    If Not blnFromItemScan Then
                        ' Only the first detail row with this ProductID is reset to iIniQty, so
                        ' any other lines for the same product keep their current quantity.
                        Dim drSeachedRows() As DataRow = dtSaleOrderDetail.Select("ProductID=" & ProductID)
                        drSeachedRows(0)("Quantity") = iIniQty
                    End If
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
