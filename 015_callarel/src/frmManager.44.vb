' Cancels a layaway sale order picked in the manager form's detail grid, and declares the number
' codes for the form's department states and user rights. The cancel handler reads the selected
' grid row and asks for confirmation. It then re-reads the order through the web service and
' refuses orders that are already committed or invoiced, and otherwise calls CancelLayaway.
' Afterwards it refreshes the layaway list, reloads inventory and trackable items into the cache
' either for the fulfilment site or through the call with no site, and rebuilds the state display.
' Three other handlers are wired to controls but have empty bodies.
Imports System.Windows.Forms
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.eSession
Imports Calritro.View.Common.Common
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Math

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Component events"

    ''' <summary>
    ''' Reads the order from the grid's current row, checks its live status, cancels it and then
    ''' refreshes the list, cache and state display; the cursor is reset in Finally on every path,
    ''' including the early Exit Sub and any exception.
    ''' </summary>
    Private Sub btnCancelLayaway_Click(sender As Object, e As EventArgs) Handles btnCancelLayaway.Click
        Dim nLoc As Integer
        Try
            Dim nSaleOrderID As Integer
            Dim sSaleOrderRef As String
            Dim nSOStatus As Integer
            Dim ds As DataSet
            ' The grid's DataSource is cast to a DataView, and the CurrencyManager that the form's
            ' BindingContext holds for it gives the row the grid has selected.
            Dim dvLists As DataView = dgvDetails.DataSource
            Dim bmLists As CurrencyManager = Me.BindingContext(dvLists)
            ' If the grid has no current row, Current throws and the Catch shows the error, so
            ' nothing is cancelled.
            nSaleOrderID = CType(bmLists.Current, DataRowView)("SaleOrderID")
            sSaleOrderRef = CType(bmLists.Current, DataRowView)("SaleOrderRef")
            ' A DBNull in this column fails the conversion to Integer and ends in the Catch the
            ' same way.
            nLoc = CType(bmLists.Current, DataRowView)("FulfillmentSIteID")

            Dim cnt As Integer
            If nLoc > 0 Then
                ' Counts the cached trackable items at the fulfilment site before the cancel; cnt
                ' stays 0 when nLoc is 0 or negative, which later forces the reload with no site.
                cnt = dsCache.Tables("tblTrackableItem").Select("SiteID =" & nLoc).Length
            End If


            If mCommon.MsgBox("Do you want to cancel layaway " & sSaleOrderRef & " ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                ' The order is fetched fresh from the service instead of trusting the grid row,
                ' because another user may have moved it on since the list was loaded.
                ds = oWS.SaleOrderList(nSaleOrderID, DealerCode)

                ' When the service returns no data set or no tables, the status check is skipped
                ' and the cancel still goes ahead.
                If Not ds Is Nothing AndAlso Not ds.Tables Is Nothing AndAlso ds.Tables.Count > 0 Then

                    If ds.Tables("tblSaleOrder").Rows.Count > 0 Then
                        ' A null status becomes 0, which matches neither blocked status, so such
                        ' an order can still be cancelled.
                        nSOStatus = IIf(IsDBNull(ds.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")), 0, ds.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID"))
                        If nSOStatus = DynamicEntity.SOStatus.COMMITTED Or nSOStatus = DynamicEntity.SOStatus.INVOICE_SENT Then
                            mCommon.MsgBox("This sale order has been updated by another user. Unable to cancel the sale.", MsgBoxStyle.Information, "calritro connect")
                            ' Reloads the list so the user sees the order's current state; the
                            ' Finally block still resets the cursor after Exit Sub.
                            ListLayawaySaleOrders()
                            Exit Sub
                        End If
                    End If

                End If

                Me.Cursor = Cursors.WaitCursor


                ' If this call throws, the list, cache and state display are left unrefreshed and
                ' the Catch reports the exception.
                oWS.CancelLayaway(nSaleOrderID, LogedInEmployeeID, DealerCode)
                ListLayawaySaleOrders()

                'Load  new inventory and trackable items to cache 
                If nLoc <> 0 And nLoc <> LogedInSiteID And cnt > 0 Then

                    ' Example: nLoc 5, LogedInSiteID 2 and cnt 3 reload only site 5; nLoc 2, or
                    ' cnt 0, takes the Else branch instead.
                    mCommon.GetLatestInventoryAndTrackableItelListAll(nLoc)

                Else
                    mCommon.GetLatestInventoryAndTrackableItelListAll()
                End If

                ' ListState runs, lvwState is emptied, and DisplayState(True, True) runs, in that
                ' order, only after the cancel and the cache reload have finished.
                ListState()
                lvwState.Items.Clear()

                DisplayState(True, True)
            End If
        Catch ex As Exception
            ' Shows the full exception text, stack included, for any failure in the handler, from
            ' a missing grid row to a failed service call.
            MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Wired to rbAllLoc.CheckedChanged, not to a control of its own name, and does nothing, so
    ''' toggling that radio button has no effect here.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles rbAllLoc.CheckedChanged

    End Sub

    Private Sub Label132_Click(sender As Object, e As EventArgs) Handles Label132.Click

    End Sub

    Private Sub lblExpiry_Click(sender As Object, e As EventArgs) Handles lblExpiry.Click

    End Sub

#End Region


    ''' <summary>
    ''' The states, Sale_Incomplete to LayAway_Sales, count up from 1 to 53 in declaration order
    ''' (a state list item's Tag holds one). The explicit 11 matches its position, so inserting a
    ''' member above it makes two members share 11. The members after LayAway_Sales are the other
    ''' names the code uses: one given a state's value is that state under another name; the rest
    ''' keep numbers of their own above 53, which no state has, so their Case arms never run. A
    ''' member after an explicit value counts on from it, so each one kept after an alias states
    ''' its own number.
    ''' </summary>
    Public Enum CompanyDepartmentFunction As Integer
        Sale_Incomplete = 1
        Sale_POPending
        Sale_CV2AVSPending
        Sale_QuotationPending
        Sale_ProofsPending
        Sale_CreditCheckPending
        Sale_AuthorizationPending
        Sale_PackNumberPending
        Warehouse_StockAllocationPending
        Warehouse_PickListPending
        Warehouse_DespatchPending = 11
        Accounts_FulfilmentInvoicePending
        CustomerService_ConnectionPending
        Accounts_SupplierCreditNotePending
        Warehouse_SupplierInvoicePending
        Warehouse_DespatchCollectionPending
        Warehouse_DespatchDeliveryPending
        Warehouse_POApprovalPending
        Warehouse_POSupplierDeliveryPending
        Accounts_InvoicePending
        CustomerService_IncompleteReturns
        CustomerService_ProofsReviewPending
        Warehouse_DespatchPendingReservedPO
        Sale_ReturnAuthorizationPending
        Sale_Confirmationpendingrejectedreturneditems
        Warehouse_RejectedPO
        Sale_RejectedSaleOrders
        Sale_RejectedSaleReturns
        Accounts_DealerConnections
        Accounts_Requirementpending
        Warehouse_CustomerReceivePending
        Sale_CreditControlPending
        Accounts_DistributionInvoicePending
        Sale_ValidatePending
        Sale_ValidateFailed
        CustomerService_CallsWithOutAudioClips
        Sale_IdentityPending
        Warehouse_DocumentPrintingPending
        Accounts_InvoiceCreditNotePrintPending
        Fullfilment_Despatch_Pending
        Incomplete_Dealer_Returns
        Dealer_Return_Authorization_Pending
        Rejected_Dealer_Returns
        Dealer_Return_Receive_Pending
        Suspended_Connections
        Equipment_Pending
        Defect_item_receive_pending
        Defect_item_inspection_pending
        Repair_inprogress
        Loanphone_return_pending
        Defectitem_checkedOut
        DealerApproval_Process
        LayAway_Sales
        Stock_Parts
        Account_Reports
        UserPermission_Groups
        Sale_Repair
        OrderRqstStore_OrderRequest_REP
        OrderRqstStoreInvent_OrderRequestInvent
        Purchase_PriceCheck
        Salesexec_Calritroget
        Salesexec_Salesactivity
        Salesexec_Salesanalysis
        Sale_VehicleTransaction
        Companies_SupplierCreditControl
        OrderRqstGroup_OrderRequestGroup
        OrderRqstGroup_CheckOrderRequestGroup
        OrderRqstGroup_UngroupOrderRequestGroup
        Sale_ItemDespatched
        Sale_DealerOrder_Backorder
        Sale_ToBeAudited
        Sale_DownloadNow
        Sale_Return_Tampered
        Sale_AwaitingNetworkConfirmation
        Sale_AwaitingCourierConfirmation
        Sale_PendingProofReview
        Sale_ReadyForPPOBackend
        Sale_ItemPending
        Sale_PendingDespatch
        Sale_ReadyForCustomerCollection
        Sale_AwaitingDeliveryConfirmation
        Purchase_PendingAuth
        Purchase_ReadyToOrder
        Purchase_SupplierBackorder
        Sale_FulfilmentPending
        Sale_ReturnAdminPending
        Purchase_PendingDelivery
        Sale_DespatchedToAgent
        Sale_ValidateFailedReturn
        ''' <summary>
        ''' Takes CustomerService_ProofsReviewPending's value, 22; the explicit 91 on the next
        ''' member stops the count from going on to 23.
        ''' </summary>
        Sale_GradePending = CustomerService_ProofsReviewPending
        ''' <summary>
        ''' Nothing is given 90. Counting goes on from here, 92 up to
        ''' Suspended_NotExportedSuspendedConnections at 127.
        ''' </summary>
        Purchase_Reject = 91
        Purchase_BackorderReturn
        Purchase_BackorderReceive
        Purchase_BackorderReceiveAuthorization
        Purchase_DealerOrder
        Sale_AwaitingActivation
        Sale_PendingGoodsIn
        Sale_ReserveSaleOrder
        Sale_AccountsHold
        Sale_DealerReturnAuthorizationPending
        Sale_DealerReturnAuthorizationCompleted
        Sale_DealerReturnAuthorizationRejected
        Sale_DealerOrder_Lost
        Sale_Tampered
        Sale_RepairDefectAwaitingAuth
        Sale_RepairPendingDespatch
        Sale_LoanDespatchedToAgent
        Sale_LoanReturnGoodsInAwaiting
        Sale_LoanReturnPendingAuth
        Sale_ProofsRejected
        Sale_CreditCheckDiscountCode
        Sale_DealerInvoicePending
        Sale_DealerBackOrderStatus
        Sale_UpcomingContact
        Sale_NewRegistrations
        Sale_NotAuthorizedSaleReturns
        Sale_NotAuthorizedSaleOrders
        Warehouse_DespatchPickListPending
        Sale_ApprovedSaleReturns
        Sale_NotApprovedOrders
        Sale_ApprovedSaleOrders
        Accounts_PayableSupplierInvoice
        Pending_NewConnection
        Pending_ESNTransferList
        New_ConnectionByService
        New_ConnectionByReport
        Suspended_NotExportedSuspendedConnections
        Warehouse_POSupplierConfirmationPending = Warehouse_POApprovalPending
        Warehouse_ReturnRejectConformation = Sale_Confirmationpendingrejectedreturneditems
        Warehouse_DistributionInvoicePending = Accounts_DistributionInvoicePending
        ''' <summary>
        ''' 128 to 130 are left unassigned, and the next member is an alias, so
        ''' Employee_Commisssions must state its own 133.
        ''' </summary>
        Warehouse_FulfilmentInvoicePending = 131
        Warehouse_InvoiceCreditNotePrintPending = Accounts_InvoiceCreditNotePrintPending
        Employee_Commisssions = 133
        Warehouse_DealerRequestRecieved = Dealer_Return_Receive_Pending
        Warehouse_IncompleteDealerReturns = Incomplete_Dealer_Returns
        Warehouse_DealerReturnAuthorizePending = Dealer_Return_Authorization_Pending
        Warehouse_RejectedDealerReturns = Rejected_Dealer_Returns
        Pending_SetEquipment = Equipment_Pending
        repair_Defectitemrecievepending = Defect_item_receive_pending
        repair_Repairiteminspectionpending = Defect_item_inspection_pending
        repair_repairinprogres = Repair_inprogress
        repair_Loanphonereturnpending = Loanphone_return_pending
        repair_Defectitemcheckout = Defectitem_checkedOut
        Sales_AgentApprovalRoute = DealerApproval_Process
        Sales_LayawayHold = LayAway_Sales
        ''' <summary>
        ''' Warehouse_PORejected counts on from here to 147.
        ''' </summary>
        Warehouse_POPurchaseOrderApprovalPending = 146
        Warehouse_PORejected
        Extcallcentre_UnapprovedOrder = Sale_AuthorizationPending
        Accounts_CreditCheck = Sale_CreditCheckPending
        Accounts_AVSpending = Sale_CV2AVSPending
        CustomerServiceNew_RepPending = Sale_Incomplete
        CustomerService_PACCodePending = Sale_PackNumberPending
        Fullfilment_POPPending = Sale_POPending
        Fullfilment_ProofPending = Sale_ProofsPending
        Sales_Quoted = Sale_QuotationPending
        Fullfilment_StockPending = Warehouse_StockAllocationPending
        RetCallCentre_RetUnapprovedOrder = Sale_ReturnAuthorizationPending
        SingleInvoice = Accounts_Requirementpending
        sale_OrderValidatePending = Sale_ValidatePending
        sale_OrderValidating_Failed = Sale_ValidateFailed
        ''' <summary>
        ''' Counting goes on from here, 162 up to RepairSupplierReturns at 194.
        ''' </summary>
        Renewals = 161
        SalesTelesales
        Accounts_DealerPayment
        PickListGeneration
        DespatchUpload
        DespatchAcknowledgement
        PickListAcknowledgement
        SaleOrderARgeneration
        Job
        AR_PICKING_LIST
        AP_PICKING_LIST
        EXCEPTIONAL_RETURN
        DespatchCancelation
        RepairDelivery
        SaleOrderARConfirmation
        PickList
        SaleOrderEntry
        DeliveryAllocation
        SaleItemPriceChangeApproval
        DespatchAgreement
        SaleByWarehouse
        OrderDespatch
        SaleOrderPriceRevision
        OrderDespatchRevision
        ReceiptDespatchRevision
        ContrcatRevision
        OrderReceiptRevision
        PurchaseOrderFulfillment
        Insurance
        RepairDiagnosis
        RepairDespatchRequest
        RepairOrderEntry
        RepairOutsourcing
        RepairSupplierReturns
        ''' <summary>
        ''' ApproveSalesOrder, AuthorisePendingCancelledLocalCredit_New and
        ''' Extcallcentre_UnapprovedOrder all equal 7, so a comparison by value cannot tell them
        ''' apart.
        ''' </summary>
        ApproveSalesOrder = Sale_AuthorizationPending
        RejectedSalesOrder = Sale_RejectedSaleOrders
        RejectedSalesReturn = Sale_RejectedSaleReturns
        AuthorisePendingCancelledLocalCredit_New = Sale_AuthorizationPending
        AuthorisePendingCreditControl = Sale_CreditControlPending
        ''' <summary>
        ''' Derived rather than literal: 194 + 1 gives 195, and the next member gets 196, so adding
        ''' members to the block from Renewals down shifts both.
        ''' </summary>
        RejectedCancelledLocalCredit = RepairSupplierReturns + 1
        RejectedCancelledLocalCredit_New
        IncompleteDealerReturns = Incomplete_Dealer_Returns
        AuthorisingPendingDealerReturns = Dealer_Return_Authorization_Pending
        RejectedDealerReturns = Rejected_Dealer_Returns
        ''' <summary>
        ''' 196 + 1 gives 197, so the last four members run from 197 to 200 and move if the members
        ''' above them change.
        ''' </summary>
        BackOrderAllocation = RejectedCancelledLocalCredit_New + 1
        DespatchConfirmation
        AssignedToDespatch
        BackOrders
    End Enum

    ''' <summary>
    ''' InitialState is 0, so a newly declared variable of this type starts there until it is set to
    ''' Permitted (1) or NotPermitted (2).
    ''' </summary>
    Public Enum UserRightStatus
        InitialState = 0
        Permitted
        NotPermitted
    End Enum

End Class
