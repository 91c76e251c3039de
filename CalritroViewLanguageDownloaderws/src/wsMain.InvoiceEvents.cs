/*
 * Holds the completion events of the asynchronous calls on this SOAP client, each with a private
 * delegate field and explicit add and remove accessors. Subscribing or unsubscribing rebuilds the
 * field's invocation list through Delegate.Combine or Delegate.Remove. The OnXxxOperationCompleted
 * callbacks, such as OnInvoicePendingListByteOperationCompleted, read these same fields and raise
 * the event only when the field is not null. Handlers must therefore be attached before the
 * matching XxxAsync call ends, or that call's result and error are lost.
 */
namespace Calritro.View.Common.ws { 
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Backing store for ShowHistoryForContraCompleted. It stays null until the first handler
        /// is added and becomes null again when the last one is removed.
        /// </summary>
        private ShowHistoryForContraCompletedEventHandler ShowHistoryForContraCompletedEvent;
        
        /// <summary>
        /// Like every field here, this holds the whole invocation list as one immutable delegate,
        /// so each change replaces the field rather than editing it.
        /// </summary>
        private PaymentReportListCompletedEventHandler PaymentReportListCompletedEvent;
        
        private PaymentSaveWithCv2AvsCheckCompletedEventHandler PaymentSaveWithCv2AvsCheckCompletedEvent;
        
        private SearchVoucherCompletedEventHandler SearchVoucherCompletedEvent;
        
        private GiftVoucherSummaryReportCompletedEventHandler GiftVoucherSummaryReportCompletedEvent;
        
        private GiftVoucherDetailReportCompletedEventHandler GiftVoucherDetailReportCompletedEvent;
        
        private PaymentAllocationListCompletedEventHandler PaymentAllocationListCompletedEvent;
        
        /// <summary>
        /// Backing store for InvoiceListCompleted. A null value here means no completion of that
        /// call reaches any caller.
        /// </summary>
        private InvoiceListCompletedEventHandler InvoiceListCompletedEvent;
        
        private MarkInvoiceCompletedSaleOrdersCompletedEventHandler MarkInvoiceCompletedSaleOrdersCompletedEvent;
        
        private InvoicePrintingCompletedEventHandler InvoicePrintingCompletedEvent;
        
        private InvoicePaymentsCompletedEventHandler InvoicePaymentsCompletedEvent;
        
        private InvoiceSaveCompletedEventHandler InvoiceSaveCompletedEvent;
        
        /// <summary>
        /// Backing store for DistributionInvoiceSaveDataSetCompleted, kept separate from
        /// DistributionInvoiceSaveCompletedEvent, so a handler on one event never sees completions
        /// of the other call.
        /// </summary>
        private DistributionInvoiceSaveDataSetCompletedEventHandler DistributionInvoiceSaveDataSetCompletedEvent;
        
        private DistributionInvoiceSaveCompletedEventHandler DistributionInvoiceSaveCompletedEvent;
        
        private InvoiceSaveWithOutAllocationCompletedEventHandler InvoiceSaveWithOutAllocationCompletedEvent;
        
        private SearchPendingInvoiceCompletedEventHandler SearchPendingInvoiceCompletedEvent;
        
        private SearchPrintPendingInvoiceCompletedEventHandler SearchPrintPendingInvoiceCompletedEvent;
        
        private SearchInvoiceCompletedEventHandler SearchInvoiceCompletedEvent;
        
        private SearchInvoicewithSaleNoteCompletedEventHandler SearchInvoicewithSaleNoteCompletedEvent;
        
        private SearchInvoiceWithOrderRefCompletedEventHandler SearchInvoiceWithOrderRefCompletedEvent;
        
        /// <summary>
        /// OnInvoicePendingListByteOperationCompleted checks this field for null and then invokes
        /// it with InvokeCompletedEventArgs wrapped in InvoicePendingListByteCompletedEventArgs.
        /// While it is null, the reply bytes and any error are dropped.
        /// </summary>
        private InvoicePendingListByteCompletedEventHandler InvoicePendingListByteCompletedEvent;
        
        /// <summary>
        /// Read by OnInvoicePrintPendingListByteOperationCompleted in the same way as the
        /// pending-list field, so the two byte-list calls report through separate events even
        /// though they take the same arguments.
        /// </summary>
        private InvoicePrintPendingListByteCompletedEventHandler InvoicePrintPendingListByteCompletedEvent;
        
        /// <summary>
        /// Raised by OnUpdateInvoiceStatusIDOperationCompleted. A handler must check Error before
        /// reading the bool result, because that callback passes the error through unchanged.
        /// </summary>
        private UpdateInvoiceStatusIDCompletedEventHandler UpdateInvoiceStatusIDCompletedEvent;
        
        /// <summary>
        /// Read by OnUpdateInvoicePrintedStatusOperationCompleted, which raises the event only when
        /// this field is non-null.
        /// </summary>
        private UpdateInvoicePrintedStatusCompletedEventHandler UpdateInvoicePrintedStatusCompletedEvent;
        
        /// <summary>
        /// Read by OnUpdateInvoiceStatusID_2OperationCompleted, and independent of
        /// UpdateInvoiceStatusIDCompletedEvent despite the similar name.
        /// </summary>
        private UpdateInvoiceStatusID_2CompletedEventHandler UpdateInvoiceStatusID_2CompletedEvent;
        
        /// <remarks/>
        public event ShowHistoryForContraCompletedEventHandler ShowHistoryForContraCompleted {
            // Delegate.Combine(null, value) returns value itself, so the first subscription just
            // stores the handler. Combine(existing, null) returns existing, so adding a null
            // handler leaves the list as it was.
            add { ShowHistoryForContraCompletedEvent = (ShowHistoryForContraCompletedEventHandler)Delegate.Combine(ShowHistoryForContraCompletedEvent, value); }
            // Delegate.Remove returns the list unchanged when the handler is not in it, so
            // removing a handler that was never added is a silent no-op. Removing the only handler
            // returns null.
            remove { ShowHistoryForContraCompletedEvent = (ShowHistoryForContraCompletedEventHandler)Delegate.Remove(ShowHistoryForContraCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event PaymentReportListCompletedEventHandler PaymentReportListCompleted {
            // Subscribing the same handler twice puts it in the list twice, and it then runs twice
            // per completion. For example, adding A, then B, then A gives the list A, B, A.
            add { PaymentReportListCompletedEvent = (PaymentReportListCompletedEventHandler)Delegate.Combine(PaymentReportListCompletedEvent, value); }
            // Remove takes out the last occurrence only. Tracing the list A, B, A: removing A
            // gives A, B, so A still runs once until it is removed a second time.
            remove { PaymentReportListCompletedEvent = (PaymentReportListCompletedEventHandler)Delegate.Remove(PaymentReportListCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event PaymentSaveWithCv2AvsCheckCompletedEventHandler PaymentSaveWithCv2AvsCheckCompleted {
            // Combine returns Delegate, hence the cast. Both operands have the same delegate type,
            // so the result has that type and the cast does not throw.
            add { PaymentSaveWithCv2AvsCheckCompletedEvent = (PaymentSaveWithCv2AvsCheckCompletedEventHandler)Delegate.Combine(PaymentSaveWithCv2AvsCheckCompletedEvent, value); }
            remove { PaymentSaveWithCv2AvsCheckCompletedEvent = (PaymentSaveWithCv2AvsCheckCompletedEventHandler)Delegate.Remove(PaymentSaveWithCv2AvsCheckCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event SearchVoucherCompletedEventHandler SearchVoucherCompleted {
            // Reading the field, combining and writing back happen with no lock. Two threads
            // subscribing at the same moment can each combine against the old list, and the later
            // write then drops the other thread's handler, so subscriptions belong on one thread.
            add { SearchVoucherCompletedEvent = (SearchVoucherCompletedEventHandler)Delegate.Combine(SearchVoucherCompletedEvent, value); }
            // The same read-then-write pattern applies to removal. A concurrent add and remove can
            // restore a handler that was just removed, or lose one that was just added.
            remove { SearchVoucherCompletedEvent = (SearchVoucherCompletedEventHandler)Delegate.Remove(SearchVoucherCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event GiftVoucherSummaryReportCompletedEventHandler GiftVoucherSummaryReportCompleted {
            add { GiftVoucherSummaryReportCompletedEvent = (GiftVoucherSummaryReportCompletedEventHandler)Delegate.Combine(GiftVoucherSummaryReportCompletedEvent, value); }
            remove { GiftVoucherSummaryReportCompletedEvent = (GiftVoucherSummaryReportCompletedEventHandler)Delegate.Remove(GiftVoucherSummaryReportCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event GiftVoucherDetailReportCompletedEventHandler GiftVoucherDetailReportCompleted {
            add { GiftVoucherDetailReportCompletedEvent = (GiftVoucherDetailReportCompletedEventHandler)Delegate.Combine(GiftVoucherDetailReportCompletedEvent, value); }
            remove { GiftVoucherDetailReportCompletedEvent = (GiftVoucherDetailReportCompletedEventHandler)Delegate.Remove(GiftVoucherDetailReportCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event PaymentAllocationListCompletedEventHandler PaymentAllocationListCompleted {
            add { PaymentAllocationListCompletedEvent = (PaymentAllocationListCompletedEventHandler)Delegate.Combine(PaymentAllocationListCompletedEvent, value); }
            remove { PaymentAllocationListCompletedEvent = (PaymentAllocationListCompletedEventHandler)Delegate.Remove(PaymentAllocationListCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoiceListCompletedEventHandler InvoiceListCompleted {
            // Adding from inside a handler while the event is being raised does not affect the
            // current raise. That raise invokes the list the field held at that moment, and the
            // new handler runs from the next completion on.
            add { InvoiceListCompletedEvent = (InvoiceListCompletedEventHandler)Delegate.Combine(InvoiceListCompletedEvent, value); }
            // Likewise, removing a handler during a raise does not stop it from running in that
            // raise, since the invocation list already captured is unchanged.
            remove { InvoiceListCompletedEvent = (InvoiceListCompletedEventHandler)Delegate.Remove(InvoiceListCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event MarkInvoiceCompletedSaleOrdersCompletedEventHandler MarkInvoiceCompletedSaleOrdersCompleted {
            add { MarkInvoiceCompletedSaleOrdersCompletedEvent = (MarkInvoiceCompletedSaleOrdersCompletedEventHandler)Delegate.Combine(MarkInvoiceCompletedSaleOrdersCompletedEvent, value); }
            remove { MarkInvoiceCompletedSaleOrdersCompletedEvent = (MarkInvoiceCompletedSaleOrdersCompletedEventHandler)Delegate.Remove(MarkInvoiceCompletedSaleOrdersCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoicePrintingCompletedEventHandler InvoicePrintingCompleted {
            add { InvoicePrintingCompletedEvent = (InvoicePrintingCompletedEventHandler)Delegate.Combine(InvoicePrintingCompletedEvent, value); }
            remove { InvoicePrintingCompletedEvent = (InvoicePrintingCompletedEventHandler)Delegate.Remove(InvoicePrintingCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoicePaymentsCompletedEventHandler InvoicePaymentsCompleted {
            add { InvoicePaymentsCompletedEvent = (InvoicePaymentsCompletedEventHandler)Delegate.Combine(InvoicePaymentsCompletedEvent, value); }
            remove { InvoicePaymentsCompletedEvent = (InvoicePaymentsCompletedEventHandler)Delegate.Remove(InvoicePaymentsCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoiceSaveCompletedEventHandler InvoiceSaveCompleted {
            // The accessors check nothing about value beyond its static type. Any
            // InvoiceSaveCompletedEventHandler, including one bound to a disposed object, is kept
            // and called on completion until it is removed.
            add { InvoiceSaveCompletedEvent = (InvoiceSaveCompletedEventHandler)Delegate.Combine(InvoiceSaveCompletedEvent, value); }
            remove { InvoiceSaveCompletedEvent = (InvoiceSaveCompletedEventHandler)Delegate.Remove(InvoiceSaveCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event DistributionInvoiceSaveDataSetCompletedEventHandler DistributionInvoiceSaveDataSetCompleted {
            add { DistributionInvoiceSaveDataSetCompletedEvent = (DistributionInvoiceSaveDataSetCompletedEventHandler)Delegate.Combine(DistributionInvoiceSaveDataSetCompletedEvent, value); }
            remove { DistributionInvoiceSaveDataSetCompletedEvent = (DistributionInvoiceSaveDataSetCompletedEventHandler)Delegate.Remove(DistributionInvoiceSaveDataSetCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event DistributionInvoiceSaveCompletedEventHandler DistributionInvoiceSaveCompleted {
            add { DistributionInvoiceSaveCompletedEvent = (DistributionInvoiceSaveCompletedEventHandler)Delegate.Combine(DistributionInvoiceSaveCompletedEvent, value); }
            remove { DistributionInvoiceSaveCompletedEvent = (DistributionInvoiceSaveCompletedEventHandler)Delegate.Remove(DistributionInvoiceSaveCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoiceSaveWithOutAllocationCompletedEventHandler InvoiceSaveWithOutAllocationCompleted {
            add { InvoiceSaveWithOutAllocationCompletedEvent = (InvoiceSaveWithOutAllocationCompletedEventHandler)Delegate.Combine(InvoiceSaveWithOutAllocationCompletedEvent, value); }
            remove { InvoiceSaveWithOutAllocationCompletedEvent = (InvoiceSaveWithOutAllocationCompletedEventHandler)Delegate.Remove(InvoiceSaveWithOutAllocationCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event SearchPendingInvoiceCompletedEventHandler SearchPendingInvoiceCompleted {
            add { SearchPendingInvoiceCompletedEvent = (SearchPendingInvoiceCompletedEventHandler)Delegate.Combine(SearchPendingInvoiceCompletedEvent, value); }
            remove { SearchPendingInvoiceCompletedEvent = (SearchPendingInvoiceCompletedEventHandler)Delegate.Remove(SearchPendingInvoiceCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event SearchPrintPendingInvoiceCompletedEventHandler SearchPrintPendingInvoiceCompleted {
            add { SearchPrintPendingInvoiceCompletedEvent = (SearchPrintPendingInvoiceCompletedEventHandler)Delegate.Combine(SearchPrintPendingInvoiceCompletedEvent, value); }
            remove { SearchPrintPendingInvoiceCompletedEvent = (SearchPrintPendingInvoiceCompletedEventHandler)Delegate.Remove(SearchPrintPendingInvoiceCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event SearchInvoiceCompletedEventHandler SearchInvoiceCompleted {
            add { SearchInvoiceCompletedEvent = (SearchInvoiceCompletedEventHandler)Delegate.Combine(SearchInvoiceCompletedEvent, value); }
            remove { SearchInvoiceCompletedEvent = (SearchInvoiceCompletedEventHandler)Delegate.Remove(SearchInvoiceCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event SearchInvoicewithSaleNoteCompletedEventHandler SearchInvoicewithSaleNoteCompleted {
            add { SearchInvoicewithSaleNoteCompletedEvent = (SearchInvoicewithSaleNoteCompletedEventHandler)Delegate.Combine(SearchInvoicewithSaleNoteCompletedEvent, value); }
            remove { SearchInvoicewithSaleNoteCompletedEvent = (SearchInvoicewithSaleNoteCompletedEventHandler)Delegate.Remove(SearchInvoicewithSaleNoteCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event SearchInvoiceWithOrderRefCompletedEventHandler SearchInvoiceWithOrderRefCompleted {
            add { SearchInvoiceWithOrderRefCompletedEvent = (SearchInvoiceWithOrderRefCompletedEventHandler)Delegate.Combine(SearchInvoiceWithOrderRefCompletedEvent, value); }
            remove { SearchInvoiceWithOrderRefCompletedEvent = (SearchInvoiceWithOrderRefCompletedEventHandler)Delegate.Remove(SearchInvoiceWithOrderRefCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoicePendingListByteCompletedEventHandler InvoicePendingListByteCompleted {
            // Attaching a handler here only takes effect for completions that arrive later. A
            // request whose callback ran while this list was null has already discarded its
            // result.
            add { InvoicePendingListByteCompletedEvent = (InvoicePendingListByteCompletedEventHandler)Delegate.Combine(InvoicePendingListByteCompletedEvent, value); }
            remove { InvoicePendingListByteCompletedEvent = (InvoicePendingListByteCompletedEventHandler)Delegate.Remove(InvoicePendingListByteCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event InvoicePrintPendingListByteCompletedEventHandler InvoicePrintPendingListByteCompleted {
            add { InvoicePrintPendingListByteCompletedEvent = (InvoicePrintPendingListByteCompletedEventHandler)Delegate.Combine(InvoicePrintPendingListByteCompletedEvent, value); }
            remove { InvoicePrintPendingListByteCompletedEvent = (InvoicePrintPendingListByteCompletedEventHandler)Delegate.Remove(InvoicePrintPendingListByteCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event UpdateInvoiceStatusIDCompletedEventHandler UpdateInvoiceStatusIDCompleted {
            // As with the other events, a handler added here stays referenced by this client until
            // it is removed. The subscriber's object lives at least as long as the wsMain
            // instance.
            add { UpdateInvoiceStatusIDCompletedEvent = (UpdateInvoiceStatusIDCompletedEventHandler)Delegate.Combine(UpdateInvoiceStatusIDCompletedEvent, value); }
            remove { UpdateInvoiceStatusIDCompletedEvent = (UpdateInvoiceStatusIDCompletedEventHandler)Delegate.Remove(UpdateInvoiceStatusIDCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event UpdateInvoicePrintedStatusCompletedEventHandler UpdateInvoicePrintedStatusCompleted {
            add { UpdateInvoicePrintedStatusCompletedEvent = (UpdateInvoicePrintedStatusCompletedEventHandler)Delegate.Combine(UpdateInvoicePrintedStatusCompletedEvent, value); }
            remove { UpdateInvoicePrintedStatusCompletedEvent = (UpdateInvoicePrintedStatusCompletedEventHandler)Delegate.Remove(UpdateInvoicePrintedStatusCompletedEvent, value); }
        }
        
        /// <remarks/>
        public event UpdateInvoiceStatusID_2CompletedEventHandler UpdateInvoiceStatusID_2Completed {
            // The _2 event is attached under its own name and field. Subscribing to
            // UpdateInvoiceStatusIDCompleted does not receive completions of
            // UpdateInvoiceStatusID_2Async.
            add { UpdateInvoiceStatusID_2CompletedEvent = (UpdateInvoiceStatusID_2CompletedEventHandler)Delegate.Combine(UpdateInvoiceStatusID_2CompletedEvent, value); }
            // Removal mirrors every other accessor here. Unbalanced removes are harmless no-ops,
            // and unbalanced adds leave extra invocations in place.
            remove { UpdateInvoiceStatusID_2CompletedEvent = (UpdateInvoiceStatusID_2CompletedEventHandler)Delegate.Remove(UpdateInvoiceStatusID_2CompletedEvent, value); }
        }
    }
}
