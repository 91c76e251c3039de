' Handles the repair order form's buttons for continuing to a sale order, adding a scanned item,
' checking out with payment, opening prior sales, picking a loan item and removing a customer
' replacement item. The handlers share the form's state: RepairOrder and obRepairOrder, the
' CurrentItemNo index, and the Selected/Added fields that search screens and helpers fill in
' before a handler reads them. Saving, validation, reloading and checkout go through the
' presenter, and the handlers then enable or disable controls to match the order's new state. Most
' handlers catch exceptions and show the message in a message box.
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.Common
Imports System.Windows.Forms
Imports Calritro.View.Common.cDataUtil
Imports Calritro.View.RepairView
Imports Calritro.View.Common.cEnums
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.wsRepairOrderAPI

Partial Public Class frmRepairOrder
    Inherits frmBase
    Implements IRepairOrderView

    ''' <summary>
    ''' Saves the order, hands it to CallSaleOrder, and once the sale order action completes,
    ''' reloads the order, flags items with customer actions, saves a second time and locks item
    ''' entry.
    ''' </summary>
    Private Sub btnContinueToSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinueToSO.Click
        Try
            ' Needs an order with at least one item, a valid current item index and at least one
            ' charge; otherwise the warning at the end is shown.
            If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso CurrentItemNo >= 0 AndAlso Not RepairOrder.RepairOrderCharges Is Nothing AndAlso RepairOrder.RepairOrderCharges.Length > 0 Then
                If DialogResult.Yes = MessageBox.Show("Repair order will be saved with 'Continue to SO' option. Do you want to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                    ' Token printing is switched off for this save, and the user's choice is
                    ' restored whether or not the save succeeds.
                    Dim bOldPrintTokenvalue As Boolean = chkPrintToken.Checked
                    chkPrintToken.Checked = False
                    ' btnSave_Click is called as a function here; a False result means the save
                    ' did not go through, so the sale order step is skipped.
                    If Not btnSave_Click(btnContinueToSO, New System.EventArgs) Then
                        chkPrintToken.Checked = bOldPrintTokenvalue
                        Exit Sub
                    Else
                        chkPrintToken.Checked = bOldPrintTokenvalue
                    End If
                Else
                    Exit Sub
                End If

                ' CallSaleOrder reports its result through bSaleOrderActionComplete rather than a
                ' return value.
                CallSaleOrder()

                If bSaleOrderActionComplete Then
                    ' The saved order's ID is stored in iRepairOrderID before presenter.OnSelect
                    ' runs, so the reload works from the order just saved.
                    iRepairOrderID = obRepairOrder.ObjectID
                    presenter.OnSelect()

                    ' Walks the reloaded items: a replacement with a real product is marked
                    ' invoiced, which also disables removing it.
                    For Each roi As RepairOrderItem In RepairOrder.RepairOrderItems
                        If roi.IsCustomerItemReplaced AndAlso roi.CustomerItemReplacedProduct.ObjectID > 0 Then
                            roi.IsInvoicedForCustomerItemReplaced = True
                            Me.customerReplacement.btnRemoveSelected.Enabled = False
                        End If
                        ' The Then branch is empty, so the Else runs when the item was replaced,
                        ' refunded or returned to the customer, i.e. when any customer action was
                        ' taken.
                        If (Not roi.IsCustomerItemReplaced AndAlso Not roi.IsCustomerRefunded) AndAlso Not roi.IsItemReturedToCustomer Then
                        Else : roi.IsCheckOutAfterCustomerActionTaken = True
                        End If
                    Next

                    ' btnCheckout_Click reads this flag to keep the add-item controls disabled
                    ' later.
                    RepairOrder.IsCheckedOutOnce = True

                    ' The second save stores the flags set above; its result is not checked.
                    btnSave_Click(btnContinueToSO, New System.EventArgs)
                    btnAddItem.Enabled = False
                    btnSearchItem.Enabled = False
                    txtScanItem.Enabled = False
                    chkExcludeVAT.Enabled = False

                    ' Rebinds the summary grid, using an empty charge list when the order has no
                    ' charges so the grid still gets a table.
                    If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso CurrentItemNo >= 0 AndAlso Not RepairOrder.RepairOrderCharges Is Nothing Then
                        dgvSummary.DataSource = GetChargesTable(RepairOrder.RepairOrderCharges.ToList)
                    Else
                        dgvSummary.DataSource = GetChargesTable(New List(Of Common.wsRepairOrderAPI.RepairOrderCharge))
                    End If

                    ' Totals are recalculated after the grid is rebound.
                    CalculateTotal()
                End If

            Else
                MsgBox("Please save the order with at least one item charge to Continue to SO", MsgBoxStyle.Exclamation, "calritro connect")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Adds an item from the scan box. If ScanItem resolves the text to a product row, a trackable
    ''' item is found or chosen and added through AddROITems; otherwise AddProductItem handles the
    ''' text and may leave an item in AddedTrackableItem.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click

        Me.Cursor = Cursors.WaitCursor

        Try
            ' With blank text the scan step is skipped and control goes straight to
            ' AddProductItem.
            If Not String.IsNullOrEmpty(txtScanItem.Text.Trim) Then

                'If product items with trackable non initialized added
                SelectedNewTrackableItemID = 0

                'checks if item is a trackable item
                Dim row As DataRow = ScanItem(txtScanItem.Text.Trim, False, 0, 0, 0, False)

                ' Once a row is found the handler always exits at the end of this branch, even if
                ' no item ends up being added.
                If Not row Is Nothing Then
                    Dim iProductID As Integer = CInt(row("ProductID"))
                    Dim iProductClassID As Integer = CInt(row("ProductClassID"))
                    Dim sProductDescription As String = row("ProductCode").ToString & " - " & row("Name").ToString

                    Me.Cursor = Cursors.Default

                    ' OrElse short-circuits: when ScanItem already set SelectedNewTrackableItemID,
                    ' the trackable screen is skipped; otherwise that screen must return True, and
                    ' the ID is then read from SelectedNewTrackableItemID.
                    If SelectedNewTrackableItemID > 0 OrElse (SelectedNewTrackableItemID <= 0 AndAlso ShowTrackableItemScreen(iProductID, iProductClassID, sProductDescription, 0, 0, False, 0)) Then
                        Me.Cursor = Cursors.WaitCursor

                        Dim sTrackableName As String = ""
                        ' The trackable item is looked up in the session cache; if no row matches,
                        ' nothing is added and the scan text is kept.
                        Dim dr() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)
                        If Not dr Is Nothing AndAlso dr.Length > 0 Then
                            sTrackableName = GetTrackableName(dr)

                            Dim alAddItems As New List(Of SaleSearchWithItemResult)
                            Dim itemResult As SaleSearchWithItemResult

                            itemResult = New SaleSearchWithItemResult
                            itemResult.ProductID = iProductID
                            itemResult.TrackableNo = sTrackableName
                            itemResult.ProductCode = row("ProductCode").ToString
                            itemResult.ProductName = row("Name").ToString
                            itemResult.ProductDescription = sProductDescription

                            ' The product cache is refreshed for this product before the item is
                            ' added to the order.
                            presenter.UpdateProductCache(iProductID)

                            alAddItems.Add(itemResult)
                            AddROITems(alAddItems)
                            txtScanItem.Text = ""

                        End If

                    End If

                    ' Exit Sub stops the AddProductItem fallback below from running for text that
                    ' already matched a row.
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If

            End If

            Me.Cursor = Cursors.Default

            ' The cursor is set to default before AddProductItem and back to wait after it.
            AddProductItem(txtScanItem.Text.Trim, 0, 22, False, 0, False)

            Me.Cursor = Cursors.WaitCursor

            ' AddedTrackableItem is used once and then cleared, so a later click cannot add the
            ' same item again.
            If Not AddedTrackableItem Is Nothing Then
                Dim alAddItems As New List(Of SaleSearchWithItemResult)
                alAddItems.Add(AddedTrackableItem)

                AddROITems(alAddItems)

                txtScanItem.Text = ""
                AddedTrackableItem = Nothing
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Checks out the order: shift check, loan deposit rights, total of charges not yet on a sale
    ''' order, validation, payment, then presenter.OnCheckout, followed by control locking and
    ''' optional printing.
    ''' </summary>
    Private Sub btnCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckout.Click

        Try
            Dim iSessionShiftID As Integer = 0

            ' The session shift is only read for single-shift sites; otherwise iSessionShiftID
            ' stays 0, so the check below passes only when iSiteShiftID is also 0.
            If cSession.bSingleShiftForSite Then
                iSessionShiftID = cSession.ShiftID(True)
            End If

            ' A session shift of 0 stops checkout; a higher session shift ID replaces
            ' iSiteShiftID; a lower non-zero one passes with iSiteShiftID unchanged.
            If iSessionShiftID <> iSiteShiftID Then
                If iSessionShiftID = 0 Then
                    Me.Cursor = Cursors.Default
                    MsgBox("The shift is already closed for the site at one of the other workstations.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                ElseIf iSessionShiftID > iSiteShiftID Then
                    iSiteShiftID = iSessionShiftID
                End If
            End If

            Dim decTotal As Decimal = 0.0

            Dim bValidUserAllowedToIssueLoanPhoneWithoutDeposit As Boolean = frmUserRightsValidate.VerifyUserRight(cEnums.UserRight.IssueLoanPhoneWithoutDeposit, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, False)

            ' The current item is checked through the form's loan properties, while every other
            ' item is checked through its stored RepairOrderItem; any loan item without a deposit
            ' blocks checkout unless the user has the right.
            For iItem As Integer = 0 To obRepairOrder.RepairOrderItems.Length - 1
                If CurrentItemNo = iItem Then
                    If IsLoanPhoneIssued AndAlso LoanPhoneProductID > 0 AndAlso LoanPhoneDeposit <= 0 AndAlso Not bValidUserAllowedToIssueLoanPhoneWithoutDeposit Then
                        Me.Cursor = Cursors.Default
                        ' The message names the item by product code and its first trackable
                        ' number, and it is shown through ValidationMessage.
                        ValidationMessage = "You are not allowed to issue loan item without a deposit :" & Environment.NewLine & obRepairOrder.RepairOrderItems(CurrentItemNo).Product.ProductCode & " - " & obRepairOrder.RepairOrderItems(CurrentItemNo).TrackableItem.TrackableItemNumbers(0).TrackableNumber
                        Exit Sub
                    End If
                Else
                    Dim roi As RepairOrderItem = obRepairOrder.RepairOrderItems(iItem)
                    If roi.IsLoanPhoneIssued AndAlso Not roi.LoanPhoneProduct Is Nothing AndAlso roi.LoanPhoneProduct.ObjectID > 0 AndAlso roi.LoanPhoneDeposit <= 0 AndAlso Not bValidUserAllowedToIssueLoanPhoneWithoutDeposit Then
                        Me.Cursor = Cursors.Default
                        ValidationMessage = "You are not allowed to issue loan item without a deposit :" & Environment.NewLine & roi.Product.ProductCode & " - " & roi.TrackableItem.TrackableItemNumbers(0).TrackableNumber
                        Exit Sub
                    End If
                End If
            Next

            ' Only charges with SaleOrderDetailID <= 0 are summed. Price and tax are each rounded
            ' to 2 places, e.g. price 9.99 at 20% gives 9.99 + round(1.998) = 9.99 + 2.00 = 11.99.
            For Each roc As RepairOrderCharge In obRepairOrder.RepairOrderCharges
                If roc.SaleOrderDetailID <= 0 Then
                    decTotal += Decimal.Round(roc.Price, 2) + (Decimal.Round(roc.Price * (roc.TaxRate / 100), 2))
                End If
            Next

            ' Current item details are saved into the order first, so ValidateSave checks the
            ' latest values.
            presenter.OnSaveCurrentItemDetails()

            Dim sResult As String = presenter.ValidateSave

            If String.IsNullOrEmpty(sResult) = True Then

                ' A total that rounds to zero skips the payment screen entirely.
                If Decimal.Round(decTotal, 2) <> 0 Then
                    If CallPaymentScreen(Decimal.Round(decTotal, 2)) Then
                        ' Only the first payment row is compared, and the squares of both amounts
                        ' are compared at N2, so the sign is ignored, e.g. a total of -15.00 and a
                        ' payment of 15.00 both give 225.00.
                        If Not Payment Is Nothing AndAlso Payment.Rows.Count > 0 AndAlso (Decimal.Parse(Payment.Rows.Item(0).Item("Amount").ToString) * Decimal.Parse(Payment.Rows.Item(0).Item("Amount").ToString)).ToString("N2") = (Decimal.Round(decTotal, 2) * Decimal.Round(decTotal, 2)).ToString("N2") Then
                            OrderPayment = GetPaymentFromTable(Me.Payment, Me.PaymentCard, Me.PaymentVoucher)
                        Else
                            ' A payment that does not match the total is accepted only for users
                            ' with the CheckOutWithoutPayment right.
                            If frmUserRightsValidate.VerifyUserRight(cEnums.UserRight.CheckOutWithoutPayment, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, False) Then
                                OrderPayment = GetPaymentFromTable(Me.Payment, Me.PaymentCard, Me.PaymentVoucher)
                            Else
                                Me.Cursor = Cursors.Default
                                MessageBox.Show("You do not have permission to checkout the repair order without accepting/refunding the full payment.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                    Else
                        ' Closing the payment screen without payment stops checkout.
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Please make the payment to checkout the order", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                Me.Cursor = Cursors.WaitCursor

                ' Everything below runs only when presenter.OnCheckout returns True.
                If presenter.OnCheckout Then
                    ' For a saved current item, removal is disabled and its supplier credit note,
                    ' despatch reference and supplier replacement details are copied into the
                    ' form's fields.
                    If obRepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
                        btnRemoveItem.Enabled = False

                        If obRepairOrder.RepairOrderItems(CurrentItemNo).IsSupplierCredited AndAlso Not obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote Is Nothing AndAlso obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.ObjectID > 0 Then
                            SupplierReturnReference = obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.InvoiceReference
                            SupplierReturnDespatchRef = obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierReturnDespatchRef
                        End If
                        If Not obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote Is Nothing AndAlso obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.ObjectID > 0 Then
                            SupplierCreditNoteID = CInt(obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.ObjectID)
                        End If
                        If Not obRepairOrder.RepairOrderItems(CurrentItemNo).ExternalRepairSupplier Is Nothing AndAlso obRepairOrder.RepairOrderItems(CurrentItemNo).ExternalRepairSupplier.ObjectID > 0 Then
                            If Not obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierItemReplacedTrackableItem Is Nothing Then
                                SupplierItemReplacedTrackableItemID = CInt(obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierItemReplacedTrackableItem.ObjectID)
                            End If
                        End If

                        Me.IsAllowToIssueNewLoanItem = obRepairOrder.RepairOrderItems(CurrentItemNo).IsAllowToIssueNewLoanItem
                    Else
                        btnRemoveItem.Enabled = True
                    End If

                    ' Once the order has been checked out once, item entry stays locked; otherwise
                    ' it is re-enabled and VAT exemption follows the user's right, except that it
                    ' is disabled for a VAT-exempt customer.
                    If Not RepairOrder Is Nothing Then
                        If RepairOrder.IsCheckedOutOnce Then
                            btnAddItem.Enabled = False
                            btnSearchItem.Enabled = False
                            txtScanItem.Enabled = False
                            chkExcludeVAT.Enabled = False
                        Else
                            btnAddItem.Enabled = True
                            btnSearchItem.Enabled = True
                            txtScanItem.Enabled = True
                            chkExcludeVAT.Enabled = frmUserRightsValidate.VerifyUserRight(cEnums.UserRight.VATExemption, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, False)
                            If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                                chkExcludeVAT.Enabled = False
                            Else
                                chkExcludeVAT.Enabled = frmUserRightsValidate.VerifyUserRight(cEnums.UserRight.VATExemption, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, False)
                            End If
                        End If
                    End If

                    DisableAfterSave()
                    dgvSummary.DataSource = GetChargesTable(obRepairOrder.RepairOrderCharges.ToList)
                    CalculateTotal()
                    Me.Cursor = Cursors.Default

                    ' The print flags apply once and are cleared after printing.
                    If IsNeededToPrintInvoiceWithoutCustomizable Then
                        Me.Cursor = Cursors.WaitCursor
                        PrintInvoiceDirect(obRepairOrder.SaleOrder.SaleInvoiceID)
                        IsNeededToPrintInvoiceWithoutCustomizable = False
                    End If

                    If IsNeededToPrintTokenWithoutCustomizable Then
                        Me.Cursor = Cursors.WaitCursor
                        PrintRepairToken(presenter.GetDataForTokenPrint(obRepairOrder.ObjectID))
                        IsNeededToPrintTokenWithoutCustomizable = False
                    End If

                    ' If the current item already has a repair charge, cost editing is disabled on
                    ' the in-house or external panel, whichever matches IsRepairInHouse; the first
                    ' matching charge ends the loop.
                    For Each roc As RepairOrderCharge In RepairOrder.RepairOrderCharges
                        If roc.RepairOrderID = RepairOrder.RepairOrderItems(CurrentItemNo).OwnerID AndAlso roc.RepairOrderItemID = RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID AndAlso roc.TypeID = Enums.RepairChargeType.Repair_Charge Then
                            If Me.IsRepairInHouse Then
                                Me.itemReceiveFromCustomer.inhouseRepair.ctxtCost.Enabled = False
                                Me.itemReceiveFromCustomer.inhouseRepair.btnApply.Enabled = False
                                Me.itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Enabled = False
                            Else
                                Me.itemReceiveFromCustomer.externalRepair.ctxtCost.Enabled = False
                                Me.itemReceiveFromCustomer.externalRepair.btnApply.Enabled = False
                                Me.itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Enabled = False
                            End If
                            Exit For
                        End If
                    Next

                    ' The replacement remove button is enabled only while the current item's
                    ' replacement has not been invoiced.
                    If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso CurrentItemNo >= 0 Then
                        If RepairOrder.RepairOrderItems(CurrentItemNo).IsInvoicedForCustomerItemReplaced Then
                            Me.customerReplacement.btnRemoveSelected.Enabled = False
                        Else
                            Me.customerReplacement.btnRemoveSelected.Enabled = True
                        End If
                    End If
                End If

            Else
                Me.Cursor = Cursors.Default
                ' A non-empty ValidateSave result is shown through ValidationMessage, and nothing
                ' is checked out.
                ValidationMessage = sResult
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the sale search for this customer, searching by CustomerName when CustomerTypeID is
    ''' "2" and by LastName otherwise.
    ''' </summary>
    Private Sub lnklblNoOfPreviousSales_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblNoOfPreviousSales.LinkClicked
        If CustomerID > 0 AndAlso Not drSaleCustomer Is Nothing Then
            If drSaleCustomer("CustomerTypeID").ToString = "2" Then
                CallSaleSearch(drSaleCustomer("CustomerName").ToString)
            Else
                CallSaleSearch(drSaleCustomer("LastName").ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a loan item. If a loan product is already set on a saved current item,
    ''' nothing happens; otherwise the chosen trackable item is reserved in the cache and copied
    ''' into the loan fields.
    ''' </summary>
    Private Sub btnIssueLoanItemSearchItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles issueLoanItem.btnSearchItemClick

        If LoanPhoneProductID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then

        Else
            ' Both selections are cleared before the search, so values left from an earlier search
            ' are not mistaken for a new pick.
            SelectedNewTrackableItemID = 0
            SelectedNewProductID = 0

            CallProductSearch(0, 0, False, 0, True)

            Try

                ' Nothing changes unless the search returned both a product and a trackable item.
                If SelectedNewTrackableItemID > 0 AndAlso SelectedNewProductID > 0 Then
                    Dim iSelectedNewProductID As Integer = SelectedNewProductID
                    Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iSelectedNewProductID)
                    ' dr(0) expects the product row in the cache; if it is missing, the exception
                    ' is caught and shown below.
                    Dim iProductClassID As Integer = CInt(dr(0)("ProductClassID"))
                    Dim sProductDescription As String = dr(0)("ProductCode").ToString & " - " & dr(0)("Name").ToString
                    Dim sTrackableName As String = ""

                    Dim drTrackable() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)
                    ' LoanPhoneTrackableItemID is set before the cache lookup, so it holds the
                    ' pick even if no trackable row is found.
                    LoanPhoneTrackableItemID = SelectedNewTrackableItemID

                    If Not drTrackable Is Nothing AndAlso drTrackable.Length > 0 Then
                        sTrackableName = GetTrackableName(drTrackable)

                        ' Marks the cached trackable row as ReservedLoan, so the local cache shows
                        ' the item as reserved.
                        cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)(0)("ItemStatusID") = CInt(cEnums.ItemStatus.ReservedLoan)

                        LoanPhoneLocationID = CInt(drTrackable(0)("LocationID").ToString)
                        LoanPhoneProductID = iSelectedNewProductID
                        LoanPhoneDescription = dr(0)("ProductCode").ToString & " : " & sTrackableName

                        ' The price text is the session currency symbol followed by the selling
                        ' price at N2.
                        LoanPhoneSellingPriceText = cSession.CurrencySymbol & CDec(dr(0)("SellingPrice")).ToString("N2")
                        presenter.UpdateProductCache(iSelectedNewProductID)
                    End If

                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, clears the customer replacement fields on the form and removes the
    ''' current item's CustomerItemReplaced and CustomerItemReplacedLabour charges from the order.
    ''' </summary>
    Private Sub btnCustomerReplacementItemRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles customerReplacement.btnRemoveSelectedClick
        Try
            If CustomerItemReplacedTrackableItemID > 0 AndAlso DialogResult.Yes = MessageBox.Show("Are you sure you want to remove this item?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                CustomerItemReplacedTrackableItemID = 0
                CustomerItemReplacedLocationID = 0
                CustomerItemReplacedProductID = 0
                CustomerItemReplacedDescription = ""
                CustomerItemReplacedSellingPriceText = ""

                Dim roi As RepairOrderItem = RepairOrder.RepairOrderItems(CurrentItemNo)
                Dim lstROCF As List(Of RepairOrderCharge)
                If RepairOrder.RepairOrderCharges Is Nothing Then
                    lstROCF = New List(Of RepairOrderCharge)
                Else
                    lstROCF = RepairOrder.RepairOrderCharges.ToList
                End If

                ' Both IDs stay -1 when the item has no charge of that type.
                Dim iCustomerItemReplacedItemChargeID As Long = -1
                Dim iCustomerItemReplacedLabourChargeID As Long = -1

                ' If more than one charge of a type matches, the last one found wins.
                For Each roic As RepairOrderCharge In lstROCF
                    If roic.RepairOrderItemID = roi.ObjectID AndAlso roic.TypeID = cEnums.RepairChargeTypes.CustomerItemReplaced Then
                        iCustomerItemReplacedItemChargeID = roic.ObjectID
                    End If
                    If roic.RepairOrderItemID = roi.ObjectID AndAlso roic.TypeID = cEnums.RepairChargeTypes.CustomerItemReplacedLabour Then
                        iCustomerItemReplacedLabourChargeID = roic.ObjectID
                    End If
                Next

                ' The edited list is written back to obRepairOrder and shown in the summary grid.
                Dim lstROC As List(Of RepairOrderCharge) = obRepairOrder.RepairOrderCharges.ToList
                lstROC.RemoveAll(Function(c) c.ObjectID = iCustomerItemReplacedItemChargeID)
                lstROC.RemoveAll(Function(c) c.ObjectID = iCustomerItemReplacedLabourChargeID)
                obRepairOrder.RepairOrderCharges = lstROC.ToArray
                dgvSummary.DataSource = GetChargesTable(lstROC)

                ' RepairOrder is given the same charge array so both order objects agree before
                ' the totals are recalculated.
                RepairOrder.RepairOrderCharges = obRepairOrder.RepairOrderCharges
                CalculateTotal()

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
End Class
