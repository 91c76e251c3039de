' Option Compare Text makes every string comparison with = or <> in this file case-insensitive,
' including the column-name tests in Layaway. The code saves and pays for a retail sale order and
' keeps the product-edit panel in step with it. Layaway runs a series of guards, shows the layaway
' detail dialog, collects pending changes from the form's working tables and the session cache
' into one DataSet for UpdateSale, and then resets the form to a new order. bCreditPayment and
' CallPaymentScreen decide how the customer's account balance affects a payment, then open the
' payment dialog and merge its tables back into the form's ds. The remaining routines enable edit
' controls for the selected product row and clear note, price, cash-back and average-cost fields.
Option Compare Text
Imports Calritro.View.Utility
Imports Calritro.View.Stock
Imports System.Web.Services
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports callarel.mCommon
Imports Calritro.View.sale
Imports Calritro.View.Common
Imports Calritro.Reports
Imports Calritro.View.Commission
Imports Calritro.PDFGenarator

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Each guard exits without saving anything, and the form is reset only after UpdateSale is
    ''' called. bCalledOnFormClosing skips refreshing the sale order list with ListSaleOrderNew, but
    ''' the inventory and trackable caches are still reloaded.
    ''' </summary>
    Private Sub Layaway(Optional ByVal bDisplayConfirmMessage As Boolean = True, Optional ByVal bCalledOnFormClosing As Boolean = False)


        Try

            'check for concurrency
            If xIsLayawayConcurrency Then
                MessageBox.Show("This sale order has been updated by another user. The sale will be reloaded and any changes done by you will be lost.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = cSession.BusyMousePointer
                ' The flag is cleared before SaleOrderID is reassigned, so the reset runs once.
                ' The busy cursor covers both the reassignment and InitializeEditProduct.
                xIsLayawayConcurrency = False

                Me.SaleOrderID = iSaleOrderID
                mbDisplaySaleOrder = False
                Me.InitializeEditProduct()
                Me.Cursor = cSession.NormalMousePointer
                Exit Sub
            End If

            If mbDisplaySaleOrder Then
                MessageBox.Show("This sale is fully despatched. You cannot layaway.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim ds As DataSet
            ' A null bLayaway counts as not laid away. Only an existing layaway order (id above
            ' zero) is fetched again from the web service, so that a despatch made at another
            ' workstation is seen before this copy overwrites it.
            If IIf(IsDBNull(dtSaleOrder.Rows(0)("bLayaway")), 0, dtSaleOrder.Rows(0)("bLayaway")) = True And iSaleOrderID > 0 Then
                ds = Common.oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode)

                If Not ds Is Nothing AndAlso Not ds.Tables Is Nothing AndAlso ds.Tables.Count > 0 Then
                    If ds.Tables("tblSaleOrder").Rows.Count > 0 Then
                        ' A null status becomes 0, which matches neither despatch status, so the
                        ' layaway goes ahead.
                        Dim olditem As Integer = IIf(IsDBNull(ds.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")), 0, ds.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID"))
                        If (olditem = EnumSaleOrderStatus.Despatched Or olditem = EnumSaleOrderStatus.FullyDespatched) Then
                            mCommon.MsgBox("This sale order has been updated by another user. The sale will be reloaded and any changes done by you will be lost.", vbInformation)

                            Me.SaleOrderID = iSaleOrderID
                            mbDisplaySaleOrder = False
                            Exit Sub
                        End If
                    End If
                End If
            End If

            'Buyback code
            'Check whether Buyback is Exists
            If Me.dvSOD.Count > 0 Then

                Dim dtView As New DataView
                ' The filters run on a copy made by ToTable, so the RowFilter never changes the
                ' filter of dvSOD itself.
                dtView.Table = Me.dvSOD.ToTable
                dtView.RowFilter = ("ProductTypeID = 19")
                If dtView.Count > 0 Then
                    MessageBox.Show("Buyback products cannot layaway.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The same copy is filtered again with the product type 20 filter. The message
                ' shown for it is about a voucher line that must be deleted first.
                dtView.RowFilter = ("ProductTypeID = 20")
                If dtView.Count > 0 Then
                    MessageBox.Show("This sale order includes a VoucherMe voucher. If you want to layaway this sale order you have to delete the VoucherMe voucher.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            'End Buy back

            'Control whether all the trackable items are allocated.
            If Not bSaleReturn Then
                'We return from here if there is a mismatch in assigned items and trackable items
                If Not ValidateTrakableCount() Then
                    Exit Sub
                End If
            End If

            ' dsChanges is emptied before a new set of changes is built.
            dsChanges.Clear()

            Dim dsUpdated As New DataSet
            Dim drSO As DataRow = dtSaleOrder.Rows(0)

            'Create and set main screen variables
            FillLayawayItemsTable()

            ' This check comes after FillLayawayItemsTable, so an order left with no product lines
            ' stops here with the resource message.
            If dvSOD.Count = 0 Then
                MsgBox(GetResourceString("frmSale_Layaway_NoRecords"), vbInformation, "calritro connect")
                Exit Sub
            End If

            Dim bProceed As Boolean

            ' The layaway table, order id and salesperson are passed both to the constructor and
            ' through properties. On OK, the edited layaway table and internal note are read back.
            ' Any other result exits before any data is changed.
            Dim display As New frmLayawayDetail(iSaleOrderID, dtSaleOrderLayaway, iSalePersonID)
            display.StartPosition = FormStartPosition.CenterScreen
            display.dtLayawaydetails = dtSaleOrderLayaway
            display.iSaleOrderID = iSaleOrderID
            display.iSalePersonID = iSalePersonID
            display.strInternalNote = txtInternalNote.Text
            ' A contract is detected when dtConnection has at least one current row, meaning a row
            ' that is not deleted.
            If Not dtConnection Is Nothing AndAlso dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Count > 0 Then
                display.isContract = True
            Else
                display.isContract = False
            End If
            Try
                If display.ShowDialog(Me) = DialogResult.OK Then
                    bProceed = display.bProceedLayAway
                    dtSaleOrderLayaway = display.dtLayawaydetails
                    InternalNoteDespatch = display.strInternalNote
                    display.Dispose()
                Else
                    Exit Sub
                End If
            Finally
                display.Dispose()
            End Try
            ' With a single shift per site, the session shift must match the site shift. Session 0
            ' means the shift was closed elsewhere. A higher id is adopted, for example site 5 and
            ' session 7 makes fSiteShiftID 7. A lower id exits silently.
            Dim iShiftID As Integer = 0
            If cSession.bSingleShiftForSite Then

                iShiftID = cSession.ShiftID
                If iShiftID <> _SiteShiftID Then
                    If iShiftID = 0 Then
                        MsgBox("The shift is already closed for the site at one of the other workstations", vbInformation, "calritro connect")
                        Exit Sub
                    ElseIf iShiftID > _SiteShiftID Then
                        fSiteShiftID = iShiftID
                    Else
                        Exit Sub
                    End If
                End If
            End If
            ' The flag is set before SetSaleOrderData(True), so the order data is built in layaway
            ' mode. It is cleared again only after UpdateSale.
            bIsLayawaySale = True
            SetSaleOrderData(True)

            CreateDiscrepancyDetail()

            ' The kit fund discount is spread over the lines. If only part of it can be allocated
            ' (for example 50 requested but 40 allocated against a smaller subtotal), the amounts
            ' differ and the save stops.
            If dDecKitFundDiscountAmount > 0 Then
                AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, True)
                If dDecKitFundDiscountAmount <> dDecKitFundDiscountAmountAllocated Then
                    MsgBox("Cannot proceed as total kit fund discount is greater than the sub total", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If

            If dtSaleOrderDetail IsNot Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0 Then
                ' Every current detail row is stamped with the logged-in employee. This writes to
                ' each row, so the rows can show up in the GetChanges call below.
                For Each dRowCreate As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    dRowCreate("CreatedEmployeeID") = cSession.LogedInEmployeeID
                Next
            End If

            ' Added, deleted and modified detail rows are merged into dsUpdated under the name
            ' tblSaleOrderDetail, which the loop below reads.
            If dtSaleOrderDetail.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified) IsNot Nothing Then
                dsUpdated.Merge(dtSaleOrderDetail.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified))
            End If

            If dsUpdated.Tables("tblSaleOrderDetail").Rows.Count > 0 Then


                Dim drSOD() As DataRow, drSODA As DataRow
                ' Each live detail row is matched by SaleOrderDetailID to its copy in dsUpdated,
                ' and its column values are copied over, so the rows that are sent carry the
                ' latest values.
                For Each drSODA In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                    drSOD = dsUpdated.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID=" & drSODA("SaleOrderDetailID"))
                    If drSOD.Count > 0 Then
                        For Each columncollection As DataColumn In dtSaleOrderDetail.Columns
                            If columncollection.ColumnName <> "SaleOrderDetailID" Or columncollection.ColumnName <> "LastUpdated" Then
                                drSOD(0).Item(columncollection.ColumnName) = drSODA(columncollection.ColumnName)
                            End If
                        Next
                    End If


                Next
            End If

            ' Changes to the order header are merged after the detail rows.
            If dtSaleOrder.GetChanges IsNot Nothing Then
                dsUpdated.Merge(dtSaleOrder.GetChanges)
            End If

            ' This runs before the item GetChanges below, so the forced status is part of what is
            ' sent, even for item rows that were otherwise unchanged.
            For Each drItem As DataRow In dtSaleOrderItem.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                'Strange behavior. Custom kit item status id is changing to 1. 
                'It should not change
                'So until we found the problem (we have not been able to reproduce this problem) We will Update the item status id here too
                drItem("ItemStatusID") = 2
            Next

            'Add changes in the dataset
            If dtSaleOrderItem.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified) IsNot Nothing Then
                dsUpdated.Merge(dtSaleOrderItem.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified))
            End If

            ' Changes to the inventory clone and to the audit header and detail tables are sent
            ' with the same update.
            If dtInventoryClone.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtInventoryClone.GetChanges())
            End If
            If dtInventoryAudit.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtInventoryAudit.GetChanges())
            End If
            If dtInventoryAuditDetail.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtInventoryAuditDetail.GetChanges())
            End If

            ' The discrepancy tables exist only in the session cache. Only tblStockDiscrepancy is
            ' tested, and the three tables that follow are read on the assumption that they exist
            ' with it.
            If cSession.dsCache.Tables("tblStockDiscrepancy") IsNot Nothing Then

                If cSession.dsCache.Tables("tblStockDiscrepancy").GetChanges IsNot Nothing Then
                    dsUpdated.Merge(cSession.dsCache.Tables("tblStockDiscrepancy").GetChanges)
                End If

                If cSession.dsCache.Tables("tblStockDiscrepancyDetails").GetChanges IsNot Nothing Then
                    dsUpdated.Merge(cSession.dsCache.Tables("tblStockDiscrepancyDetails").GetChanges)
                End If

                If cSession.dsCache.Tables("tblTrackableItemDiscrepancy").GetChanges IsNot Nothing Then
                    dsUpdated.Merge(cSession.dsCache.Tables("tblTrackableItemDiscrepancy").GetChanges)
                End If
                If cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").GetChanges IsNot Nothing Then
                    dsUpdated.Merge(cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").GetChanges)
                End If
            End If

            ' The buyback tables are likewise looked up in the cache. Only the item table is
            ' tested before both are read.
            If cSession.dsCache.Tables("tblTrackableItemBuyBack") IsNot Nothing Then
                If cSession.dsCache.Tables("tblTrackableItemBuyBack").GetChanges IsNot Nothing Then
                    dsUpdated.Merge(cSession.dsCache.Tables("tblTrackableItemBuyBack").GetChanges)
                End If
                If cSession.dsCache.Tables("tblTrackableNumberBuyBack").GetChanges IsNot Nothing Then
                    dsUpdated.Merge(cSession.dsCache.Tables("tblTrackableNumberBuyBack").GetChanges)
                End If
            End If

            ' When any layaway row has changed, the whole dtSaleOrderLayaway table is merged, not
            ' just the changed rows. The same happens with dtSaleOrderLayawayItems below.
            If dtSaleOrderLayaway.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtSaleOrderLayaway)
            End If

            If dtConnection.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtConnection.GetChanges())
            End If

            If dtConnectionComponent.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtConnectionComponent.GetChanges())
            End If

            If dtInsurance.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtInsurance.GetChanges())
            End If

            If dtProofConnection.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtProofConnection.GetChanges())
            End If

            If dtCreditCheck.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtCreditCheck.GetChanges())
            End If

            If dtExchangeTrackableItem IsNot Nothing Then
                If dtExchangeTrackableItem.GetChanges() IsNot Nothing Then
                    dsUpdated.Merge(dtExchangeTrackableItem.GetChanges())
                End If
            End If


            'Checking Product Count.. Use for invety product validation
            Dim bValid As Boolean
            ' Stock is checked after all changes have been collected but before anything is sent.
            ' If the check fails, nothing is saved.
            bValid = ValidateProductInStockForLayaway()

            ' if the validation fior Inventory fails. do not proceed
            ' and exit the sub
            If Not bValid Then
                Exit Sub
            End If

            If dtSaleOrderLayawayItems.GetChanges() IsNot Nothing Then
                dsUpdated.Merge(dtSaleOrderLayawayItems)
            End If

            If Not dsUpdated Is Nothing Then
                ' After saving, the form is reset to a new order: id -1, fulfilment site set back
                ' to the login site, customer cleared and the list emptied by ListSale(-1).
                UpdateSale(dsUpdated)
                bIsLayawaySale = False
                iSaleOrderID = -1
                ' Data for the fulfilment site is cleared only when a site other than the default
                ' was selected.
                If iFullfilmentSiteID > 0 Then

                    ClearSiteDataForFulfillmentSite()
                End If
                iFullfilmentSiteID = 0
                cboFulfillmentSite.SelectedValue = cSession.LogedInSiteID
                mbLayawaySaleOrder = False
                ResetCustomerData()
                ListSale(-1)

                If Not bCalledOnFormClosing Then
                    ''Added on 2009/12/18
                    ListSaleOrderNew()
                End If
                ''Added on 2010/04/01
                ''Latest tables need to get
                GetLatestInventoryAndTrackableItelList()

                ' The form's table references are pointed at the cache tables reloaded just above,
                ' so later stock and trackable checks read fresh data.
                Me.dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                Me.dtInventory = cSession.dsCache.Tables("tblInventory")
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' A nonzero dAccountBalance needs a customer and a nonzero credit limit, then a Yes on the
    ''' credit or debit prompt. If the balance exceeds OutstandingAmount, user right 1050 must also
    ''' be verified for the salesperson, or for the logged-in employee when there is none. With a
    ''' zero balance, only a sale return whose customer has a positive AccountBalance returns True.
    ''' Every other path ends without a Return and yields False.
    ''' </summary>
    Private Function bCreditPayment() As Boolean
        Try
            Dim decOutStandigBalance As Decimal
            Dim decCreditLimit As Decimal
            ' A negative balance, for example -20, sets bCreditNote. A positive balance leaves the
            ' flag at its previous value.
            If dAccountBalance <> 0 Then
                If dAccountBalance < 0 Then
                    bCreditNote = True
                End If

                If iCustomerID <> 0 Then
                    'validate the user rights for settle the credit notes

                    decOutStandigBalance = drSaleCustomer("OutstandingAmount")
                    decCreditLimit = drSaleCustomer("CreditLimit")
                    If Not decCreditLimit = 0 Then
                        If bCreditNote = True Then
                            If drSaleCustomer("AccountBalance") > 0 Then
                            End If
                            ' The prompt chosen depends on bCreditNote. Answering No refuses the
                            ' payment before the outstanding-balance check.
                            If MessageBox.Show(GetResourceString("frmSale_PaymentValidate_Credit"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                Return False
                            End If
                        Else
                            If MessageBox.Show(GetResourceString("frmSale_PaymentValidate_Debit"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                Return False
                            End If
                        End If

                        'check the account balance is more than the credit limit
                        If dAccountBalance > decOutStandigBalance Then

                            'If the customer debit is more than the credit limit 
                            'validate the user pin 
                            'check the user rights 

                            Dim blValidate As Boolean = frmUserRightsValidate.VerifyUserRight(1050, EnumActions.SettleCreditNoteWithOutstandingCredit, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), True)
                            If blValidate = True Then
                                Return True
                            End If
                        Else
                            Return True
                        End If

                    Else
                        Return False
                    End If
                End If

            Else


                If Not drSaleCustomer Is Nothing Then
                    If bSaleReturn And drSaleCustomer("AccountBalance") > 0 Then

                        ' For a return, the sign of the main total decides whether the result is a
                        ' credit note.
                        If txtMainTotal.Amount < 0 Then
                            bCreditNote = True
                        Else
                            bCreditNote = False
                        End If

                        Return True
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Function


    ''' <summary>
    ''' The payment dialog works only with a positive amount. A negative total is passed as its
    ''' absolute value with IsRefund set, and the amount paid is negated again afterwards. The
    ''' payment, card and voucher tables are merged into ds whatever result the dialog closes with,
    ''' and the totals are then recalculated.
    ''' </summary>
    Private Sub CallPaymentScreen()
        Try
            Dim decTotalAmount As Decimal
            ' The payment screen is due what the sale's total leaves unpaid (negative for a refund).
            Dim display As New frmCustomerPayment(mCommon.SaleOrderChannel.Retail, mCommon.DocumentType.CustomerPayments, Nothing, iCustomerID, Math.Round(dTotal - mdecAmountPaid, 2))

            ' If the main total is blank, decTotalAmount stays 0, so the dialog opens for 0 and is
            ' not a refund.
            If Trim(txtMainTotal.Text) <> "" Then
                If Not drSaleCustomer Is Nothing Then
                    If bSaleReturn And drSaleCustomer("AccountBalance") > 0 Then

                        ' The setting is on only when the settings table exists, has a row for
                        ' AllowSyncCreditNoteWithOutstandingCredit and that row's value converts
                        ' to True. A missing table or row counts as off.
                        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & EnumSystemSetting.AllowSyncCreditNoteWithOutstandingCredit & "").Length > 0 AndAlso CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & EnumSystemSetting.AllowSyncCreditNoteWithOutstandingCredit & "")(0).Item("value"), Boolean) = True Then
                            display.SettleCreditNoteFromOutStandingCredit = bSettleCreditNoteWithOutstandingCredit
                            ' Here the refund is offset against the customer's balance. For
                            ' example, AccountBalance 30 and an unpaid amount of -50 give -20, so
                            ' a refund of 20 is taken.
                            decTotalAmount = Math.Round(CType(drSaleCustomer("AccountBalance") + (dTotal - mdecAmountPaid), Decimal), 2)

                        Else
                            decTotalAmount = CType(txtMainTotal.Text, Decimal)

                        End If

                    Else
                        decTotalAmount = CType(txtMainTotal.Text, Decimal)
                    End If

                Else
                    decTotalAmount = CType(txtMainTotal.Text, Decimal)
                End If

            End If

            display.CalritroOwner = Me
            display.StartPosition = FormStartPosition.CenterParent
            display.Payment = ds.Tables("tblPayment")
            display.PaymentCard = ds.Tables("tblPaymentCard")
            display.TotalAmount = IIf(decTotalAmount < 0, decTotalAmount * -1, decTotalAmount)
            display.CustomerID = iCustomerID
            If decTotalAmount < 0 Then
                display.IsRefund = True
            End If
            display.SaleOrderDate = SaleOrderDate
            display.SaleOrderID = iSaleOrderID
            display.CustomerName = txtCustomerRef.Text
            display.PaymentVoucher = ds.Tables("tblPaymentVoucher")
            display.ShowDialog()
            bCreditCardManualAuthentication = display.UseManualAuthentication
            ds.Merge(display.Payment)
            ds.Merge(display.PaymentCard)
            ds.Merge(display.PaymentVoucher)
            If decTotalAmount < 0 Then
                ' Stored as negative so that CalculateTotal treats the money as paid out.
                mdecAmountPaid = display.TotalPaid * -1 ''' Negative for Return/Credit note
            Else
                mdecAmountPaid = display.TotalPaid
            End If
            xPartialyVoucherRedeemBalance = display.PartialyVoucherRedeemBalance
            xIsPartialyVoucherRedeemed = display.IsPartialyVoucherRedeemed
            CalculateTotal()
            display.Dispose()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Showing a saved order that is not a layaway locks every edit control. Otherwise the controls
    ''' follow the current product row: credit lines that are not buyback lock everything, returns
    ''' lock the quantity, the cash-back button needs a connectable product of type code 2, 3, 4 or
    ''' 6, and vouchers cannot be repriced on a new order.
    ''' </summary>
    Private Sub SetEditProductControlsOnRowClick()
        Try

            If mbDisplaySaleOrder AndAlso Not mbLayawaySaleOrder Then
                txtEditQty.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyPrice.Enabled = False
                btnApplyAvgCost.Enabled = False
                Exit Sub
            End If

            ''There is a problem to again disable the txt quantity.
            If dvSOD.Count > 0 Then
                Dim cmCurrent As CurrencyManager, drvProduct As DataRowView

                ' The CurrencyManager for dvSOD on this form supplies the current row, which is
                ' the product being edited.
                cmCurrent = BindingContext(dvSOD)
                drvProduct = cmCurrent.Current
                Dim strProductCode As String = drvProduct("ProductCode")
                Dim strProductName As String = drvProduct("ProductName")

                lblCurrentProductCode.Text = strProductCode & " / " & strProductName

                'sale return tracking item handling
                Dim bIsConnectable As Boolean = drvProduct("bIsConnectable")
                Dim bIsTrackable As Boolean = drvProduct("IsTrackable")

                If bIsConnectable Then
                    'If the tacking qty is grater than allocated trackable items disable the quantity
                    txtEditQty.Enabled = False
                Else

                    txtEditQty.Enabled = True

                End If

                ' A negative quantity, for example -1, marks the line as a credit.
                Dim bIsCredit As Boolean = IIf(drvProduct("Quantity") < 0, True, False)

                Dim iProductTypeCode As Integer = GetProductTypeID(drvProduct("ProductID"))

                'bBuyback code
                If bIsCredit And IIf(IsDBNull(drvProduct("bBuyback")), False, drvProduct("bBuyback")) = False Then
                    txtEditQty.Enabled = False
                    btnApplyPrice.Enabled = False
                    btnApplyCB.Enabled = False
                    btnApplyAvgCost.Enabled = False
                    Exit Sub
                End If


                ' This overrides the quantity setting made above. Returns always lock the
                ' quantity, and other sales lock it for connectable products.
                If bSaleReturn Then
                    txtEditQty.Enabled = False
                Else
                    txtEditQty.Enabled = Not bIsConnectable
                End If


                btnApplyPrice.Enabled = True


                If bIsConnectable = True AndAlso (iProductTypeCode = 2 OrElse iProductTypeCode = 3 OrElse iProductTypeCode = 4 OrElse iProductTypeCode = 6) Then
                    btnApplyCB.Enabled = True
                Else
                    btnApplyCB.Enabled = False
                End If

                btnApplyAvgCost.Enabled = True


                Dim arrProductsInSO() As DataRow             ''' Array of products in the sale order
                Dim drProduct As DataRow                     ''' Data row holder for products in the sale order
                If Not mbDisplaySaleOrder AndAlso Not mbLayawaySaleOrder Then
                    ' Every dtProduct row with this ProductID is checked in turn, and the last
                    ' match decides whether the price button is enabled.
                    arrProductsInSO = dtProduct.Select("ProductID =" & drvProduct("ProductID").ToString)
                    For Each drProduct In arrProductsInSO
                        If drProduct("ProductTypeID") = EnumProductType.Voucher Or drProduct("ProductTypeID") = EnumProductType.GiftVoucher Then
                            btnApplyPrice.Enabled = False
                        Else
                            btnApplyPrice.Enabled = True
                        End If
                    Next
                End If
            Else
                ' With no product rows, all edit controls are disabled.
                txtEditQty.Enabled = False
                btnApplyPrice.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyAvgCost.Enabled = False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only visible columns count, so the grid is exactly as wide as what it shows. For example,
    ''' visible widths of 100, 80 and 60 give 240.
    ''' </summary>
    Private Sub SetGridWidth()
        Try
            Dim iWidth As Integer
            For Each col As DataGridViewColumn In dgvProducts.Columns
                If col.Visible Then
                    iWidth += col.Width
                End If
            Next
            dgvProducts.Width = iWidth
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The stored note fields are copied into the text boxes. InternalNoteDespatch is one of the
    ''' values Layaway takes back from its dialog.
    ''' </summary>
    Private Sub LoadNotes()
        Try
            txtNote.Text = SaleNote
            txtInternalNote.Text = InternalNoteDespatch
            txtShortNote.Text = ShortNote
            txtWarrantyNote.Text = WarrantyNotes
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only the text boxes are cleared. The stored note fields that LoadNotes reads are left
    ''' unchanged.
    ''' </summary>
    Private Sub ClearNotes()
        Try
            txtNote.Text = String.Empty
            txtInternalNote.Text = String.Empty             ''' Added on 2009/11/12
            txtShortNote.Text = String.Empty
            txtWarrantyNote.Text = String.Empty

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The VAT box gets its label back and is unchecked. The price, discount and total fields are
    ''' set to the literal text "0.0", not emptied.
    ''' </summary>
    Private Sub ResetPriceEdit()
        Try
            chkVat.Text = ("Include VAT")
            chkVat.Checked = False
            txtEditPrice.Text = "0.0"
            txtEditDiscount.Text = "0.0"
            txtEditTotal.Text = "0.0"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the DataSource also unbinds the payment-term grid, so it shows no rows until it is
    ''' bound again.
    ''' </summary>
    Private Sub ResetCashBack()
        Try
            txtEditCashBack.Text = String.Empty
            dgvCBPaymentTerm.DataSource = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The average-cost field is emptied. The other price edit fields are reset by ResetPriceEdit.
    ''' </summary>
    Private Sub ResetAverageCost()
        Try
            txtEditAvgCost.Text = String.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
