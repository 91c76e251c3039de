' Event handlers for the repair order form react to a change of the selected order, loan-item
' actions, supplier replacement and credit choices, and the VAT check boxes, and they keep the
' form controls in step with the current RepairOrder and its charges. All of them read the shared
' RepairOrder, CurrentItemNo and loan-item properties. The selection handler clears bItemLoaded
' before presenter.OnSelect and sets it again afterwards. This lets the supplier handlers tell
' load-time check changes from user changes. The VAT handlers rewrite charge tax rates or the cost
' boxes, and the grid and totals are rebuilt from the result.
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.Model.Common
Imports Calritro.View.Common
Imports Calritro.Presenter.Repair
Imports Calritro.View.RepairView
Imports Calritro.View.Presenter.Repair
Imports Calritro.Model.Common.Enums
Imports BarTender

Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements IRepairOrderView

#Region "Event Handlers"

#Region "MainForm Events"

#Region "PanelHeader events"

    Private Sub btnIssueNewLoanItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles issueLoanItem.btnIssueNewLoanItemClick
        ' With no loan product on the item there is nothing to reissue, so no confirmation is
        ' shown.
        If LoanPhoneProductID <= 0 Then Exit Sub
        Try
            If MessageBox.Show("Are you sure you want to issue a new loan item?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Resets every loan field to its empty state, including the deposit, return and
                ' paid flags, so a new loan item can be entered from scratch.
                LoanPhoneDeposit = 0
                LoanPhoneDescription = ""
                LoanPhoneReturnDeposit = 0
                LoanPhoneScanText = ""
                LoanPhoneTrackableItemID = 0
                LoanPhoneReceiveLocationID = 0
                LoanPhoneReceiveContainerID = 0
                LoanPhoneLocationID = 0
                LoanPhoneProductID = 0
                LoanPhoneDescription = ""
                LoanPhoneSellingPriceText = ""
                IsLoanPhoneNotExpected = False
                IsLoanPhoneReturned = False
                IsDepositPaid = False
                IsDepositReturnPaid = False
                ' Calls both deposit Leave handlers directly, so whatever they do when the boxes
                ' are left now runs against the cleared values.
                ctxtDeposit_Leave(issueLoanItem.ctxtDeposit, New EventArgs())
                ctxtDepositReturn_Leave(issueLoanItem.returnLoanItem.txtDepositText, New EventArgs())
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub repairOrderBindingSource_CurrentChanged(sender As Object, e As EventArgs) Handles repairOrderBindingSource.CurrentChanged
        Try
            ' Skips selection changes while there is no data source or binding is suspended, so
            ' the presenter is not run against a half-filled binding.
            If repairOrderBindingSource.DataSource Is Nothing OrElse repairOrderBindingSource.IsBindingSuspended Then Exit Sub
            presenter.OnClear()

            ' If Current is Nothing, reading ObjectID throws, and the Catch below shows the
            ' message.
            Dim oRepairOrder As Common.wsRepairOrderAPI.RepairOrder = DirectCast(repairOrderBindingSource.Current, Common.wsRepairOrderAPI.RepairOrder)
            iRepairOrderID = oRepairOrder.ObjectID
            ' bItemLoaded stays False while presenter.OnSelect runs, so the supplier handlers do
            ' not undo check changes made during the load.
            bItemLoaded = False
            presenter.OnSelect()
            If RepairOrder IsNot Nothing Then
                ' Once an order has been checked out, items can no longer be added or scanned and
                ' the VAT exemption is locked.
                If RepairOrder.IsCheckedOutOnce Then
                    btnAddItem.Enabled = False
                    btnSearchItem.Enabled = False
                    txtScanItem.Enabled = False
                    chkExcludeVAT.Enabled = False
                Else
                    btnAddItem.Enabled = True
                    btnSearchItem.Enabled = True
                    txtScanItem.Enabled = True
                    ' A known customer marked VAT exempt keeps the box disabled; otherwise the box
                    ' is enabled only if the logged-in employee may modify VAT exemption.
                    If Not iCustomerID = 0 AndAlso bMarkAsVatExempt Then
                        chkExcludeVAT.Enabled = False
                    Else
                        chkExcludeVAT.Enabled = frmUserRightsValidate.VerifyUserRight(cEnums.UserRight.VATExemption, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, False)
                    End If


                End If
            End If
            bItemLoaded = True
            ' Charges are shown only when the order has items, a current item and a charges array;
            ' otherwise an empty list gives the grid an empty table.
            If RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderItems IsNot Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso CurrentItemNo >= 0 AndAlso RepairOrder.RepairOrderCharges IsNot Nothing Then
                dgvSummary.DataSource = GetChargesTable(RepairOrder.RepairOrderCharges.ToList())
            Else
                dgvSummary.DataSource = GetChargesTable(New List(Of wsRepairOrderAPI.RepairOrderCharge))
            End If
            CalculateTotal()

        Catch ex As Exception
            ' Restores the flag on failure, so later supplier check changes are treated as user
            ' changes again.
            bItemLoaded = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub supplierReplacementGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemReceiveFromCustomer.supplierReplacementGPCheckedChanged
        ' For a saved item whose supplier replacement has a recorded trackable item, the group
        ' cannot be unticked. It is forced back on and its inner panel is disabled, and Exit Sub
        ' skips the return-to-customer update on this pass.
        If CurrentItemNo >= 0 AndAlso RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).IsSupplierItemReplaced AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).SupplierItemReplacedTrackableItem IsNot Nothing AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).SupplierItemReplacedTrackableItem.ObjectID > 0 Then
            If Not itemReceiveFromCustomer.supplierReplacementGP.Checked Then
                itemReceiveFromCustomer.supplierReplacementGP.Checked = True
                itemReceiveFromCustomer.supplierReplacement.Enabled = False
                Exit Sub
            End If
        Else
            ' After loading, ticking replacement while credit is already ticked undoes the
            ' replacement, so the earlier choice of the two wins.
            If bItemLoaded AndAlso itemReceiveFromCustomer.supplierReplacementGP.Checked Then
                If itemReceiveFromCustomer.supplierCreditGP.Checked Then
                    itemReceiveFromCustomer.supplierReplacementGP.Checked = False
                End If
            End If
        End If

        ' Returning to the customer is allowed only while replacement is unticked; the credit
        ' handler writes the same Enabled flag from its own group, so the last handler to run
        ' decides.
        itemReturnToCustomerGP.Enabled = Not itemReceiveFromCustomer.supplierReplacementGP.Checked

    End Sub

    Private Sub supplierCreditGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemReceiveFromCustomer.supplierCreditGPCheckedChanged
        ' A credit counts as saved only when there is a credit note with a non-empty invoice
        ' reference and a positive credited amount; such a credit is locked on in the same way as
        ' a saved replacement.
        If CurrentItemNo >= 0 AndAlso RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).IsSupplierCredited AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote IsNot Nothing AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.InvoiceReference <> "" AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditedAmount > 0 Then
            If Not itemReceiveFromCustomer.supplierCreditGP.Checked Then
                itemReceiveFromCustomer.supplierCreditGP.Checked = True
                itemReceiveFromCustomer.supplierCredit.Enabled = False
                Exit Sub
            End If
        Else
            ' Mirrors the replacement rule: credit is unticked if replacement is already ticked.
            If bItemLoaded AndAlso itemReceiveFromCustomer.supplierCreditGP.Checked Then
                If itemReceiveFromCustomer.supplierReplacementGP.Checked Then
                    itemReceiveFromCustomer.supplierCreditGP.Checked = False
                End If
            End If
        End If

        itemReturnToCustomerGP.Enabled = Not itemReceiveFromCustomer.supplierCreditGP.Checked

    End Sub

    Private Sub externalRepairGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemReceiveFromCustomer.externalRepairGPCheckedChanged
        Try
            'When an external repair GP is expanded if we only have one supplier to choose from,
            'then he will only be given the option to choose between our stock and that supplier.
            If IsExternalRepair Then
                ' A count of zero also takes this path, so the presenter reloads the list with its
                ' default entry.
                If ExternalRepairSupplierList.Count <= 1 Then
                    presenter.LoadSupplierListWithItemDefault()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "REPLACE/RETURN LOAN ITEM"
    Private Sub returnLoanItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles issueLoanItem.returnLoanItemCheckedChanged

        'Set Values for Replace/RETURN LOAN ITEM when the issue item is changed and the call back item event is not raising.
        If CurrentItemNo >= 0 AndAlso RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 AndAlso
            RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso
            LoanPhoneTrackableItemID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).IsLoanPhoneReturned Then
            ' A saved item whose loan phone has been returned keeps the return group ticked.
            If Not issueLoanItem.returnLoanItemGP.Checked Then
                issueLoanItem.returnLoanItemGP.Checked = True
                Exit Sub
            End If
        End If

        If issueLoanItem.returnLoanItemGP.Checked Then

            ' Tests the deposit box on the issue panel but writes the return deposit box.
            If Not String.IsNullOrEmpty(issueLoanItem.txtDepositText.Text) Then
                'Original Deposit(Deposit assigned when the item is issued)
                If LoanPhoneReturnDeposit <= 0 Then
                    issueLoanItem.returnLoanItem.ctxtDepositReturn.Text = Format(Decimal.Round(LoanPhoneDeposit, 2), "#0.00")
                End If
            End If
        End If
    End Sub

    Private Sub chkLoanItemNotExpected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles issueLoanItem.chkLoanItemNotExpectedCheckedChanged
        If CurrentItemNo >= 0 AndAlso RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 AndAlso
        RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso
        LoanPhoneTrackableItemID > 0 AndAlso
        RepairOrder.RepairOrderItems(CurrentItemNo).IsLoanPhoneNotExpected Then
            ' A saved "not expected" flag cannot be unticked from the form.
            If Not issueLoanItem.chkLoanItemNotExpected.Checked Then
                issueLoanItem.chkLoanItemNotExpected.Checked = True
            End If
        End If
    End Sub
#End Region

    Private Sub lnklblCollapseAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnklblCollapseAll.LinkClicked
        ' Runs the collapse and repaint pair twice in a row.
        gpbDetails.CollapseAll()
        gpbDetails.Refresh()
        gpbDetails.CollapseAll()
        gpbDetails.Refresh()
    End Sub


    Private Sub chkExcludeVAT_CheckedChanged(sender As Object, e As EventArgs) Handles chkExcludeVAT.CheckedChanged
        ' Excluding VAT clears and disables both inclusive-VAT boxes; unticking only re-enables
        ' them and leaves them unticked.
        If chkExcludeVAT.Checked Then
            itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Checked = False
            itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Enabled = False
            itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Checked = False
            itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Enabled = False

        Else
            itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Enabled = True
            itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Enabled = True
        End If

        If RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderCharges IsNot Nothing Then
            Dim lstRepairOrderCharges As List(Of wsRepairOrderAPI.RepairOrderCharge) = RepairOrder.RepairOrderCharges.ToList
            For Each sObj As wsRepairOrderAPI.RepairOrderCharge In lstRepairOrderCharges
                If chkExcludeVAT.Checked Then
                    ' Labour and SIM unlocking charges keep their tax rate in both directions;
                    ' every other charge is zeroed, or restored from the cached product table.
                    If sObj.TypeID = Enums.RepairChargeType.Labour_Charge OrElse sObj.TypeID = Enums.RepairChargeType.SimUnlocking_Charge Then
                    Else
                        sObj.TaxRate = 0
                    End If
                Else
                    If sObj.TypeID = Enums.RepairChargeType.Labour_Charge OrElse sObj.TypeID = Enums.RepairChargeType.SimUnlocking_Charge Then
                    Else
                        Dim ProductTaxRate() As DataRow
                        ' The product's cached row supplies the rate; if no row matches, the
                        ' charge keeps its current rate, which stays 0 after an earlier exclusion.
                        ProductTaxRate = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & sObj.Product.ObjectID)
                        If ProductTaxRate IsNot Nothing AndAlso ProductTaxRate.Length > 0 Then
                            sObj.TaxRate = CDec(ProductTaxRate(0).Item("taxrate"))
                        End If
                    End If
                End If
            Next
            ' The grid is rebuilt from the edited list, and the list is written back to the order
            ' before the totals are recalculated.
            dgvSummary.DataSource = GetChargesTable(lstRepairOrderCharges)
            RepairOrder.RepairOrderCharges = lstRepairOrderCharges.ToArray
            CalculateTotal()

        End If
    End Sub

    Private Sub chkInclusiveVAT_CheckedChanged(sender As Object, e As EventArgs) Handles itemReceiveFromCustomer.chkInclusiveVATCheckedChanged

        ' Both inclusive boxes raise this event, and the sender's name decides whether the
        ' in-house or the external cost is converted.
        Dim bVatInclusive As Boolean = DirectCast(sender, CheckBox).Checked

        If RepairOrder IsNot Nothing AndAlso RepairOrder.RepairOrderItems IsNot Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso CurrentItemNo >= 0 Then
            Dim dcCost As Decimal
            dcCost = 0.0
            If DirectCast(sender, CheckBox).Name = "chkInclusiveVATInhouse" Then
                dcCost = RepairInHouseCost
            Else
                dcCost = ExternalRepairCost
            End If

            ' A zero cost is left alone because converting it would give zero anyway.
            If dcCost <> 0.0 Then
                Dim oRepairOrderItem As RepairOrderItem = RepairOrder.RepairOrderItems(CurrentItemNo)
                Dim lstRepairOrderCharges As List(Of wsRepairOrderAPI.RepairOrderCharge)
                If RepairOrder.RepairOrderCharges Is Nothing Then
                    lstRepairOrderCharges = New List(Of RepairOrderCharge)
                Else
                    lstRepairOrderCharges = RepairOrder.RepairOrderCharges.ToList()
                End If

                Dim bTaxRateFound As Boolean = False
                ' Uses the tax rate of the first repair charge belonging to the current item.
                ' Ticked adds tax and unticked removes it: at 20%, 100 becomes 120 and 120 becomes
                ' 100.
                For Each oRepairOrderCharge In lstRepairOrderCharges
                    If oRepairOrderCharge.RepairOrderID = oRepairOrderItem.OwnerID AndAlso
                        oRepairOrderCharge.RepairOrderItemID = oRepairOrderItem.ObjectID AndAlso
                        oRepairOrderCharge.TypeID = Enums.RepairChargeType.Repair_Charge Then
                        If bVatInclusive Then
                            dcCost = dcCost * (100 + oRepairOrderCharge.TaxRate) / 100
                        Else
                            dcCost = (dcCost * 100) / (100 + oRepairOrderCharge.TaxRate)
                        End If
                        bTaxRateFound = True
                        Exit For
                    End If
                Next
                ' With no such charge, falls back to the first cached product of the repair-charge
                ' type.
                If Not bTaxRateFound Then

                    Dim dRows() As DataRow
                    dRows = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID = " & Enums.ProductType.RepairCharge)
                    If dRows IsNot Nothing AndAlso dRows.Length > 0 Then
                        Dim dTaxRate As Decimal = CDec(dRows(0)("TaxRate"))
                        ' With VAT excluded the rate is 0, so the conversion leaves the cost
                        ' unchanged.
                        If chkExcludeVAT.Checked Then
                            dTaxRate = 0 'As Tax exclusive 
                        Else
                            dTaxRate = CDec(dRows(0)("TaxRate"))
                        End If

                        If bVatInclusive Then
                            dcCost = dcCost * (100 + dTaxRate) / 100
                        Else
                            dcCost = (dcCost * 100) / (100 + dTaxRate)
                        End If
                    End If
                End If

                If DirectCast(sender, CheckBox).Name = "chkInclusiveVATInhouse" Then
                    ' The result is rounded to two places; at 20%, 100 unticked gives 83.333…,
                    ' shown as "83.33".
                    itemReceiveFromCustomer.inhouseRepair.ctxtCost.Text = Format(Decimal.Round(dcCost, 2), "#0.00")

                Else
                    itemReceiveFromCustomer.externalRepair.ctxtCost.Text = Format(Decimal.Round(dcCost, 2), "#0.00")
                End If
            End If

        End If
    End Sub

#End Region

#End Region

#End Region

End Class
