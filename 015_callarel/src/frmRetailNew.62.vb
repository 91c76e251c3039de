' Covers several parts of the retail sale form: promotion pricing on sale order detail rows, a
' loyalty-details row queued into dsChanges, choosing a fulfillment site whose inventory is loaded
' into the session cache, and applying a kit fund amount as a discount. FulfillmentList binds the
' site combo with bInitialLoadOfFulfillmentSite raised, so the SelectedValueChanged handler
' ignores changes made during binding. A user's choice in that combo then sets iFullfilmentSiteID
' and calls GetSiteDataForFulfillmentSite, and the handler restores the previous site if loading
' fails. The grid row events lock the combo while the order has product lines.
Option Compare Text

Imports Calritro.View.Common
Imports callarel.mStrings
Imports callarel.mMessages
Imports callarel.mEnums
Imports Calritro.View.Common.Common
Imports calritro.cardtransaction
Imports System.Data.SqlClient

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Promotion World"
    ''' <summary>
    ''' Writes per-unit promotion values into a sale order detail row. The first block runs only if
    ''' the row has no promotion yet and adds to any existing discount. The second block runs only
    ''' when overriding and replaces the discount. Example: SellingPrice 100, existing
    ''' DiscountAmount 5, PromotionPrice 80 gives PromotionDiscount 20 and DiscountAmount 25. If the
    ''' row had no promotion and the override is set, both blocks run and the second leaves
    ''' DiscountAmount at 20.
    ''' </summary>
    Private Sub ApplyPromotionForTheSaleOrder(ByVal drSaleOrder As DataRow, ByVal drPromotion As DataRow, Optional ByVal OverRidePriviousPromotions As Boolean = False)
        ' A null Quantity counts as 0, so such rows are skipped. And evaluates both operands, so
        ' drSaleOrder("Quantity") is read even when a promotion is present.
        If IsDBNull(drSaleOrder("PromotionID")) And IIf(IsDBNull(drSaleOrder("Quantity")), 0, drSaleOrder("Quantity")) > 0 Then
            drSaleOrder("DiscountAmount") = drSaleOrder("DiscountAmount") + (drSaleOrder("SellingPrice") - drPromotion("PromotionPrice"))
            drSaleOrder("PromotionID") = drPromotion("PromotionID")
            drSaleOrder("PromotionDiscount") = (drSaleOrder("SellingPrice") - drPromotion("PromotionPrice"))

            ' The VAT exemption applies only when a customer is attached to the sale. Otherwise
            ' unit VAT is charged on the price net of discount and cash back redemption.
            If (iCustomerID <> 0 AndAlso bMarkAsVatExempt) Then
                drSaleOrder("TotalTax") = 0
            Else
                drSaleOrder("TotalTax") = mCommon.GetUnitVAT(drSaleOrder("SellingPrice") - (drSaleOrder("DiscountAmount") + IIf(IsDBNull(drSaleOrder("UnitCashBackRedemptionDiscount")), 0, drSaleOrder("UnitCashBackRedemptionDiscount"))), drSaleOrder("TaxRate"), 0, 0)
            End If
            ' Each unit amount is rounded to 2 places, halves away from zero, but TotalTax is
            ' added unrounded. The sum is per unit and is then multiplied by Quantity. Example:
            ' price 100, discount 25, no cash back or fee, tax T, quantity 2 gives (75 + T) * 2.
            drSaleOrder("Total") = (Math.Round(drSaleOrder("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drSaleOrder("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(drSaleOrder("UnitCashBackRedemptionDiscount")), 0, drSaleOrder("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(drSaleOrder("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drSaleOrder("TotalTax")) * drSaleOrder("Quantity")
        End If

        If OverRidePriviousPromotions And IIf(IsDBNull(drSaleOrder("Quantity")), 0, drSaleOrder("Quantity")) > 0 Then
            ' Assignment rather than addition, so any discount already on the line is discarded in
            ' favour of the promotion discount alone.
            drSaleOrder("DiscountAmount") = (drSaleOrder("SellingPrice") - drPromotion("PromotionPrice"))
            drSaleOrder("PromotionID") = drPromotion("PromotionID")
            drSaleOrder("PromotionDiscount") = (drSaleOrder("SellingPrice") - drPromotion("PromotionPrice"))
            If (iCustomerID <> 0 AndAlso bMarkAsVatExempt) Then
                drSaleOrder("TotalTax") = 0
            Else
                drSaleOrder("TotalTax") = mCommon.GetUnitVAT(drSaleOrder("SellingPrice") - (drSaleOrder("DiscountAmount") + IIf(IsDBNull(drSaleOrder("UnitCashBackRedemptionDiscount")), 0, drSaleOrder("UnitCashBackRedemptionDiscount"))), drSaleOrder("TaxRate"), 0, 0)
            End If
            drSaleOrder("Total") = (Math.Round(drSaleOrder("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drSaleOrder("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(drSaleOrder("UnitCashBackRedemptionDiscount")), 0, drSaleOrder("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(drSaleOrder("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drSaleOrder("TotalTax")) * drSaleOrder("Quantity")
        End If
    End Sub

    ''' <summary>
    ''' Re-applies promotions to every detail row with override set, for example after quantities
    ''' change. Select with CurrentRows skips deleted rows and returns an array, so changes
    ''' ApplyPromotions makes to the rows do not affect the loop.
    ''' </summary>
    Private Sub ReCalculateAndApplyPromotions()
        Dim drSaleOrderDetail As DataRow
        If dtSaleOrderDetail Is Nothing = False Then
            If dtSaleOrderDetail.Rows.Count > 0 Then
                Dim drSaleOrderDetails() As DataRow = dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For Each drSaleOrderDetail In drSaleOrderDetails
                    'if quantity of the item is changed overwrite
                    ApplyPromotions(drSaleOrderDetail, True)
                Next
            End If
        End If
    End Sub
#If False Then ' repeat of a member built from its fuller copy in another piece
    Public Property PromotionID() As Integer
    Public Property PromotionDiscount() As Decimal
    Public Property LoyaltyCardNumber() As String
#End If

#End Region

#Region "Popup loyalty"
    ''' <summary>
    ''' Builds a one-row tblLoyalyDetails table for the logged-in employee and the sale's customer.
    ''' Only the first element of each array is read, so both arrays must hold at least one row.
    ''' LoyaltyCardNumber is stored as the string "0".
    ''' </summary>
    Private Sub PopulateLoyaltyCardDetails(ByVal drLoyaltyItems() As DataRow, ByVal drLoyaltyGroup() As DataRow)

        Dim dtHasLoyaltyDetails As DataTable = New DataTable("tblLoyalyDetails")
        dtHasLoyaltyDetails.Columns.Add("HasLoyaltyDetails", Type.GetType("System.Boolean"))
        dtHasLoyaltyDetails.Columns.Add("EmployeeID", Type.GetType("System.Int32"))
        dtHasLoyaltyDetails.Columns.Add("TrackableItemID", Type.GetType("System.Int32"))
        dtHasLoyaltyDetails.Columns.Add("LoyaltyGroupID", Type.GetType("System.Int32"))
        dtHasLoyaltyDetails.Columns.Add("LoyaltyCardNumber", Type.GetType("System.String"))
        dtHasLoyaltyDetails.Columns.Add("CustomerID", Type.GetType("System.Int32"))
        dtHasLoyaltyDetails.Columns.Add("ProductID", Type.GetType("System.Int32"))

        Dim drLoyaltyDetails As DataRow
        drLoyaltyDetails = dtHasLoyaltyDetails.NewRow
        drLoyaltyDetails("HasLoyaltyDetails") = True
        drLoyaltyDetails("EmployeeID") = cSession.LogedInEmployeeID
        drLoyaltyDetails("TrackableItemID") = drLoyaltyItems(0)("TrackableItemID")
        drLoyaltyDetails("LoyaltyGroupID") = drLoyaltyGroup(0)("LoyaltyGroupID")
        drLoyaltyDetails("LoyaltyCardNumber") = 0
        drLoyaltyDetails("CustomerID") = drSaleCustomer("CustomerID")
        drLoyaltyDetails("ProductID") = drLoyaltyItems(0)("ProductID")
        dtHasLoyaltyDetails.Rows.Add(drLoyaltyDetails)

        ' Tables.Add would fail if dsChanges already held a table with this name, so later calls
        ' merge instead. With no primary key defined, each merge appends another row.
        If dsChanges.Tables.Contains("tblLoyalyDetails") Then
            dsChanges.Merge(dtHasLoyaltyDetails)
        Else
            dsChanges.Tables.Add(dtHasLoyaltyDetails)
        End If

    End Sub

    ''' <summary>
    ''' Checks right 1214 for the assigned sales person, or for the logged-in employee when
    ''' iSalePersonID is 0. Any exception from the check is rethrown to the caller.
    ''' </summary>
    Private Function HasLoyaltyDiscountEditRights() As Boolean
        Dim iRightID As Integer, blnValidateRight As Boolean
        Try
            iRightID = 1214
            blnValidateRight = frmUserRightsValidate.VerifyUserRight(iRightID, 2, CInt(IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)), True)
            If (blnValidateRight = True) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Private Sub nvbndPrintOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nvbndPrintOptions.Click


    End Sub

    Private Sub btnChangeWelcomeLetterTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region

    ''' <summary>
    ''' Shows the supplier response comments only on a virtual site and only when comments exist.
    ''' Option Compare Text makes the string test case-insensitive.
    ''' </summary>
    Private Sub lblSupplierRepondStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSupplierRepondStatus.Click
        If mSupResComments <> "" And mbVirtualSite = True Then
            mCommon.MsgBox(mSupResComments, MsgBoxStyle.Information, "salestar connect")
        End If
    End Sub

    ''' <summary>
    ''' Attaching a handler stops the grid from showing its default data error dialog. Because the
    ''' handler is empty, the errors are ignored.
    ''' </summary>
    Private Sub dgvCBPaymentTerm_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCBPaymentTerm.DataError
        Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The flag stays raised while the combo is bound and its value set, and Finally lowers it even
    ''' on failure. The logged-in site is selected only if it appears in the returned site list;
    ''' otherwise the value stays 0.
    ''' </summary>
    Private Sub FulfillmentList()
        Try
            bInitialLoadOfFulfillmentSite = True
            Dim dsSiteList As New DataSet
            dsSiteList = oWS.ActiveSiteList(0, cSession.DealerCode)
            If Not dsSiteList Is Nothing AndAlso Not dsSiteList.Tables("tblSite") Is Nothing Then
                With cboFulfillmentSite
                    .DataSource = dsSiteList.Tables("tblSite")
                    .DisplayMember = "Name"
                    .ValueMember = "SiteID"
                    .SelectedValue = 0
                End With
                Dim drSite() As DataRow = dsSiteList.Tables(0).Select("SiteID =" & cSession.LogedInSiteID)
                If Not drSite Is Nothing AndAlso drSite.Length > 0 Then
                    cboFulfillmentSite.SelectedValue = cSession.LogedInSiteID
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            bInitialLoadOfFulfillmentSite = False
        End Try
    End Sub

    ''' <summary>
    ''' Disables the fulfillment site combo once any product line is in the grid, so the site cannot
    ''' change while the order has lines.
    ''' </summary>
    Private Sub dgvProducts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvProducts.RowsAdded
        Try
            If dgvProducts.RowCount > 0 Then
                cboFulfillmentSite.Enabled = False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables the combo only when the last product line is removed.
    ''' </summary>
    Private Sub dgvProducts_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvProducts.RowsRemoved
        Try
            If dgvProducts.RowCount = 0 Then
                cboFulfillmentSite.Enabled = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for a site other than the logged-in one. Trackable items and inventory are fetched
    ''' when either cached table lacks current rows for that site, and locations are fetched only if
    ''' none are cached for it.
    ''' </summary>
    Private Sub GetSiteDataForFulfillmentSite()
        Dim sFulfillmentSiteName As String
        Try
            If iFullfilmentSiteID > 0 And Not iFullfilmentSiteID = cSession.LogedInSiteID Then
                sFulfillmentSiteName = IIf(IsNothing(cboFulfillmentSite.Text), "", cboFulfillmentSite.Text)
                If dtTrackableItem.Select("SiteID = " & iFullfilmentSiteID, Nothing, DataViewRowState.CurrentRows).Count = 0 OrElse dtInventory.Select("SiteID = " & iFullfilmentSiteID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                    If sFulfillmentSiteName <> "" Then
                        mCommon.MsgBox("Loading inventory details from " & sFulfillmentSiteName & ". Please wait", MsgBoxStyle.Information, "salestar connect")
                    End If
                    cSession.dsCache.Merge(oWS.TrackableItemList(iFullfilmentSiteID, 0, 0, 0, 0, cSession.DealerCode).Tables("tblTrackableItem"))
                    ' Merge may have added the table to the cache, so the form's references are
                    ' re-pointed at the cached tables.
                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")


                    cSession.dsCache.Merge(oWS.InventoryList(iFullfilmentSiteID, 0, cSession.DealerCode))
                    dtInventory = cSession.dsCache.Tables("tblInventory")

                End If

                'Get the location for the FulFillmentSite
                If cSession.LocationList.Tables(0).Select("SiteID = " & iFullfilmentSiteID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                    cSession.LocationList.Merge(oWS.SiteLocationList(iFullfilmentSiteID, cSession.DealerCode))
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Undoes the location part of a remote site selection by replacing all cached locations with
    ''' those of the logged-in site. The trackable item and inventory rows loaded for the other site
    ''' stay in dsCache.
    ''' </summary>
    Private Sub ClearSiteDataForFulfillmentSite()
        Try
            If iFullfilmentSiteID > 0 And Not cSession.LogedInSiteID = iFullfilmentSiteID Then
                cSession.LocationList.Tables("tblLocation").Clear()
                cSession.LocationList.Merge(oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode))
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Example: with logged-in site 3, picking site 7 stores 7 and loads its data. Picking 3 stores
    ''' 3 without loading anything. Picking the site already stored does nothing. Exceptions other
    ''' than load failures are swallowed, and the cursor is always restored.
    ''' </summary>
    Private Sub cboFulfillmentSite_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFulfillmentSite.SelectedValueChanged
        Try
            Me.Cursor = cSession.BusyMousePointer
            If bInitialLoadOfFulfillmentSite = False Then
                ' A null SelectedValue is read as 0 in each comparison.
                If IIf(IsNothing(cboFulfillmentSite.SelectedValue), 0, cboFulfillmentSite.SelectedValue) <> iFullfilmentSiteID And cSession.LogedInSiteID <> IIf(IsNothing(cboFulfillmentSite.SelectedValue), 0, cboFulfillmentSite.SelectedValue) Then
                    Dim iPreviousSiteID As Integer = iFullfilmentSiteID
                    iFullfilmentSiteID = cboFulfillmentSite.SelectedValue
                    Try
                        GetSiteDataForFulfillmentSite()
                    Catch ex As Exception
                        ' Resetting the combo raises this handler again. The stored ID already
                        ' equals the restored value by then, so no reload happens.
                        iFullfilmentSiteID = iPreviousSiteID
                        cboFulfillmentSite.SelectedValue = iPreviousSiteID
                        mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                    End Try
                ElseIf cSession.LogedInSiteID = IIf(IsNothing(cboFulfillmentSite.SelectedValue), 0, cboFulfillmentSite.SelectedValue) Then
                    iFullfilmentSiteID = cSession.LogedInSiteID
                End If
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub


    ''' <summary>
    ''' Order of checks: a kit fund product must exist, a customer must be selected, and the amount
    ''' may not exceed the balance. Text that fails to parse leaves the amount at 0. A positive
    ''' amount is spread across line discounts. A zero amount clears a kit fund discount applied
    ''' earlier, while a negative amount changes nothing.
    ''' </summary>
    Private Sub btnApplyKitfund_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApplyKitfund.Click
        Try
            If Not ValidateKitFundProduct() Then Exit Sub
            Decimal.TryParse(txtKitfundAmount.Text, dDecKitFundDiscountAmount)
            If iCustomerID = 0 Then
                mCommon.MsgBox("Please select customer", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dDecKitFundDiscountAmount > iIntitialKitFndBalance Then
                mCommon.MsgBox("Kit fund utilisation amount should be equal to or less than the kit fund balance", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If Not dDecKitFundDiscountAmount <= 0 Then
                AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, True)
            End If
            ' A nonzero TotalCashBackRedemptionDiscount on the first sale order row shows a
            ' discount is applied. Clearing must come before CalculateTotal and CalculateGP so the
            ' totals and margin are recomputed without it. dtSaleOrder must hold a row for this
            ' test.
            If dDecKitFundDiscountAmount = 0 And Not dtSaleOrder Is Nothing AndAlso IIf(IsDBNull(dtSaleOrder.Rows(0)("TotalCashBackRedemptionDiscount")), 0, dtSaleOrder.Rows(0)("TotalCashBackRedemptionDiscount")) <> 0 Then
                ClearKitFundDiscount()
                CalculateTotal()
                CalculateGP()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first product class with ProducttypeID 18 and passes only if dtProduct has at
    ''' least one product of that class. In either failing case the user sees the same message.
    ''' </summary>
    Private Function ValidateKitFundProduct() As Boolean
        Try
            Dim drKitFundProductClass() As DataRow
            Dim drKitFundProduct() As DataRow
            drKitFundProductClass = cSession.dsCache.Tables("tblProductClass").Select("ProducttypeID = 18")
            If drKitFundProductClass.Length > 0 Then
                drKitFundProduct = dtProduct.Select("ProductClassID = " & drKitFundProductClass(0)("ProductClassID"))
                If drKitFundProduct.Length > 0 Then
                    Return True
                Else
                    MessageBox.Show("Kit fund product is not available", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Else
                MessageBox.Show("Kit fund product is not available", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
