' Handles the replacement, refund and deposit parts of a repair order form. A scanned replacement
' code is resolved by ScanItem against the session cache, trying product code, then barcode, then
' the serial formats of trackable items. The result is then checked against user right 330 and the
' connection's exchange rules before charges are added. The replacement and refund handlers copy
' the order's RepairOrderCharges into a list, give each new charge a negative ObjectID below every
' existing one, rebind dgvSummary, write the array back and call CalculateTotal, in that order.
' The deposit buttons open the payment screen and mark items paid only when the paid amount
' matches the entered total.
Option Strict On
Option Explicit On

Imports Calritro.View.Common
Imports Calritro.View.Presenter

Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements RepairView.IRepairOrderView

#Region "Variables"



#End Region

    ''' <summary>
    ''' Runs when the customer replacement control reports a key release, and acts only on Enter
    ''' with a non-blank scan. SelectedNewTrackableItemID is the hand-off with ScanItem: it is
    ''' cleared before the scan and is non-zero afterwards only if the code matched a serial format,
    ''' in which case the trackable item screen is skipped.
    ''' </summary>
    Private Sub txtCustomerReplacementScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles customerReplacement.txtScanItemKeyUp

        If e.KeyCode <> Keys.Enter Then Exit Sub
        If TryCast(sender, TextBox).Text.Trim.Length = 0 Then Exit Sub
        ' Once a customer replacement trackable item is chosen for an item that already has a
        ' saved ObjectID, further scans are ignored.
        If CustomerItemReplacedTrackableItemID > 0 AndAlso Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).ObjectID > 0 Then
            Exit Sub
        End If

        ' A supplier replaced product without a trackable item ID cannot be matched by ID. Users
        ' lacking right 330 are stopped here, and others must confirm that they want to pick a
        ' different item instead.
        If SupplierItemReplacedProductID > 0 AndAlso SupplierItemReplacedTrackableItemID <= 0 Then

            If Not frmUserRightsValidate.VerifyUserRight(330, wsUserRightsAPI.iUserRights.iUserFullAcess, cSession.LogedInEmployeeID, True) Then
                System.Windows.Forms.MessageBox.Show("You need to save the order first, since the selected Supplier replaced item is newly added.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If System.Windows.Forms.MessageBox.Show("To scan and select the Supplier replaced item, you need to save the order. Do you want to continue with selecting a new item other than the Supplier replaced item?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
            End If

        End If

        Try
            ' Loads the trackable items for the supplier replaced product into the session cache
            ' so ScanItem can search them. Any failure here is ignored and the scan goes on with
            ' the cache as it was.
            Dim dsTemp = Common.Common.oWS.TrackableItemListWithTrackable( _
                              cSession.LogedInSiteID, _
                              0, _
                              SupplierItemReplacedProductID, _
                              2, _
                              SupplierItemReplacedTrackableItemID, _
                              True, _
                                    cSession.DealerCode)

            ' Merge keeps rows already cached, while the first load simply becomes the cache.
            If cSession.dsCache Is Nothing Then
                cSession.dsCache = dsTemp
            Else
                cSession.dsCache.Merge(dsTemp)
            End If
        Catch ex As Exception
        End Try

        Me.SelectedNewTrackableItemID = 0

        ' Passing the supplier replaced ID lets that one reserved item (ItemStatusID 2) match
        ' alongside the available items.
        Dim drScanItem As DataRow = ScanItem(TryCast(sender, TextBox).Text.Trim, True, Me.SupplierItemReplacedTrackableItemID)
        Try
            If Not drScanItem Is Nothing Then

                Dim iProductID As Integer = CInt(drScanItem.Item("ProductID"))
                Dim iProductClassID As Integer = CInt(drScanItem.Item("ProductClassID"))
                Dim sProductName As String = drScanItem.Item("ProductCode").ToString & " - " & drScanItem.Item("Name").ToString

                ' A serial match has already set SelectedNewTrackableItemID, so the selection
                ' screen opens only when the scan matched a product code or barcode.
                If Me.SelectedNewTrackableItemID > 0 OrElse Me.ShowTrackableItemScreen(iProductID, iProductClassID, sProductName, 0, 0, True, SupplierItemReplacedTrackableItemID) Then
                    ' Picking anything other than the supplier replaced item again needs right 330
                    ' and a confirmation.
                    If SupplierItemReplacedProductID > 0 AndAlso SupplierItemReplacedTrackableItemID > 0 AndAlso SupplierItemReplacedTrackableItemID <> SelectedNewTrackableItemID Then
                        If Not frmUserRightsValidate.VerifyUserRight(330, wsUserRightsAPI.iUserRights.iUserFullAcess, cSession.LogedInEmployeeID, True) Then
                            System.Windows.Forms.MessageBox.Show("You do not have permission to select a different item than the supplier replaced item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            If System.Windows.Forms.MessageBox.Show("The selected scanned item is different from the supplier replaced item, Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
                        End If

                    End If

                    ' Items tied to a sale order connection may be exchanged only for products
                    ' that CheckExchangeProductClass accepts for the original product, sale order
                    ' and connection.
                    If obROItems(Me.CurrentItemNo).SaleOrderID > 0 AndAlso obROItems(Me.CurrentItemNo).ConnectionID > 0 Then
                        If Not CheckExchangeProductClass(obROItems(Me.CurrentItemNo).ProductID, iProductID, obROItems(Me.CurrentItemNo).SaleOrderID, obROItems(Me.CurrentItemNo).ConnectionID) Then
                            System.Windows.Forms.MessageBox.Show("Selected item cannot be replaced with this connection." & vbCrLf & "Select another for replacement.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If

                    Dim strTranslatedName As String = ""
                    ' Reads the chosen trackable row from the cache. The replaced ID is stored
                    ' before the result is checked, so it is kept even when no row is found, and
                    ' in that case no charges are added.
                    Dim trds() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & Me.SelectedNewTrackableItemID)
                    Me.CustomerItemReplacedTrackableItemID = SelectedNewTrackableItemID
                    If Not trds Is Nothing AndAlso trds.Length > 0 Then

                        strTranslatedName = GetTrackableName(trds)

                        ' Sets the cached row to status 2, which ScanItem excludes unless that
                        ' exact ID is allowed, so the same unit is not offered again by a later
                        ' scan.
                        cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & Me.SelectedNewTrackableItemID)(0).Item("ItemStatusID") = 2
                        Me.CustomerItemReplacedLocationID = CInt(trds(0).Item("LocationID").ToString)

                        Me.CustomerItemReplacedProductID = iProductID
                        Me.CustomerItemReplacedDescription = drScanItem.Item("ProductCode").ToString & " : " & strTranslatedName
                        Me.CustomerItemReplacedSellingPriceText = cSession.CurrencySymbol & CDec(drScanItem.Item("SellingPrice")).ToString("N2")

                        presenter.UpdateProductCache(iProductID)

                        Dim oCurrentItem As wsRepairOrderAPI.RepairOrderItem = Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo)

                        Dim lCharges As List(Of wsRepairOrderAPI.RepairOrderCharge)

                        ' Charges are edited in a list copied from the array and written back as a
                        ' new array after the new charges are added.
                        If Me.RepairOrder.RepairOrderCharges Is Nothing Then
                            lCharges = New List(Of wsRepairOrderAPI.RepairOrderCharge)
                        Else
                            lCharges = Me.RepairOrder.RepairOrderCharges.ToList
                        End If

                        ' For an item from a sale order, a negative Model charge for the original
                        ' item's selling price is added first, crediting the return before the
                        ' replacement is charged.
                        If obROItems(Me.CurrentItemNo).SaleOrderID > 0 Then


                            Dim oChargForItem As New Common.wsRepairOrderAPI.RepairOrderCharge
                            ' The new ID is negative and below every existing ID. With no charges
                            ' it is -1; with IDs 15 and 22 it is min(-3, 14) = -3; with IDs -1 and
                            ' -2 it is min(-3, -3) = -3; with a single ID of -5 it is min(-2, -6)
                            ' = -6.
                            oChargForItem.ObjectID = Math.Min(-(lCharges.Count + 1), lCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                            oChargForItem.RepairOrderID = oCurrentItem.OwnerID
                            oChargForItem.RepairOrderItemID = oCurrentItem.ObjectID
                            oChargForItem.Product = New Common.wsRepairOrderAPI.Product
                            oChargForItem.Product.ObjectID = obROItems(Me.CurrentItemNo).ProductID
                            oChargForItem.Product.ProductCode = obROItems(Me.CurrentItemNo).ProductCode
                            ' Descriptions number items from one, so CurrentItemNo 0 appears as
                            ' item 1.
                            oChargForItem.Product.ProductDescription = Common.mCommon.TranslateText("Returning original for replacement of item", "") & " " & (Me.CurrentItemNo + 1).ToString & ": " & obROItems(Me.CurrentItemNo).ProductDescription & " (" & obROItems(Me.CurrentItemNo).ProductName & ")"

                            ' When chkExcludeVAT is ticked, every charge this form adds gets a tax
                            ' rate of zero.
                            If chkExcludeVAT.Checked Then
                                oChargForItem.TaxRate = 0
                            Else
                                oChargForItem.TaxRate = obROItems(Me.CurrentItemNo).TaxRate
                            End If

                            oChargForItem.TypeID = Common.wsRepairOrderAPI.iCharge.Model
                            ' The price is negated so the returned original reduces the order
                            ' total; for example, a selling price of 199.00 becomes -199.00.
                            oChargForItem.Price = (-1) * obROItems(Me.CurrentItemNo).SellingPrice
                            oChargForItem.Cost = obROItems(Me.CurrentItemNo).CostPrice

                            lCharges.Add(oChargForItem)
                        End If

                        Dim oCharg As New Common.wsRepairOrderAPI.RepairOrderCharge

                        ' This ID is computed after the optional return charge is added, so the
                        ' two new charges get distinct IDs, for example -1 and then -2 on an empty
                        ' list.
                        oCharg.ObjectID = Math.Min(-(lCharges.Count + 1), lCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                        oCharg.RepairOrderID = oCurrentItem.OwnerID
                        oCharg.RepairOrderItemID = oCurrentItem.ObjectID
                        oCharg.Product = New Common.wsRepairOrderAPI.Product
                        oCharg.Product.ObjectID = iProductID
                        oCharg.Product.ProductCode = drScanItem.Item("ProductCode").ToString
                        oCharg.Product.ProductDescription = Common.mCommon.TranslateText("Replacement of item", "") & " " & (Me.CurrentItemNo + 1).ToString & ": " & Me.CustomerItemReplacedDescription & " (" & drScanItem.Item("Name").ToString & ")"


                        If chkExcludeVAT.Checked Then
                            oCharg.TaxRate = 0
                        Else
                            ' The tax rate and both prices come from the scanned product row, and
                            ' the cost is recorded alongside the selling price.
                            oCharg.TaxRate = CDec(drScanItem.Item("taxrate"))
                        End If

                        oCharg.TypeID = Common.wsRepairOrderAPI.iCharge.ReplacedItem
                        oCharg.Price = CDec(drScanItem.Item("SellingPrice").ToString)
                        oCharg.Cost = CDec(drScanItem.Item("CostPrice").ToString)

                        lCharges.Add(oCharg)

                        ' The grid is rebound from the list before the array is replaced and
                        ' CalculateTotal runs, so the summary and the totals both include the new
                        ' charges.
                        dgvSummary.DataSource = GetChargesTable(lCharges)

                        'update charges array
                        Me.RepairOrder.RepairOrderCharges = lCharges.ToArray

                        'update totals
                        Me.CalculateTotal()

                        ' The scan box is cleared only when charges were added, so after any
                        ' earlier exit the typed code stays for another attempt.
                        TryCast(sender, TextBox).Text = ""
                    End If
                End If

            End If

        Catch ex As Exception
            ' Errors while building the charges are shown to the user rather than raised.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

    ''' <summary>
    ''' Resolves a scanned string to a product row from the session cache, trying an exact
    ''' ProductCode, then a barcode, then the serial format columns of trackable items. A code or
    ''' barcode match is returned only for a trackable product; otherwise the search moves on. It
    ''' returns Nothing after showing a message when nothing matches, or without a message when a
    ''' product cache refresh fails. Only a serial match sets SelectedNewTrackableItemID.
    ''' </summary>
    Private Function ScanItem(ByVal sScanItem As String, Optional bAllowRecerved As Boolean = False, Optional iTrackableItemIDAlowedFromReserved As Integer = 0, Optional locationID As Integer = 0, Optional supplierID As Integer = 0, Optional bLOanePhoneLocationsOnly As Boolean = False) As DataRow

        ' Every exit path resets the cursor, including the rethrow in the Catch block.
        Me.Cursor = Cursors.WaitCursor

        Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")
        Dim dtProductBarcode As DataTable = cSession.dsCache.Tables("tblProductBarcode")
        Dim dtTrackableItem As DataTable = cSession.dsCache.Tables("tblTrackableItem")
        Dim dtProductClassTracking As DataTable = cSession.dsCache.Tables("tblProductClassTracking")

        Try

            ' Single quotes are doubled so the input stays a literal inside DataTable.Select
            ' filters; for example, O'Neil becomes O''Neil.
            Dim sFilterValue As String = If(sScanItem, "").Replace("'", "''")
            Dim dr() As DataRow = Nothing
            dr = dtProduct.Select("ProductCode='" & sFilterValue & "'")

            If dr.Length <> 0 Then
                Dim iProductID As Integer = CInt(dr(0).Item("ProductID"))
                ' When UpdateProductCache reports failure, the function returns Nothing without
                ' showing a message.
                If Not mCommon.UpdateProductCache(iProductID) Then
                    Me.Cursor = Cursors.Default
                    Exit Function
                Else
                    ' Table references are read again after the refresh so that the following
                    ' Select calls use the tables the cache now holds.
                    dtProduct = cSession.dsCache.Tables("tblProduct")
                    dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                    dr = dtProduct.Select("ProductID=" & iProductID.ToString)

                    ' Only a trackable product returns here, and a non-trackable match falls
                    ' through to the barcode and serial searches.
                    If CBool(dr(0).Item("bTrackable")) Then
                        Me.Cursor = Cursors.Default
                        Return dr(0)
                    End If
                End If
            End If

            ' The barcode match follows the same refresh and trackable rules as the product code
            ' match.
            dr = dtProductBarcode.Select("Barcode='" & sFilterValue & "'")

            If dr.Length <> 0 Then
                Dim iProductID As Integer = CInt(dr(0).Item("ProductID"))
                If Not mCommon.UpdateProductCache(iProductID) Then
                    Me.Cursor = Cursors.Default
                    Exit Function
                Else
                    dtProduct = cSession.dsCache.Tables("tblProduct")
                    dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                    dr = dtProduct.Select("ProductID=" & iProductID.ToString)
                    Dim iProductClassID As Integer = CInt(dr(0).Item("ProductClassID"))
                    Dim sProductName As String = dr(0).Item("ProductCode").ToString & " - " & dr(0).Item("Name").ToString

                    If CBool(dr(0).Item("bTrackable")) Then
                        Me.Cursor = Cursors.Default
                        Return dr(0)
                    End If
                End If
            End If

            ' The list starts with 0 so the IN clause is never empty.
            Dim locationIDList As String = "0"

            If (bLOanePhoneLocationsOnly = True) Then
                'SELECT SITE PHONE LOAN LOCATIONS.

                'Limit the list of loan phones for each site through the site - location lookup. 
                Dim ds As DataSet = cSession.LocationList
                If ds.Tables("tblLocation") Is Nothing = False Then
                    ' Loan locations are limited to the logged-in site.
                    Dim locsForsite As DataRow() = ds.Tables("tblLocation").Select("SiteID=" & cSession.LogedInSiteID & "and IsLoanLocation=1")

                    If locsForsite.Length > 0 Then
                        For Each loc As DataRow In locsForsite
                            locationIDList += loc("LocationID").ToString() + ","
                        Next


                    End If
                End If

                ' Drops the trailing character. When no location was appended, this leaves an
                ' empty string, which is then reset to 0.
                locationIDList = locationIDList.Substring(0, locationIDList.Length - 1)
                If locationIDList = "" Then locationIDList = "0"

            End If

            'find S/N bar code
            Dim filterStr As String = ""

            ' Loan searches accept any item with status 1, while other searches also require
            ' isAvailableForSale.
            If bLOanePhoneLocationsOnly Then
                filterStr = "(ItemStatusID=1)"
            Else
                filterStr = "(ItemStatusID=1 and isAvailableForSale=True)"
            End If


            ' This replaces the filter above rather than adding to it. It allows status 1 items
            ' that are available for sale, or the single status 2 item whose ID was passed in.
            ' With an allowed ID of 0, only the available items can match, because IDs must also
            ' be positive.
            If bAllowRecerved Then
                filterStr = "TrackableItemID > 0 AND ((ItemStatusID=1 and isAvailableForSale=True) OR (ItemStatusID=2 AND TrackableItemID= " & iTrackableItemIDAlowedFromReserved & " ))"
            End If


            ' Location and supplier restrictions are appended to whichever filter was chosen.
            If bLOanePhoneLocationsOnly Then
                filterStr &= " AND LocationID IN(" & locationIDList & ")"
            End If

            If supplierID > 0 Then
                filterStr &= " AND SupplierID=" & supplierID.ToString
            End If
            Dim drTrackableItems() As DataRow = dtTrackableItem.Select(filterStr)

            For Each drTrackableItem As DataRow In drTrackableItems

                'get prudct codel from productitemID
                dr = dtProduct.Select("ProductID=" & drTrackableItem.Item("ProductID").ToString)
                If dr.Length <> 0 Then
                    Dim iProductClassID As Integer = CInt(dr(0).Item("ProductClassID"))
                    ' Restricts the tracking rows to the item's product class, so only that
                    ' class's formats are compared.
                    dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
                End If

                For Each irow As DataRowView In dtProductClassTracking.DefaultView

                    ' Each tracking row names a TrackableFormatID, and the item stores the value
                    ' for that format in a column named Format plus that ID, for example Format3
                    ' for ID 3. The stored text is compared exactly and case-sensitively with
                    ' sScanItem as passed in, not with the escaped filter value.
                    Dim strFormatName As String = IIf(IsDBNull(drTrackableItem("Format" & irow.Item("TrackableFormatID").ToString).ToString), "", drTrackableItem("Format" & irow.Item("TrackableFormatID").ToString).ToString).ToString

                    If strFormatName = sScanItem Then
                        Dim iProductID As Integer = CInt(drTrackableItem.Item("ProductID"))
                        ' Records which unit matched, and the caller treats a non-zero value as a
                        ' serial match.
                        Me.SelectedNewTrackableItemID = CInt(drTrackableItem("TrackableItemID"))

                        If Not mCommon.UpdateProductCache(iProductID) Then
                            Me.Cursor = Cursors.Default
                            Exit Function
                        End If
                        dtProduct = cSession.dsCache.Tables("tblProduct")
                        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
                        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                        dr = dtProduct.Select("ProductID=" & iProductID.ToString)

                        Me.Cursor = Cursors.Default
                        Return dr(0)
                    End If
                Next

            Next

            Me.Cursor = Cursors.Default
            ' The not-found message is shown here, so callers only need to check for Nothing.
            MsgBox("Item Not Found", MsgBoxStyle.Exclamation, "calritro connect")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' The cursor has already been restored when the exception is passed on to the caller.
            Throw ex
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Keeps a single refund charge per repair order item and updates it as the amount is typed.
    ''' Text that does not parse as a decimal leaves the charges unchanged.
    ''' </summary>
    Private Sub ctxtRefundAmountm_KeyUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles customerRefund.ctxtRefundAmountKeyUp

        ' Needs a loaded order with at least one item and a selected item index.
        If Not Me.RepairOrder Is Nothing AndAlso Not Me.RepairOrder.RepairOrderItems Is Nothing AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 AndAlso Me.CurrentItemNo >= 0 Then
            Dim cRefundAmount As Decimal
            If Decimal.TryParse(TryCast(sender, CurrencyTextBox).Text, cRefundAmount) Then
                Dim oCurrentItem As wsRepairOrderAPI.RepairOrderItem = Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo)

                Dim lCharges As List(Of wsRepairOrderAPI.RepairOrderCharge)
                If Me.RepairOrder.RepairOrderCharges Is Nothing Then
                    lCharges = New List(Of wsRepairOrderAPI.RepairOrderCharge)
                Else
                    lCharges = Me.RepairOrder.RepairOrderCharges.ToList
                End If
                'check if charge exists and update
                Dim bFound As Boolean = False
                ' An existing RefundItem charge matched by order ID and item ID has its price
                ' replaced, so repeated keystrokes never add duplicate refunds.
                For Each oCharge As wsRepairOrderAPI.RepairOrderCharge In lCharges
                    If oCharge.RepairOrderID = oCurrentItem.OwnerID AndAlso oCharge.RepairOrderItemID = oCurrentItem.ObjectID AndAlso oCharge.TypeID = wsRepairOrderAPI.iCharge.RefundItem Then
                        ' Refunds are stored as negative prices; for example, typing 25.50 gives
                        ' -25.50.
                        oCharge.Price = (-1) * cRefundAmount
                        bFound = True
                        Exit For
                    End If
                Next

                If Not bFound Then
                    Dim oCharg As New Common.wsRepairOrderAPI.RepairOrderCharge
                    ' Uses the same negative ID scheme as the replacement charges: below every
                    ' existing ID and at most -(count + 1).
                    oCharg.ObjectID = Math.Min(-(lCharges.Count + 1), lCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                    oCharg.RepairOrderID = oCurrentItem.OwnerID
                    oCharg.RepairOrderItemID = oCurrentItem.ObjectID
                    oCharg.Product = New Common.wsRepairOrderAPI.Product
                    oCharg.Product.ObjectID = obROItems(Me.CurrentItemNo).ProductID
                    oCharg.Product.ProductCode = obROItems(Me.CurrentItemNo).ProductCode
                    oCharg.Product.ProductDescription = Common.mCommon.TranslateText("Refund of item", "") & " " & (Me.CurrentItemNo + 1).ToString & ": " & obROItems(Me.CurrentItemNo).ProductDescription & " (" & obROItems(Me.CurrentItemNo).ProductName & ")"

                    If chkExcludeVAT.Checked Then
                        oCharg.TaxRate = 0
                    Else
                        oCharg.TaxRate = obROItems(Me.CurrentItemNo).TaxRate
                    End If

                    oCharg.TypeID = Common.wsRepairOrderAPI.iCharge.RefundItem
                    oCharg.Price = (-1) * cRefundAmount
                    oCharg.Cost = obROItems(Me.CurrentItemNo).CostPrice
                    lCharges.Add(oCharg)
                End If

                ' The grid, the charge array and the totals are updated on every parsed keystroke,
                ' whether a charge was added or changed.
                dgvSummary.DataSource = GetChargesTable(lCharges)

                'update charges array
                Me.RepairOrder.RepairOrderCharges = lCharges.ToArray

                'update totals
                Me.CalculateTotal()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Pays back the loan phone return deposit through the payment screen, passing the amount as a
    ''' negative value.
    ''' </summary>
    Private Sub btnReturnDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnDeposit.Click
        If Me.ctxtTotalReturnDeposit.Text.Trim <> "" AndAlso Decimal.Parse(Me.ctxtTotalReturnDeposit.Text) > 0 Then
            If CallPaymentScreen(-1 * Decimal.Parse(Me.ctxtTotalReturnDeposit.Text)) Then
                ' Comparing squares ignores the sign, so a payment row of -20.00 matches an
                ' entered 20.00 because both square to 400.00. Both values are compared after
                ' formatting to two decimals.
                If (Decimal.Parse(Payment.Rows(0)("Amount").ToString) * Decimal.Parse(Payment.Rows(0)("Amount").ToString())).ToString("N2") = (Decimal.Parse(Me.ctxtTotalReturnDeposit.Text) * Decimal.Parse(Me.ctxtTotalReturnDeposit.Text)).ToString("N2") Then
                    ' Every item that carries a return deposit is flagged as paid. The form-level
                    ' flag and the payment built from the Payment table are set only when the
                    ' form's own LoanPhoneReturnDeposit is positive.
                    For Each oRepairOrderItem As Common.wsRepairOrderAPI.RepairOrderItem In Me.RepairOrder.RepairOrderItems
                        If oRepairOrderItem.LoanPhoneReturnDeposit > 0 Then
                            oRepairOrderItem.IsDepositReturnPaid = True
                        End If
                    Next


                    If Me.LoanPhoneReturnDeposit > 0 Then

                        Me.IsDepositReturnPaid = True
                        Me.ReturnDipositPayment = GetPaymentFromTable(Payment, Me.PaymentCard, Me.PaymentVoucher)
                    End If

                    ' Resets the entered total to zero with two decimals, so a second click does
                    ' nothing.
                    Me.ctxtTotalReturnDeposit.Text = FormatNumber(Decimal.Round(0), 2)

                Else
                    MsgBox("You cannot return this amount.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the loan phone deposit through the payment screen as a positive amount.
    ''' </summary>
    Public Sub btnAcceptDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptDeposit.Click


        If Me.ctxtTotalDeposit.Text.Trim <> "" AndAlso Decimal.Parse(Me.ctxtTotalDeposit.Text) > 0 Then
            If CallPaymentScreen(Decimal.Parse(Me.ctxtTotalDeposit.Text)) Then


                ' Requires at least one payment row, and the first row's amount must match the
                ' entered total by the same squared, two-decimal comparison used for the return
                ' deposit; for example, 50 and 50 both square to 2500.
                If Not Payment Is Nothing AndAlso Not Payment.Rows.Count <= 0 AndAlso (Decimal.Parse(Payment.Rows(0)("Amount").ToString) * Decimal.Parse(Payment.Rows(0)("Amount").ToString())).ToString("N2") = (Decimal.Parse(Me.ctxtTotalDeposit.Text) * Decimal.Parse(Me.ctxtTotalDeposit.Text)).ToString("N2") Then
                    ' Each item with a loan phone deposit is marked paid. The form-level flag and
                    ' the payment record are set only when the form's own LoanPhoneDeposit is
                    ' positive.
                    For Each oRepairOrderItem As Common.wsRepairOrderAPI.RepairOrderItem In Me.RepairOrder.RepairOrderItems
                        If oRepairOrderItem.LoanPhoneDeposit > 0 Then
                            oRepairOrderItem.IsDepositPaid = True
                        End If
                    Next


                    If Me.LoanPhoneDeposit > 0 Then

                        Me.IsDepositPaid = True
                        Me.DipositPayment = GetPaymentFromTable(Payment, Me.PaymentCard, Me.PaymentVoucher)
                    End If

                    Me.ctxtTotalDeposit.Text = FormatNumber(Decimal.Round(0), 2)

                Else
                    ' Shown when no payment row exists or when its amount differs from the entered
                    ' total.
                    MsgBox("You cannot accept this amount.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        End If
    End Sub

End Class
