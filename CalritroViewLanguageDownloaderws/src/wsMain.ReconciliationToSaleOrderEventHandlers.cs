#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <summary>
    /// Each delegate here is its own type even where two signatures look alike. A method converts
    /// to this one only if its first parameter accepts object and its second is
    /// ReconciliationResolveDisputesCompletedEventArgs or a base type of it.
    /// </summary>
    public delegate void ReconciliationResolveDisputesCompletedEventHandler(object sender, ReconciliationResolveDisputesCompletedEventArgs e);
    
    /// <summary>
    /// This singular-named handler and the plural-named one on the next declaration take different
    /// args types. A method written against one therefore fails to compile when attached to the
    /// other's event, rather than failing at run time.
    /// </summary>
    public delegate void ReconciliationResolveUnrecognisedPaymentCompletedEventHandler(object sender, ReconciliationResolveUnrecognisedPaymentCompletedEventArgs e);
    
    public delegate void ReconciliationResolveUnrecognisedPaymentsCompletedEventHandler(object sender, ReconciliationResolveUnrecognisedPaymentsCompletedEventArgs e);
    
    /// <summary>
    /// Nothing in the signature constrains sender: it is whatever the raiser passes, possibly null.
    /// A handler that needs the raising instance has to cast it and check the result.
    /// </summary>
    public delegate void ReconciliationSearchCompletedEventHandler(object sender, ReconciliationSearchCompletedEventArgs e);
    
    public delegate void ReconciliationStatusDisputeListCompletedEventHandler(object sender, ReconciliationStatusDisputeListCompletedEventArgs e);
    
    /// <summary>
    /// Delegate instances are immutable. Adding a handler with += builds a new multicast instance,
    /// and removing one that was never added leaves the invocation list as it was without throwing.
    /// </summary>
    public delegate void ReconciliationStatusListCompletedEventHandler(object sender, ReconciliationStatusListCompletedEventArgs e);
    
    public delegate void RegionListCompletedEventHandler(object sender, RegionListCompletedEventArgs e);
    
    public delegate void RegionSaveCompletedEventHandler(object sender, RegionSaveCompletedEventArgs e);
    
    public delegate void RejectedOrderListForManagerByteCompletedEventHandler(object sender, RejectedOrderListForManagerByteCompletedEventArgs e);
    
    /// <summary>
    /// A method taking (object, RejectedOrderListForManagerCompletedEventArgs) binds here but not
    /// to the Byte-named delegate above it. Parameter types must match exactly or widen by
    /// reference conversion, and the two args types differ.
    /// </summary>
    public delegate void RejectedOrderListForManagerCompletedEventHandler(object sender, RejectedOrderListForManagerCompletedEventArgs e);
    
    public delegate void ReplenishingFormulaListCompletedEventHandler(object sender, ReplenishingFormulaListCompletedEventArgs e);
    
    public delegate void ReplenishingFormulaSaveCompletedEventHandler(object sender, ReplenishingFormulaSaveCompletedEventArgs e);
    
    public delegate void ReportFormatListCompletedEventHandler(object sender, ReportFormatListCompletedEventArgs e);
    
    /// <summary>
    /// When the args type derives from System.EventArgs, a method declared as (object sender,
    /// System.EventArgs e) can also be converted to this delegate. This lets one general handler,
    /// such as a logger, serve several of these events.
    /// </summary>
    public delegate void ResidentialStatusListCompletedEventHandler(object sender, ResidentialStatusListCompletedEventArgs e);
    
    public delegate void ResolveReasonListCompletedEventHandler(object sender, ResolveReasonListCompletedEventArgs e);
    
    public delegate void ResolveReasonUpdateCompletedEventHandler(object sender, ResolveReasonUpdateCompletedEventArgs e);
    
    public delegate void RestockItemUpdateCompletedEventHandler(object sender, RestockItemUpdateCompletedEventArgs e);
    
    /// <summary>
    /// If several handlers are combined into one instance of this type, invoking it calls them in
    /// the order they were added. An exception thrown by one prevents the later ones from running.
    /// </summary>
    public delegate void RetailCustomerSaveCompletedEventHandler(object sender, RetailCustomerSaveCompletedEventArgs e);
    
    public delegate void RetailCustomerSaveOnceCompletedEventHandler(object sender, RetailCustomerSaveOnceCompletedEventArgs e);
    
    public delegate void RetailLatestVersionCompletedEventHandler(object sender, RetailLatestVersionCompletedEventArgs e);
    
    public delegate void RetailLatestVersionNewCompletedEventHandler(object sender, RetailLatestVersionNewCompletedEventArgs e);
    
    public delegate void RetailSaleConnectionWizardLookupByteListCompletedEventHandler(object sender, RetailSaleConnectionWizardLookupByteListCompletedEventArgs e);
    
    /// <summary>
    /// This delegate and the next have names that differ only after By, and each has its own args
    /// type, so handlers for the two searches cannot be swapped.
    /// </summary>
    public delegate void RetailSaleReturnSearchByInvoiceIdCompletedEventHandler(object sender, RetailSaleReturnSearchByInvoiceIdCompletedEventArgs e);
    
    public delegate void RetailSaleReturnSearchByInvoiceRefCompletedEventHandler(object sender, RetailSaleReturnSearchByInvoiceRefCompletedEventArgs e);
    
    public delegate void ReturnItemValidateCompletedEventHandler(object sender, ReturnItemValidateCompletedEventArgs e);
    
    public delegate void ReturnReasonListCompletedEventHandler(object sender, ReturnReasonListCompletedEventArgs e);
    
    public delegate void ReturnReasonSaveCompletedEventHandler(object sender, ReturnReasonSaveCompletedEventArgs e);
    
    public delegate void ReturnReceivedPrintSelectCompletedEventHandler(object sender, ReturnReceivedPrintSelectCompletedEventArgs e);
    
    public delegate void ReturnRejectConfirmCompletedEventHandler(object sender, ReturnRejectConfirmCompletedEventArgs e);
    
    public delegate void ReturnRejectItemsForManagerCompletedEventHandler(object sender, ReturnRejectItemsForManagerCompletedEventArgs e);
    
    public delegate void ReturnRejectUpdateCompletedEventHandler(object sender, ReturnRejectUpdateCompletedEventArgs e);
    
    /// <summary>
    /// A handler runs synchronously inside the invocation, so slow work in it holds up the raiser
    /// and any handler subscribed after it.
    /// </summary>
    public delegate void ReturnSaleOrderSearchByteRetailCompletedEventHandler(object sender, ReturnSaleOrderSearchByteRetailCompletedEventArgs e);
    
    public delegate void ReturnsDetailListCompletedEventHandler(object sender, ReturnsDetailListCompletedEventArgs e);
    
    public delegate void ReverseAllocationCompletedEventHandler(object sender, ReverseAllocationCompletedEventArgs e);
    
    public delegate void ReverseCommissionStatementCompletedEventHandler(object sender, ReverseCommissionStatementCompletedEventArgs e);
    
    public delegate void ReverseReservedPOCompletedEventHandler(object sender, ReverseReservedPOCompletedEventArgs e);
    
    public delegate void RptDespatchListCompletedEventHandler(object sender, RptDespatchListCompletedEventArgs e);
    
    public delegate void RptStockTransferListCompletedEventHandler(object sender, RptStockTransferListCompletedEventArgs e);
    
    public delegate void SaleAnalysisReportCompletedEventHandler(object sender, SaleAnalysisReportCompletedEventArgs e);
    
    public delegate void SaleBasePickListPrintAllowCompletedEventHandler(object sender, SaleBasePickListPrintAllowCompletedEventArgs e);
    
    public delegate void SaleDataListCompletedEventHandler(object sender, SaleDataListCompletedEventArgs e);
    
    /// <summary>
    /// The signature returns void, so a handler cannot hand a value back through the call; anything
    /// it produces must go through e, sender or shared state.
    /// </summary>
    public delegate void SaleDataListForSeletedInvoicesCompletedEventHandler(object sender, SaleDataListForSeletedInvoicesCompletedEventArgs e);
    
    public delegate void SaleDataSearchCompletedEventHandler(object sender, SaleDataSearchCompletedEventArgs e);
    
    public delegate void SaleDealMatrixInitialDataListCompletedEventHandler(object sender, SaleDealMatrixInitialDataListCompletedEventArgs e);
    
    public delegate void SaleDespatchGetAvailableQtyCompletedEventHandler(object sender, SaleDespatchGetAvailableQtyCompletedEventArgs e);
    
    public delegate void SaleDespatchLookupListCompletedEventHandler(object sender, SaleDespatchLookupListCompletedEventArgs e);
    
    public delegate void SaleDespatchLookupLoadDataNewLoadLookupsCompletedEventHandler(object sender, SaleDespatchLookupLoadDataNewLoadLookupsCompletedEventArgs e);
    
    /// <summary>
    /// Subscribing the same method twice puts it in the invocation list twice, so it runs twice per
    /// completion. A single -= removes only the last occurrence.
    /// </summary>
    public delegate void SaleDespatchSaveCompletedEventHandler(object sender, SaleDespatchSaveCompletedEventArgs e);
    
    public delegate void SaleDispatchesDocumentPrintingUpdateCompletedEventHandler(object sender, SaleDispatchesDocumentPrintingUpdateCompletedEventArgs e);
    
    public delegate void SaleExchangeTrackableItemListCompletedEventHandler(object sender, SaleExchangeTrackableItemListCompletedEventArgs e);
    
    public delegate void SaleHandsetTariffMatrixByteListCompletedEventHandler(object sender, SaleHandsetTariffMatrixByteListCompletedEventArgs e);
    
    public delegate void SaleHandsetTariffMatrixByteListWithGPCompletedEventHandler(object sender, SaleHandsetTariffMatrixByteListWithGPCompletedEventArgs e);
    
    public delegate void SaleHandsetTariffMatrixByteListWithSupplierCompletedEventHandler(object sender, SaleHandsetTariffMatrixByteListWithSupplierCompletedEventArgs e);
    
    public delegate void SaleHandsetTariffMatrixListCompletedEventHandler(object sender, SaleHandsetTariffMatrixListCompletedEventArgs e);
    
    public delegate void SaleHandsetTariffServiceProviderListCompletedEventHandler(object sender, SaleHandsetTariffServiceProviderListCompletedEventArgs e);
    
    /// <summary>
    /// Lambdas convert as well: in (s, args) =&gt; { ... } the parameter types come from this
    /// declaration, so args is typed as SaleInitialDataByteListCompletedEventArgs without a cast.
    /// </summary>
    public delegate void SaleInitialDataByteListCompletedEventHandler(object sender, SaleInitialDataByteListCompletedEventArgs e);
    
    public delegate void SaleInitialDataListCompletedEventHandler(object sender, SaleInitialDataListCompletedEventArgs e);
    
    public delegate void SaleMatrixInitialDataListCompletedEventHandler(object sender, SaleMatrixInitialDataListCompletedEventArgs e);
    
    public delegate void SaleOrderAuthoriseCompletedEventHandler(object sender, SaleOrderAuthoriseCompletedEventArgs e);
    
    public delegate void SaleOrderCancelCompletedEventHandler(object sender, SaleOrderCancelCompletedEventArgs e);
    
    public delegate void SaleOrderCancelListCompletedEventHandler(object sender, SaleOrderCancelListCompletedEventArgs e);
    
    /// <summary>
    /// A lambda of this type that captures local variables keeps them alive for as long as the
    /// event it was added to still references it, which lasts until it is removed.
    /// </summary>
    public delegate void SaleOrderCancelValidateCompletedEventHandler(object sender, SaleOrderCancelValidateCompletedEventArgs e);
    
    public delegate void SaleOrderChangeFulfillMentSiteCompletedEventHandler(object sender, SaleOrderChangeFulfillMentSiteCompletedEventArgs e);
    
    public delegate void SaleOrderConnectionListCompletedEventHandler(object sender, SaleOrderConnectionListCompletedEventArgs e);
    
    public delegate void SaleOrderConnectionListForReconciliationCompletedEventHandler(object sender, SaleOrderConnectionListForReconciliationCompletedEventArgs e);
    
    public delegate void SaleOrderCreditControlApprovedCompletedEventHandler(object sender, SaleOrderCreditControlApprovedCompletedEventArgs e);
    
    /// <summary>
    /// Reassigning sender or e inside a handler changes only that handler's own parameters. Other
    /// handlers in the same invocation list still receive the values the raiser passed.
    /// </summary>
    public delegate void SaleOrderDataByteListCompletedEventHandler(object sender, SaleOrderDataByteListCompletedEventArgs e);
    
    public delegate void SaleOrderDataListCompletedEventHandler(object sender, SaleOrderDataListCompletedEventArgs e);
    
    public delegate void SaleOrderDataListForDespatchCompletedEventHandler(object sender, SaleOrderDataListForDespatchCompletedEventArgs e);
    
    public delegate void SaleOrderDataListForRetailReturnCompletedEventHandler(object sender, SaleOrderDataListForRetailReturnCompletedEventArgs e);
    
    public delegate void SaleOrderDesPatchAndInvoiceUpdatetCompletedEventHandler(object sender, SaleOrderDesPatchAndInvoiceUpdatetCompletedEventArgs e);
    
    public delegate void SaleOrderDetailCompletedEventHandler(object sender, SaleOrderDetailCompletedEventArgs e);
    
    public delegate void SaleOrderDetailListCompletedEventHandler(object sender, SaleOrderDetailListCompletedEventArgs e);
    
    public delegate void SaleOrderDetailPriceUpdateCompletedEventHandler(object sender, SaleOrderDetailPriceUpdateCompletedEventArgs e);
    
    public delegate void SaleOrderDetailSaveUndoAllocationCompletedEventHandler(object sender, SaleOrderDetailSaveUndoAllocationCompletedEventArgs e);
    
    public delegate void SaleOrderDetailSaveWarehouseStatusCompletedEventHandler(object sender, SaleOrderDetailSaveWarehouseStatusCompletedEventArgs e);
    
    /// <summary>
    /// Unlike most of its neighbours, this handler receives the plain AsyncCompletedEventArgs,
    /// which carries Error, Cancelled and UserState but no typed result. A handler learns of
    /// success only by finding Error null and Cancelled false. Since AsyncCompletedEventArgs
    /// derives from EventArgs, an (object, EventArgs) method also binds here.
    /// </summary>
    public delegate void SaleOrderDetailUpdateManualAllocationCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    
    /// <summary>
    /// This has the same signature as the delegate above, so one method can be subscribed to both
    /// events. An instance of one type still cannot be assigned or cast to the other; new
    /// SaleOrderDetailUpdateManualUndoAllocationCompletedEventHandler(existing) wraps it instead.
    /// </summary>
    public delegate void SaleOrderDetailUpdateManualUndoAllocationCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    
    public delegate void SaleOrderHistoryListCompletedEventHandler(object sender, SaleOrderHistoryListCompletedEventArgs e);
    
    public delegate void SaleOrderIdentityCheckCompletedEventHandler(object sender, SaleOrderIdentityCheckCompletedEventArgs e);
    
    public delegate void SaleOrderItemListCompletedEventHandler(object sender, SaleOrderItemListCompletedEventArgs e);
    
    public delegate void SaleOrderItemUpdateCompletedEventHandler(object sender, SaleOrderItemUpdateCompletedEventArgs e);
    
    public delegate void SaleOrderItemViaExSaleOrderDtlIDListCompletedEventHandler(object sender, SaleOrderItemViaExSaleOrderDtlIDListCompletedEventArgs e);
    
    public delegate void SaleOrderLayawayListCompletedEventHandler(object sender, SaleOrderLayawayListCompletedEventArgs e);
    
    public delegate void SaleOrderListByDealerCompletedEventHandler(object sender, SaleOrderListByDealerCompletedEventArgs e);
    
    public delegate void SaleOrderListCompletedEventHandler(object sender, SaleOrderListCompletedEventArgs e);
    
    public delegate void SaleOrderMoveCreditControlCompletedEventHandler(object sender, SaleOrderMoveCreditControlCompletedEventArgs e);
    
    public delegate void SaleOrderPaymentCompletedEventHandler(object sender, SaleOrderPaymentCompletedEventArgs e);
    
    /// <summary>
    /// This and the singular-named delegate just above take different args types, so a payment
    /// handler written for one event has to be duplicated, or typed on a shared base class, to
    /// serve the other.
    /// </summary>
    public delegate void SaleOrderPaymentsCompletedEventHandler(object sender, SaleOrderPaymentsCompletedEventArgs e);
    
    public delegate void SaleOrderPickListPrintBatchUpdateCompletedEventHandler(object sender, SaleOrderPickListPrintBatchUpdateCompletedEventArgs e);
    
    public delegate void SaleOrderRejectCompletedEventHandler(object sender, SaleOrderRejectCompletedEventArgs e);
    
    public delegate void SaleOrderRetailSaveByteCompletedEventHandler(object sender, SaleOrderRetailSaveByteCompletedEventArgs e);
    
    public delegate void SaleOrderRetailSaveCompletedEventHandler(object sender, SaleOrderRetailSaveCompletedEventArgs e);
    
    /// <summary>
    /// SaleOrderSave, SaleOrderSaveWithTransaction and SaleOrderSaveWithWorkstation each get their
    /// own delegate and args type. One method can serve all three only if its second parameter is a
    /// common base type of those args.
    /// </summary>
    public delegate void SaleOrderSaveCompletedEventHandler(object sender, SaleOrderSaveCompletedEventArgs e);
    
    public delegate void SaleOrderSaveWithTransactionCompletedEventHandler(object sender, SaleOrderSaveWithTransactionCompletedEventArgs e);
    
    public delegate void SaleOrderSaveWithWorkstationCompletedEventHandler(object sender, SaleOrderSaveWithWorkstationCompletedEventArgs e);
    
    public delegate void SaleOrderSearchAltCompletedEventHandler(object sender, SaleOrderSearchAltCompletedEventArgs e);
    
    /// <summary>
    /// The 1 suffix makes this a different type from the next declaration despite the otherwise
    /// identical name, and each handler must be written against its own args type.
    /// </summary>
    public delegate void SaleOrderSearchByWarehouseStatusByte1CompletedEventHandler(object sender, SaleOrderSearchByWarehouseStatusByte1CompletedEventArgs e);
    
    public delegate void SaleOrderSearchByWarehouseStatusByteCompletedEventHandler(object sender, SaleOrderSearchByWarehouseStatusByteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchByWarehouseStatusCompletedEventHandler(object sender, SaleOrderSearchByWarehouseStatusCompletedEventArgs e);
    
    public delegate void SaleOrderSearchByteCompletedEventHandler(object sender, SaleOrderSearchByteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchByteRetailCompletedEventHandler(object sender, SaleOrderSearchByteRetailCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteCompletedEventHandler(object sender, SaleOrderSearchChannelByteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteWithNoteCompletedEventHandler(object sender, SaleOrderSearchChannelByteWithNoteCompletedEventArgs e);
    
    /// <summary>
    /// forAllType here and forAllTypes on the next line name two distinct delegate types. An event
    /// declared with one rejects a method whose second parameter is typed for the other.
    /// </summary>
    public delegate void SaleOrderSearchChannelByteWithNoteforAllTypeCompletedEventHandler(object sender, SaleOrderSearchChannelByteWithNoteforAllTypeCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteWithNoteforAllTypesCompletedEventHandler(object sender, SaleOrderSearchChannelByteWithNoteforAllTypesCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteWithNotesCompletedEventHandler(object sender, SaleOrderSearchChannelByteWithNotesCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteforSaleFulFillmentCompletedEventHandler(object sender, SaleOrderSearchChannelByteforSaleFulFillmentCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompletedEventHandler(object sender, SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompletedEventHandler(object sender, SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompletedEventArgs e);
    
    public delegate void SaleOrderSearchCompletedEventHandler(object sender, SaleOrderSearchCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelCompletedEventHandler(object sender, SaleOrderSearchForChannelCompletedEventArgs e);
    
    /// <summary>
    /// ReturnableOnly, ReturnableOnlyWithNote and ReturnableOnlyWithNotes are three separate types
    /// on consecutive declarations. Which one a handler gets depends only on which event it is
    /// subscribed to, not on anything inside the delegate.
    /// </summary>
    public delegate void SaleOrderSearchForChannelReturnableOnlyCompletedEventHandler(object sender, SaleOrderSearchForChannelReturnableOnlyCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelReturnableOnlyWithNoteCompletedEventHandler(object sender, SaleOrderSearchForChannelReturnableOnlyWithNoteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelReturnableOnlyWithNotesCompletedEventHandler(object sender, SaleOrderSearchForChannelReturnableOnlyWithNotesCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelWithNoteCompletedEventHandler(object sender, SaleOrderSearchForChannelWithNoteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelWithNoteforAllTypeCompletedEventHandler(object sender, SaleOrderSearchForChannelWithNoteforAllTypeCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelWithNoteforAllTypesCompletedEventHandler(object sender, SaleOrderSearchForChannelWithNoteforAllTypesCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForChannelWithNotesCompletedEventHandler(object sender, SaleOrderSearchForChannelWithNotesCompletedEventArgs e);
    
    /// <summary>
    /// Customer1 at this declaration and Customer at the next are separate types with separate
    /// args. The same holds for each suffixed and unsuffixed pair of customer-search delegates down
    /// to the end of the namespace.
    /// </summary>
    public delegate void SaleOrderSearchForCustomer1CompletedEventHandler(object sender, SaleOrderSearchForCustomer1CompletedEventArgs e);
    
    public delegate void SaleOrderSearchForCustomerCompletedEventHandler(object sender, SaleOrderSearchForCustomerCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForCustomerWithNote1CompletedEventHandler(object sender, SaleOrderSearchForCustomerWithNote1CompletedEventArgs e);
    
    public delegate void SaleOrderSearchForCustomerWithNoteCompletedEventHandler(object sender, SaleOrderSearchForCustomerWithNoteCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForCustomerWithNotes1CompletedEventHandler(object sender, SaleOrderSearchForCustomerWithNotes1CompletedEventArgs e);
    
    public delegate void SaleOrderSearchForCustomerWithNotesCompletedEventHandler(object sender, SaleOrderSearchForCustomerWithNotesCompletedEventArgs e);
    
    public delegate void SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1CompletedEventHandler(object sender, SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1CompletedEventArgs e);
    
    /// <summary>
    /// This is the last declaration before the restore re-enables warning 1591, so any public
    /// member placed after the closing brace needs an XML comment or it warns again.
    /// </summary>
    public delegate void SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompletedEventHandler(object sender, SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompletedEventArgs e);
}

#pragma warning restore 1591
