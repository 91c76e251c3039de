' Adds one product line to the in-memory sale order held by the retail form, and handles two of
' the form's UI events. String comparisons in the file are case-insensitive because of Option
' Compare Text. AddItemRepairItemCost builds the line from several shared tables: dtProduct,
' dtConnectionComponent, dtConnection, dtTrackableItem and dtSaleOrderItem, keyed by
' miConnectionID and iSaleOrderID. It links matching connection-component and trackable-item rows
' to the new line, then recalculates the form totals. The product browse handler fills
' miProductID, miConnectabilityTypeID and sTrackableNo from a modal search dialog, then either
' goes to network selection or refreshes the buttons.
Option Compare Text

Imports System.Data
Imports callarel.BackgroundApp
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.UserControls
Imports System.Data.Common
Imports WIA
Imports Calritro.View.Repair
Imports Calritro.View.StaffCommission
Imports Calritro.View.Utility
Imports Calritro.View.Customer
Imports Calritro.View.Stock
Imports Jacksonsoft
Partial Public Class frmRetailNew
    Inherits frmBase

#Region " Variables "

#End Region

    ''' <summary>
    ''' Each call appends exactly one unit, with quantity -1 for a return and 1 for a sale, whatever
    ''' the other arguments say. Any exception goes back to the caller instead of being shown here.
    ''' </summary>
    Public Sub AddItemRepairItemCost(ByVal ProductID As Integer, _
                              Optional ByVal bReturn As Boolean = False, _
                              Optional ByVal TrackableItemID As Integer = 0, _
                              Optional ByVal iReturnQty As Integer = 1, _
                              Optional ByVal bConnectable As Boolean = False, _
                              Optional ByVal dDiscount As Decimal = 0, _
                              Optional ByVal dRestockingFee As Decimal = 0, _
                              Optional ByVal dPrice As Decimal = 0, _
                              Optional ByVal dTax As Decimal = 0, _
                              Optional ByVal ConnectionComponentID As Integer = 0, _
                              Optional ByVal iReturnReasonID As Object = Nothing, _
                              Optional ByVal sReturnComment As Object = Nothing, _
                              Optional ByVal bDepositItem As Boolean = Nothing, _
                              Optional ByVal dCostPrice As Decimal = Nothing, _
                              Optional ByVal bDeal As Boolean = False, _
                              Optional ByVal bDealNonConnectableItem As Boolean = False, _
                              Optional ByVal dDealerPrice As Decimal = 0, _
                              Optional ByVal iExistingSaleOrderDetailID As Integer = 0, _
                              Optional ByVal IsBuyBackProduct As Boolean = False, _
                              Optional ByVal ProductName As String = "", _
                              Optional ByVal TaxRate As Decimal = 0, _
                              Optional ByVal iRepairOrderChargesID As Integer = 0, _
                              Optional ByVal iConnectionIDToDisconnect As Integer = 0, _
                              Optional ByVal bNeedsToUpdateTrackable As Boolean = False, _
                              Optional ByVal iAutoReturnConnectionComponentID As Integer = 0, _
                              Optional ByVal sReturnSaleOrderDetailIdentity As String = "", _
                              Optional ByVal iInactiveConnectionComponentID As Integer = 0)

        ' The product cache is refreshed before the product row is read from dtProduct, and a
        ' failed refresh ends the method with no row added and no error raised.
        Try
            'update product cache
            '-------------------------------------------------
            If iFullfilmentSiteID <> 0 Then
                ' When the sale is fulfilled from another site, that site's product data is loaded
                ' into the cache instead of the plain product data.
                If Not mCommon.UpdateProductCacheFulfillmentSite(ProductID, iFullfilmentSiteID) Then Return
            Else
                If Not mCommon.UpdateProductCache(ProductID) Then Return
            End If
            '-------------------------------------------------
            GetBaseInfo()

            '------------------------------------------------------------------------------
            'SaleOrderDetail
            '------------------------------------------------------------------------------
            If Not dtSaleOrderDetail.Columns.Contains("RepairOrderChargesID") Then
                ' Each extra column is added only if the table lacks it, so repeated calls never
                ' add a column twice and the row below can always assign these fields.
                Dim TempDataColumn As New DataColumn("RepairOrderChargesID")
                TempDataColumn.DataType = System.Type.GetType("System.Int32")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("ConnectionID") Then
                Dim TempDataColumn As New DataColumn("ConnectionID")
                TempDataColumn.DataType = System.Type.GetType("System.Int32")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("ConnectionComponentID") Then
                Dim TempDataColumn As New DataColumn("ConnectionComponentID")
                TempDataColumn.DataType = System.Type.GetType("System.Int32")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("TrackableItemID") Then
                Dim TempDataColumn As New DataColumn("TrackableItemID")
                TempDataColumn.DataType = System.Type.GetType("System.Int32")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("bNeedsToUpdateTrackable") Then
                Dim TempDataColumn As New DataColumn("bNeedsToUpdateTrackable")
                TempDataColumn.DataType = System.Type.GetType("System.Boolean")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("AutoReturnConnectionComponentID") Then
                Dim TempDataColumn As New DataColumn("AutoReturnConnectionComponentID")
                TempDataColumn.DataType = System.Type.GetType("System.Int32")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("ReturnSaleOrderDetailIdentity") Then
                Dim TempDataColumn As New DataColumn("ReturnSaleOrderDetailIdentity")
                TempDataColumn.DataType = System.Type.GetType("System.String")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("InactiveConnectionComponentID") Then
                Dim TempDataColumn As New DataColumn("InactiveConnectionComponentID")
                TempDataColumn.DataType = System.Type.GetType("System.Int32")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If
            If Not dtSaleOrderDetail.Columns.Contains("FOCAmountForSale") Then
                Dim TempDataColumn As New DataColumn("FOCAmountForSale")
                TempDataColumn.DataType = System.Type.GetType("System.Decimal")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If
            '20110127 new  sale premium
            If Not dtSaleOrderDetail.Columns.Contains("UpgradePremiumForSale") Then
                Dim TempDataColumn As New DataColumn("UpgradePremiumForSale")
                TempDataColumn.DataType = System.Type.GetType("System.Decimal")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If

            '20120428 new rule of setting the connection revenue, sale premiun for display
            If Not dtSaleOrderDetail.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                Dim TempDataColumn As New DataColumn("FOCAmountBeforeDeductMargin")
                TempDataColumn.DataType = System.Type.GetType("System.Decimal")
                dtSaleOrderDetail.Columns.Add(TempDataColumn)
            End If


            'special handling for adding a product that is free accessory item in a packaged device deal
            '20110713 new deduction for connectable device, accessory items in addition devices and non-connected case
            '20110719 accessory item can only have the deduction when added to  a addiaggement in connected case. Not there before added to addiagreement
            Dim dRowOfToBeSoldProduct As DataRow()
            ' Only the first match is used. If the product is not in dtProduct, indexing element 0
            ' throws and the exception goes to the caller.
            dRowOfToBeSoldProduct = dtProduct.Select("ProductID=" & ProductID)

            Dim nTax As Decimal
            If bDepositItem Then
                nTax = dPrice
                ' The passed price is kept in nTax and the tax is stripped from it as price /
                ' (TaxRate + 100) * 100, so 120 at rate 20 gives 100.
                dPrice = dPrice / (TaxRate + 100) * 100
            End If

            Dim ConnectabilityTypeID As Integer = dRowOfToBeSoldProduct(0)("ConnectabilityTypeID")
            ' All fields are filled on the detached row, and it is added to dtSaleOrderDetail only
            ' at the end, so a failure part way leaves the table unchanged.
            Dim drNew As DataRow = dtSaleOrderDetail.NewRow
            With drNew
                .Item("RepairOrderChargesID") = iRepairOrderChargesID

                .Item("ConnectionID") = iConnectionIDToDisconnect
                .Item("TrackableItemID") = TrackableItemID
                .Item("bNeedsToUpdateTrackable") = bNeedsToUpdateTrackable
                .Item("ConnectionComponentID") = ConnectionComponentID

                .Item("AutoReturnConnectionComponentID") = iAutoReturnConnectionComponentID

                .Item("InactiveConnectionComponentID") = iInactiveConnectionComponentID

                .Item("ReturnSaleOrderDetailIdentity") = sReturnSaleOrderDetailIdentity

                .Item("SaleOrderID") = iSaleOrderID
                .Item("ProductID") = dRowOfToBeSoldProduct(0)("ProductID")

                .Item("ProductCode") = dRowOfToBeSoldProduct(0)("ProductCode")
                .Item("ProductName") = ProductName
                .Item("bIsReturn") = bReturn

                'ONLY FOR NEW POP
                .Item("ProductTypeID") = dRowOfToBeSoldProduct(0)("ProductTypeID")

                ' This starts as the net price, which is the deposit price with tax removed when
                ' bDepositItem is set. It may be lowered by the free-of-charge amount below, and
                ' the lowered value feeds the tax, total and component price.
                Dim dSellingPrice As Decimal = dPrice


                'Set Selling Price
                'update the revenue and connection fee
                '20110127 new sale premium

                If dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID")).Length > 0 Then
                    ' Pricing depends on whether this product is a component of the current
                    ' connection. If it is not, the row simply gets dSellingPrice as its selling
                    ' price.
                    If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                        If Not IsDBNull(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)("UpgradePremiumForSale")) Then
                            Dim dUpgradePremiumForThisProduct As Decimal = Decimal.Round(CType(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                    "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)("UpgradePremiumForSale"), Decimal), 8)

                            Dim drConnectionComponentOfThisProduct As DataRow = dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                 "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)
                            .Item("UpgradePremiumForSale") = dUpgradePremiumForThisProduct

                            .Item("SellingPrice") = dSellingPrice
                            drConnectionComponentOfThisProduct("Price") = dSellingPrice

                        End If
                    End If

                    ' If the FOC branch applies, it runs after the premium branch and overwrites
                    ' SellingPrice and the component Price the premium branch set.
                    If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then

                        If Not IsDBNull(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                                "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)("FOCAmountForSale")) Then

                            ' The free-of-charge amount is rounded to 8 decimal places and always
                            ' subtracted from the selling price in both branches below.
                            Dim dFOCAmountForThisProduct As Decimal = Decimal.Round(CType(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                                          "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)("FOCAmountForSale"), Decimal), 8)

                            Dim drConnectionComponentOfThisProduct As DataRow = dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                                    "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)

                            .Item("FOCAmountForSale") = dFOCAmountForThisProduct

                            ' This amount stays 0 when no connection row matches the current
                            ' connection and sale order, or when its FOCAmountBeforeDeductMargin
                            ' is missing or null.
                            Dim nToDeductFromFOC As Decimal = 0
                            If dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID).Length > 0 Then
                                Dim drActualSO As DataRow = dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID)(0)
                                If dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                                    'do nth if does not exist
                                    nToDeductFromFOC = IIf(IsDBNull(drActualSO("FOCAmountBeforeDeductMargin")), 0, drActualSO("FOCAmountBeforeDeductMargin"))
                                End If


                                'AND!!!!--------> SALES PREMIUM
                                .Item("FOCAmountBeforeDeductMargin") = nToDeductFromFOC
                            End If


                            ' Both branches give the same selling price. This one also caps the
                            ' connection's FOCAmount at the pre-deduction price: with price 50,
                            ' FOC 20 and amount to deduct 60, FOCAmount becomes 50 and
                            ' SellingPrice becomes 30.
                            If nToDeductFromFOC > dSellingPrice Then
                                If dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID).Length > 0 Then
                                    Dim drActualSO As DataRow = dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID)(0)
                                    If dtConnection.Columns.Contains("FOCAmount") Then
                                        'do nth if does not exist
                                        drActualSO("FOCAmount") = dSellingPrice
                                    End If
                                End If

                                .Item("SellingPrice") = dSellingPrice - dFOCAmountForThisProduct
                                dSellingPrice = .Item("SellingPrice")

                            Else

                                ' Example: price 50, FOC 20 and amount to deduct 10 give a selling
                                ' price of 30, and the connection's FOCAmount is left unchanged.
                                dSellingPrice -= dFOCAmountForThisProduct
                                .Item("SellingPrice") = dSellingPrice
                            End If
                            ' The connection component's price is kept equal to the line's reduced
                            ' selling price, so both tables show the same figure.
                            drConnectionComponentOfThisProduct("Price") = dSellingPrice
                        Else
                            .Item("SellingPrice") = dSellingPrice
                        End If
                    Else
                        .Item("SellingPrice") = dSellingPrice
                    End If
                Else
                    .Item("SellingPrice") = dSellingPrice
                End If

                ' A return line carries a negative quantity, which flips the sign of Total below.
                If bReturn Then
                    .Item("Quantity") = -1
                Else
                    .Item("Quantity") = 1
                End If


                ' The passed cost is the default. Only when an existing connection is being edited
                ' is it replaced by the matching component's stored Cost.
                .Item("CostPrice") = dCostPrice


                'Set overrided cost price for connected connection
                If bIsConnectionEdit Then
                    'update the revenue and connection fee
                    If dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                    "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID")).Length > 0 Then
                        ' The component must exist for the current connection and product.
                        ' Otherwise the passed cost stays in place.
                        .Item("CostPrice") = CDec(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & _
                                                   "AND ProductID =" & dRowOfToBeSoldProduct(0)("ProductID"))(0)("Cost"))
                    End If
                End If

                ' A customer marked VAT exempt, with a non-zero customer ID, always gets zero tax,
                ' whether or not the line is a deposit.
                If bDepositItem = True Then
                    If iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
                        .Item("TotalTax") = 0
                    Else
                        ' For deposits, tax is taken from the gross price kept in nTax as gross /
                        ' (rate + 100) * rate, so 120 at rate 20 gives 20.
                        .Item("TotalTax") = (nTax / (IIf(IsDBNull(TaxRate), 0, TaxRate) + 100)) * IIf(IsDBNull(TaxRate), 0, TaxRate)
                    End If
                Else
                    If iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
                        .Item("TotalTax") = 0
                    Else
                        ' Tax for ordinary lines is computed by the shared helper from the net
                        ' selling price after any FOC deduction.
                        .Item("TotalTax") = (mCommon.GetUnitVAT(dSellingPrice, TaxRate, Nothing, 0))
                    End If
                End If

                .Item("TaxRate") = TaxRate

                ' Discount and restocking fee are recorded only on returns, and sale lines always
                ' get 0.
                .Item("DiscountAmount") = IIf(bReturn = True, dDiscount, 0.0)

                If iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
                    .Item("Restockingfee") = IIf(bReturn = True, dRestockingFee, 0.0) 'When customer is vat exempt the restocking fee is same as the restocking fee entered
                Else
                    ' The entered fee is treated as tax-inclusive and reduced to its net amount:
                    ' 12 at rate 20 becomes 12 * 100 / 120 = 10.
                    .Item("Restockingfee") = IIf(bReturn = True, dRestockingFee * 100 / (100 + TaxRate), 0.0)
                End If


                ' Price, discount and fee are each rounded to 2 places away from zero, while tax
                ' is added unrounded and the sum is multiplied by quantity. A return at 100 with
                ' fee 10 and tax 20 gives (100 - 0 - 10 + 20) * -1 = -110.
                .Item("Total") = (System.Math.Round(.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero) - _
                    System.Math.Round(.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - _
                    System.Math.Round(.Item("RestockingFee"), 2, MidpointRounding.AwayFromZero) + .Item("TotalTax")) * _
                    .Item("Quantity")


                .Item("IsTrackable") = dRowOfToBeSoldProduct(0)("bTrackable")
                .Item("bIsIntangible") = dRowOfToBeSoldProduct(0)("bIntangible")
                ' A return takes the connectable flag from the caller, while a sale takes the
                ' form's current connection state.
                .Item("bIsConnectable") = IIf(bReturn = True, bConnectable, bIsConnection)
                .Item("bHasPaymentTerm") = dRowOfToBeSoldProduct(0)("bHasPaymentTerm")
                .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                ' Both nulls and DBNull are stored as DBNull, so the columns never hold Nothing.
                .Item("ReturnReasonID") = IIf(IsDBNull(iReturnReasonID) = True Or iReturnReasonID Is Nothing, DBNull.Value, iReturnReasonID)
                .Item("ReturnComment") = IIf(IsDBNull(sReturnComment) = True Or sReturnComment Is Nothing, DBNull.Value, sReturnComment)

                ' When the ID is 0 the column keeps the new row's default.
                If iExistingSaleOrderDetailID <> 0 Then
                    .Item("ExistingSaleOrderDetailID") = iExistingSaleOrderDetailID
                End If

                'Update the connection component/insurance
                '------------------------------------------
                If bReturn Then
                    ' On a return, every component with the given ConnectionComponentID points its
                    ' ReturnOrderDetailID at this line's SaleOrderDetailID, read from the row
                    ' before it is added to the table.
                    For Each dr As DataRow In dtConnectionComponent.Select("ConnectionComponentID=" & ConnectionComponentID)
                        dr("ReturnOrderDetailID") = .Item("SaleOrderDetailID")
                        dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                        ' Components with a negative ConnectionComponentID have the return link
                        ' cleared straight after it is set.
                        If dr("ConnectionComponentID") < 0 Then
                            dr("ReturnOrderDetailID") = DBNull.Value
                        End If

                    Next
                Else
                    'ADDED CONDITION ON ConnectionComponentID<0 TO RESOLVE ACCESSORY ITEMS NOT GENERATING NETWORK CLAIM 
                    'LIKE FAULTY PRODUCT CHECKBOX FOR CONNECTED SALE WITH ACCESSORY ITEMS. 
                    'THIS ONLY HAPPENS FOR CONNECTION BECAUSE CONNECTIONID > 0 FOR NON CONNECTED SALES
                    For Each dr As DataRow In dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & ProductID, Nothing, DataViewRowState.Added)
                        ' On a sale, only components added in this session that are still unlinked
                        ' for this product are tied to the new line, so lines added earlier keep
                        ' their links.
                        dr("SaleOrderDetailID") = .Item("SaleOrderDetailID")
                        dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        If dr("ConnectionComponentID") < 0 Then
                            dr("ReturnOrderDetailID") = DBNull.Value
                        End If
                    Next
                End If

                ' For a trackable item, the actual cost comes from its dtTrackableItem row, with
                ' null read as 0. If no row is found, ActualCost keeps the new row's default.
                If Not TrackableItemID = 0 Then
                    If Not dtTrackableItem Is Nothing AndAlso dtTrackableItem.Rows.Count > 0 Then
                        If dtTrackableItem.Select("TrackableItemID=" & TrackableItemID).Length > 0 Then
                            Dim drTrackableItem As DataRow = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                            If drTrackableItem.ItemArray.Length > 0 Then
                                .Item("ActualCost") = IIf(IsDBNull(drTrackableItem("ActualCost")) = True, 0, drTrackableItem("ActualCost"))

                            End If


                        End If


                    End If

                Else
                    ' Lines with no trackable item use the cost price, which may already be the
                    ' connection-edit override, as their actual cost.
                    .Item("ActualCost") = .Item("CostPrice")

                End If

                'Update the trackable item
                '--------------------------
                If dRowOfToBeSoldProduct(0)("bTrackable") Then
                    If Not bReturn Then
                        ' On a sale, only item rows not yet attached to a detail line take this
                        ' line's ID and copy its cost, price, tax, discount and actual cost, so
                        ' this must run after those fields are set.
                        For Each dr As DataRow In dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID is null")
                            dr("SaleOrderDetailID") = .Item("SaleOrderDetailID")

                            dr("CostPrice") = .Item("CostPrice")
                            dr("SellingPrice") = .Item("SellingPrice")
                            dr("Tax") = .Item("TotalTax")
                            dr("Discount") = .Item("DiscountAmount")
                            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID

                            dr("ActualCost") = .Item("ActualCost")

                        Next


                    Else
                        ' On a return, item rows already attached to a detail line (ID > 0) are
                        ' re-pointed to this return line, and their prices are left as they were.
                        For Each dr As DataRow In dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID>0")
                            dr("SaleOrderDetailID") = .Item("SaleOrderDetailID")
                            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID

                        Next
                    End If
                End If
            End With

            ' The row has to be in the table before the recalculations below so that they include
            ' it.
            dtSaleOrderDetail.Rows.Add(drNew)

            ' Totals, gross profit and average cost are refreshed in this order after every added
            ' line.
            CalculateTotal()
            CalculateGP()
            InitializeAverageCost()

        Catch ex As Exception
            ' The exception is passed on so the caller decides how to report it.
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Errors from the commission calculation are shown in a message box instead of escaping the
    ''' event handler.
    ''' </summary>
    Private Sub lnkStaffCommission_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStaffCommission.LinkClicked
        Try
            Me.CalculateStaffCommission()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not the calculation fails, so a busy cursor is never left on the
            ' form.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product search as a modal dialog and uses what it returns to decide whether the
    ''' sale continues as a connection sale or as a plain product sale.
    ''' </summary>
    Private Sub btnProductBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductBrowse.Click
        'This function makes use of a user control which shows the Product and Device Browse function
        Try

            ' These are cleared first so that, if the dialog sets nothing, the form is left with
            ' no product, a connectability type of 0 and an empty trackable number rather than the
            ' previous choice.
            miProductID = 0
            miConnectabilityTypeID = 0
            sTrackableNo = ""

            ' The dialog gets the form's own tables and sale context, so rows it changes are the
            ' same ones AddItemRepairItemCost later reads and links.
            Dim frm As New frmProductSearch(dtTrackableItem, dtProductClassTracking, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, dtCreditCheck, drSaleCustomer)
            frm.FulFillmentSiteID = iFullfilmentSiteID
            frm.RetailSiteID = cSession.LogedInSiteID
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            ' The results are read after ShowDialog returns and before Dispose, while the dialog's
            ' properties are still available.
            miProductID = frm.ProductID
            miConnectabilityTypeID = frm.ConnectabilityTypeID
            sTrackableNo = frm.TrackableNumberProSearch

            bDirectRetailConnectionSale = frm.IsDirectRetailConnectionSale

            ' A chosen product of connectability type 2 or 3, picked as a direct retail connection
            ' sale, goes straight to network selection. The early return also skips the button
            ' refresh and the edit-product panel below.
            If Not miProductID = 0 And (miConnectabilityTypeID = 2 Or miConnectabilityTypeID = 3) And bDirectRetailConnectionSale Then
                frm.Dispose()
                ShowNetworkSelection(Nothing, False, Nothing)
                Return
            End If

            ' Buttons and the invoice and top-up checkboxes are refreshed only when the sale
            ' already has lines in dvSOD.
            If dvSOD.Count > 0 Then
                ChangeButtonState(True, True, True, True)
                InvoiceCheckBox()
                ETopupVoucherCheckBox()
            End If

            ' If an exception is raised earlier, this line is skipped and the error is shown
            ' through the common message box.
            frm.Dispose()
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try


        ' Runs even after an error in the block above. For product type 20, with voucher use
        ' allowed, it opens the edit-product band with the advanced bar expanded to a width of
        ' 257.
        If IsVoucherMeAllowed AndAlso tempProductTypeId = 20 Then
            nbarAdvanced.SetActiveBand(nvbndEditProduct)
            nvbndEditProduct.Visible = True
            nbarAdvanced.Collapsed = False
            nbarAdvanced.Width = 257
        End If

    End Sub
End Class
