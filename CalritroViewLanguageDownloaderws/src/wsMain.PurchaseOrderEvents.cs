/*
 * Declares a set of public events on a partial SOAP client proxy class that derives from
 * SoapHttpClientProtocol; the delegate types that set each handler's signature are declared
 * elsewhere. Nothing here raises the events; as field-like events, they can only be invoked from
 * inside the class itself.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Each field-like event has a backing delegate that stays null until the first handler is
        /// added, so any code that raises it must check for null first.
        /// </summary>
        public event PurchaseOrderStatusByCountrySelectCompletedEventHandler PurchaseOrderStatusByCountrySelectCompleted;

        public event PurchaseOrderStatusByCountryForTypeSelectCompletedEventHandler PurchaseOrderStatusByCountryForTypeSelectCompleted;

        public event PurchaseOrderStatusByCountryUpdateCompletedEventHandler PurchaseOrderStatusByCountryUpdateCompleted;

        public event PurchaseOrderSearchByWarehouseStatusCompletedEventHandler PurchaseOrderSearchByWarehouseStatusCompleted;

        /// <summary>
        /// This is a separate event from the one above, so a handler attached to one does not
        /// receive the other's notifications; the same holds for the pairs at 38/40 and 46/48.
        /// </summary>
        public event PurchaseOrderSearchByWarehouseStatusByteCompletedEventHandler PurchaseOrderSearchByWarehouseStatusByteCompleted;

        public event DistributionInvoicePendingListByteCompletedEventHandler DistributionInvoicePendingListByteCompleted;

        public event PurchaseOrderSearchCompletedEventHandler PurchaseOrderSearchCompleted;

        public event PurchaseOrderSearch1CompletedEventHandler PurchaseOrderSearch1Completed;

        public event PurchaseOrderBatchSearchCompletedEventHandler PurchaseOrderBatchSearchCompleted;

        public event PurchaseOrderBatchDetailsSearchCompletedEventHandler PurchaseOrderBatchDetailsSearchCompleted;

        public event PurchaseOrderAdvancedSearchCompletedEventHandler PurchaseOrderAdvancedSearchCompleted;

        public event PurchaseOrderSelectCompletedEventHandler PurchaseOrderSelectCompleted;

        public event EmployeeListWithoutSoapHeaderCompletedEventHandler EmployeeListWithoutSoapHeaderCompleted;

        public event PurchaseOrderLoadCompletedEventHandler PurchaseOrderLoadCompleted;

        public event PurchaseOrderCancelCompletedEventHandler PurchaseOrderCancelCompleted;

        public event PurchaseOrderUpdateCompletedEventHandler PurchaseOrderUpdateCompleted;

        public event PurchaseOrderInternalNoteUpdateCompletedEventHandler PurchaseOrderInternalNoteUpdateCompleted;

        public event PurchaseOrderDetailProductSearchCompletedEventHandler PurchaseOrderDetailProductSearchCompleted;

        public event PurchaseOrderDetailProductSearchByteCompletedEventHandler PurchaseOrderDetailProductSearchByteCompleted;

        public event ListPurchaseOrderReportCompletedEventHandler ListPurchaseOrderReportCompleted;

        public event PurchaseOrderDetailsForManualAllocationCompletedEventHandler PurchaseOrderDetailsForManualAllocationCompleted;

        public event DespatchPendingReservedPOListByteCompletedEventHandler DespatchPendingReservedPOListByteCompleted;

        public event DespatchPendingReservedPOListCompletedEventHandler DespatchPendingReservedPOListCompleted;
    }
}
