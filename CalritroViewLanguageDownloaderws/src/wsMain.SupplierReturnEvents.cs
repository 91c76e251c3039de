/*
 * Declares one public completion event per operation on a partial SOAP client class derived from
 * SoapHttpClientProtocol, spanning invoice creation, reporting and date or employee changes,
 * supplier return lookups, searches, updates, notifications and printing, head office and received
 * return printing, and pending supplier despatch searches. Each event's delegate type fixes the
 * arguments its subscribers receive. Because these are field-like events, each one stays null
 * until a handler subscribes, so code that raises one must check for null first.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Handlers attach with += and detach with -=. Several handlers on the same event form a
        /// multicast delegate that runs them in the order they subscribed. If one handler throws,
        /// the handlers after it do not run. The same rules apply to every event below.
        /// </summary>
        public event CreateInvoicesForSaleOrderCompletedEventHandler CreateInvoicesForSaleOrderCompleted;

        /// <remarks/>
        public event InvoiceReportCompletedEventHandler InvoiceReportCompleted;

        /// <remarks/>
        public event ChangeSaleEmployeeInInvoiceCompletedEventHandler ChangeSaleEmployeeInInvoiceCompleted;

        /// <remarks/>
        public event InvoiceDateUpdateCompletedEventHandler InvoiceDateUpdateCompleted;

        /// <remarks/>
        public event SupplierReturnStatusListCompletedEventHandler SupplierReturnStatusListCompleted;

        /// <remarks/>
        public event SupplierReturnLookupListCompletedEventHandler SupplierReturnLookupListCompleted;

        /// <remarks/>
        public event SupplierReturnTrackableItemCompletedEventHandler SupplierReturnTrackableItemCompleted;

        /// <remarks/>
        public event SupplierReturnNonTrackableItemCompletedEventHandler SupplierReturnNonTrackableItemCompleted;

        /// <remarks/>
        public event SupplierCreditNoteNotificationsCompletedEventHandler SupplierCreditNoteNotificationsCompleted;

        /// <remarks/>
        public event SupplierReturnReasonListCompletedEventHandler SupplierReturnReasonListCompleted;

        /// <remarks/>
        public event SupplierReturnSearchCompletedEventHandler SupplierReturnSearchCompleted;

        /// <remarks/>
        public event SupplierReturnAdvancedSearchCompletedEventHandler SupplierReturnAdvancedSearchCompleted;

        /// <remarks/>
        public event SupplierReturnSelectCompletedEventHandler SupplierReturnSelectCompleted;

        /// <remarks/>
        public event SupplierReturnUpdateCompletedEventHandler SupplierReturnUpdateCompleted;

        /// <remarks/>
        public event SupplierReturnUpdateWithTransactionCompletedEventHandler SupplierReturnUpdateWithTransactionCompleted;

        /// <remarks/>
        public event SupplierReturnDetailProductSearchCompletedEventHandler SupplierReturnDetailProductSearchCompleted;

        /// <remarks/>
        public event SupplierReturnDetailProductSearchWithStartingIDCompletedEventHandler SupplierReturnDetailProductSearchWithStartingIDCompleted;

        /// <remarks/>
        public event SupplierReturnDetailProductSearchWithStartingIDWithItemsCompletedEventHandler SupplierReturnDetailProductSearchWithStartingIDWithItemsCompleted;

        /// <remarks/>
        public event SupplierReturnNotificationsCompletedEventHandler SupplierReturnNotificationsCompleted;

        /// <remarks/>
        public event SupplierReturnPrintSelectCompletedEventHandler SupplierReturnPrintSelectCompleted;

        /// <remarks/>
        public event HeadOfficeReturnPrintSelectCompletedEventHandler HeadOfficeReturnPrintSelectCompleted;

        /// <remarks/>
        public event ReturnReceivedPrintSelectCompletedEventHandler ReturnReceivedPrintSelectCompleted;

        /// <remarks/>
        public event SupplierDespatchSearchPendingCompletedEventHandler SupplierDespatchSearchPendingCompleted;

        /// <remarks/>
        public event SupplierReturnCheckCurrentItemStatusCompletedEventHandler SupplierReturnCheckCurrentItemStatusCompleted;
    }
}
