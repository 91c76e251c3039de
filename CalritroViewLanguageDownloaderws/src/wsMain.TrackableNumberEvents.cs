/*
 * Keeps the subscriber lists for the completion events of a SOAP web service client. There are 25
 * pairs, each a private delegate field with a public event whose add and remove accessors edit
 * that field. Adding runs Delegate.Combine over the field and the new handler and stores the
 * result, and removing runs Delegate.Remove the same way, so each field always holds the whole
 * invocation list of its event. Every field starts null, gets a list on the first add and goes
 * back to null when its last handler is removed. The pairs share no state, and no order of calls
 * is needed between them.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Holds the invocation list for DespatchProductListforGRNCompleted. An event with explicit
        /// accessors cannot be invoked by its own name, so raising it means invoking this private
        /// field from inside wsMain.
        /// </summary>
        private DespatchProductListforGRNCompletedEventHandler DespatchProductListforGRNCompletedEvent;
        
        private InternalGRNSaveCompletedEventHandler InternalGRNSaveCompletedEvent;
        
        private DespatchReceivedproductListCompletedEventHandler DespatchReceivedproductListCompletedEvent;
        
        private OutstandingDeliveriesSearchCompletedEventHandler OutstandingDeliveriesSearchCompletedEvent;
        
        private GRNOutstandingCheckCompletedEventHandler GRNOutstandingCheckCompletedEvent;
        
        private TrackableItemListForIDListCompletedEventHandler TrackableItemListForIDListCompletedEvent;
        
        private PickTrackableItemCompletedEventHandler PickTrackableItemCompletedEvent;
        
        private TrackableItemListForGRNCompletedEventHandler TrackableItemListForGRNCompletedEvent;
        
        private TrackableNumberListCompletedEventHandler TrackableNumberListCompletedEvent;
        
        /// <summary>
        /// A separate field with its own handler type, so handlers added to
        /// TrackableNumberListCompleted are never called through this one, and the reverse also
        /// holds.
        /// </summary>
        private TrackableNumberList1CompletedEventHandler TrackableNumberList1CompletedEvent;
        
        private TrackableNumberListForNoCompletedEventHandler TrackableNumberListForNoCompletedEvent;
        
        private ListTrackableNumberforEditCompletedEventHandler ListTrackableNumberforEditCompletedEvent;
        
        private TrackableNumberEditCompletedEventHandler TrackableNumberEditCompletedEvent;
        
        private CheckTrackableNumberCompletedEventHandler CheckTrackableNumberCompletedEvent;
        
        private IsTrackableNumberExistCompletedEventHandler IsTrackableNumberExistCompletedEvent;
        
        private TrackableNumberValidationForGRNFileImportCompletedEventHandler TrackableNumberValidationForGRNFileImportCompletedEvent;

        /// <summary>
        /// Kept apart from the fields at 40 and 44 even though the names differ only by suffix;
        /// each of the three file-import validation events has its own list.
        /// </summary>
        private TrackableNumberValidationForGRNFileImport1CompletedEventHandler TrackableNumberValidationForGRNFileImport1CompletedEvent;

        private TrackableNumberValidationForGRNFileImportWithSaveCompletedEventHandler TrackableNumberValidationForGRNFileImportWithSaveCompletedEvent;

        private TrackableNumberValidationForGRNCompletedEventHandler TrackableNumberValidationForGRNCompletedEvent;
        
        private ListTrackableNumberForSaleOrderCompletedEventHandler ListTrackableNumberForSaleOrderCompletedEvent;
        
        private UpfrontSubsidyClaimReportListCompletedEventHandler UpfrontSubsidyClaimReportListCompletedEvent;
        
        private UpfrontSubsidyClaimReportUpdateCompletedEventHandler UpfrontSubsidyClaimReportUpdateCompletedEvent;
        
        private SiteNumberSeriesUpdateCompletedEventHandler SiteNumberSeriesUpdateCompletedEvent;
        
        private GetNextReferenceCompletedEventHandler GetNextReferenceCompletedEvent;
        
        /// <summary>
        /// Like every field above it, this is an instance field, so each wsMain object keeps its
        /// own subscribers and nothing is shared between clients.
        /// </summary>
        private StockDiscrepancyDetailListInfoCompletedEventHandler StockDiscrepancyDetailListInfoCompletedEvent;

        public event DespatchProductListforGRNCompletedEventHandler DespatchProductListforGRNCompleted {
            add {
                // Combine with a null field returns value itself, and with a null value it returns
                // the field unchanged, so the first add needs no special case and adding null
                // changes nothing. Example: adding A and then B takes the field from null to A,
                // then to the two-entry list A, B, which runs in that order.
                DespatchProductListforGRNCompletedEvent = System.Delegate.Combine(DespatchProductListforGRNCompletedEvent, value) as DespatchProductListforGRNCompletedEventHandler;
            }
            remove {
                // Remove deletes the last occurrence of value and returns the list unchanged if
                // value is absent, so removing a handler that was never added does nothing.
                // Removing the only remaining handler returns null.
                DespatchProductListforGRNCompletedEvent = System.Delegate.Remove(DespatchProductListforGRNCompletedEvent, value) as DespatchProductListforGRNCompletedEventHandler;
            }
        }
        
        public event InternalGRNSaveCompletedEventHandler InternalGRNSaveCompleted {
            add {
                // The as cast does not turn a non-null result into null here. Combine keeps the
                // delegate type of its operands, and both are
                // InternalGRNSaveCompletedEventHandler.
                InternalGRNSaveCompletedEvent = System.Delegate.Combine(InternalGRNSaveCompletedEvent, value) as InternalGRNSaveCompletedEventHandler;
            }
            remove {
                // A handler added twice sits in the list twice and runs twice, and one remove
                // takes out only one copy. Example: add H, add H, remove H leaves a one-entry list
                // holding H.
                InternalGRNSaveCompletedEvent = System.Delegate.Remove(InternalGRNSaveCompletedEvent, value) as InternalGRNSaveCompletedEventHandler;
            }
        }
        
        public event DespatchReceivedproductListCompletedEventHandler DespatchReceivedproductListCompleted {
            add {
                // Delegates are immutable, so Combine builds a new list and assigns it to the
                // field. A list that a caller has already read and is invoking keeps its old
                // entries and does not see the new handler.
                DespatchReceivedproductListCompletedEvent = System.Delegate.Combine(DespatchReceivedproductListCompletedEvent, value) as DespatchReceivedproductListCompletedEventHandler;
            }
            remove {
                // For the same reason, a handler removed while the event is being raised from a
                // list read earlier still runs for that raise.
                DespatchReceivedproductListCompletedEvent = System.Delegate.Remove(DespatchReceivedproductListCompletedEvent, value) as DespatchReceivedproductListCompletedEventHandler;
            }
        }
        
        public event OutstandingDeliveriesSearchCompletedEventHandler OutstandingDeliveriesSearchCompleted {
            add {
                // Delegate equality compares target and method. To remove a handler, pass a
                // delegate with the same target and method as the one that was added; a different
                // delegate that merely does the same thing is not found.
                OutstandingDeliveriesSearchCompletedEvent = System.Delegate.Combine(OutstandingDeliveriesSearchCompletedEvent, value) as OutstandingDeliveriesSearchCompletedEventHandler;
            }
            remove {
                // If value is itself a multicast list, Remove deletes it only where it appears as
                // an unbroken run inside the field's list. It takes out the last such run and
                // otherwise leaves the field as it was.
                OutstandingDeliveriesSearchCompletedEvent = System.Delegate.Remove(OutstandingDeliveriesSearchCompletedEvent, value) as OutstandingDeliveriesSearchCompletedEventHandler;
            }
        }
        
        public event GRNOutstandingCheckCompletedEventHandler GRNOutstandingCheckCompleted {
            add {
                // The field returns to null after the last removal, so whatever reads it to raise
                // the event has to treat null as having no subscribers.
                GRNOutstandingCheckCompletedEvent = System.Delegate.Combine(GRNOutstandingCheckCompletedEvent, value) as GRNOutstandingCheckCompletedEventHandler;
            }
            remove {
                GRNOutstandingCheckCompletedEvent = System.Delegate.Remove(GRNOutstandingCheckCompletedEvent, value) as GRNOutstandingCheckCompletedEventHandler;
            }
        }
        
        public event TrackableItemListForIDListCompletedEventHandler TrackableItemListForIDListCompleted {
            add {
                TrackableItemListForIDListCompletedEvent = System.Delegate.Combine(TrackableItemListForIDListCompletedEvent, value) as TrackableItemListForIDListCompletedEventHandler;
            }
            remove {
                TrackableItemListForIDListCompletedEvent = System.Delegate.Remove(TrackableItemListForIDListCompletedEvent, value) as TrackableItemListForIDListCompletedEventHandler;
            }
        }
        
        public event PickTrackableItemCompletedEventHandler PickTrackableItemCompleted {
            add {
                // Handlers run in the order they were added. A handler that depends on the effects
                // of another must therefore be added after it.
                PickTrackableItemCompletedEvent = System.Delegate.Combine(PickTrackableItemCompletedEvent, value) as PickTrackableItemCompletedEventHandler;
            }
            remove {
                PickTrackableItemCompletedEvent = System.Delegate.Remove(PickTrackableItemCompletedEvent, value) as PickTrackableItemCompletedEventHandler;
            }
        }
        
        public event TrackableItemListForGRNCompletedEventHandler TrackableItemListForGRNCompleted {
            add {
                // In a multicast invocation, a handler that throws stops the handlers after it in
                // the list from running for that raise.
                TrackableItemListForGRNCompletedEvent = System.Delegate.Combine(TrackableItemListForGRNCompletedEvent, value) as TrackableItemListForGRNCompletedEventHandler;
            }
            remove {
                TrackableItemListForGRNCompletedEvent = System.Delegate.Remove(TrackableItemListForGRNCompletedEvent, value) as TrackableItemListForGRNCompletedEventHandler;
            }
        }
        
        public event TrackableNumberListCompletedEventHandler TrackableNumberListCompleted {
            add {
                // Each event edits only its own field. Adding a handler here has no effect on
                // TrackableNumberList1Completed or TrackableNumberListForNoCompleted, whose names
                // differ only by suffix.
                TrackableNumberListCompletedEvent = System.Delegate.Combine(TrackableNumberListCompletedEvent, value) as TrackableNumberListCompletedEventHandler;
            }
            remove {
                TrackableNumberListCompletedEvent = System.Delegate.Remove(TrackableNumberListCompletedEvent, value) as TrackableNumberListCompletedEventHandler;
            }
        }
        
        public event TrackableNumberList1CompletedEventHandler TrackableNumberList1Completed {
            add {
                // Adding the same method here and at TrackableNumberListCompleted puts a copy in
                // each field. Each copy is removed through its own event.
                TrackableNumberList1CompletedEvent = System.Delegate.Combine(TrackableNumberList1CompletedEvent, value) as TrackableNumberList1CompletedEventHandler;
            }
            remove {
                TrackableNumberList1CompletedEvent = System.Delegate.Remove(TrackableNumberList1CompletedEvent, value) as TrackableNumberList1CompletedEventHandler;
            }
        }
        
        public event TrackableNumberListForNoCompletedEventHandler TrackableNumberListForNoCompleted {
            add {
                TrackableNumberListForNoCompletedEvent = System.Delegate.Combine(TrackableNumberListForNoCompletedEvent, value) as TrackableNumberListForNoCompletedEventHandler;
            }
            remove {
                TrackableNumberListForNoCompletedEvent = System.Delegate.Remove(TrackableNumberListForNoCompletedEvent, value) as TrackableNumberListForNoCompletedEventHandler;
            }
        }
        
        public event ListTrackableNumberforEditCompletedEventHandler ListTrackableNumberforEditCompleted {
            add {
                ListTrackableNumberforEditCompletedEvent = System.Delegate.Combine(ListTrackableNumberforEditCompletedEvent, value) as ListTrackableNumberforEditCompletedEventHandler;
            }
            remove {
                ListTrackableNumberforEditCompletedEvent = System.Delegate.Remove(ListTrackableNumberforEditCompletedEvent, value) as ListTrackableNumberforEditCompletedEventHandler;
            }
        }
        
        public event TrackableNumberEditCompletedEventHandler TrackableNumberEditCompleted {
            add {
                TrackableNumberEditCompletedEvent = System.Delegate.Combine(TrackableNumberEditCompletedEvent, value) as TrackableNumberEditCompletedEventHandler;
            }
            remove {
                TrackableNumberEditCompletedEvent = System.Delegate.Remove(TrackableNumberEditCompletedEvent, value) as TrackableNumberEditCompletedEventHandler;
            }
        }
        
        public event CheckTrackableNumberCompletedEventHandler CheckTrackableNumberCompleted {
            add {
                // One method can be added to several of these events, with a copy in each field.
                // Removing it here leaves it subscribed everywhere else.
                CheckTrackableNumberCompletedEvent = System.Delegate.Combine(CheckTrackableNumberCompletedEvent, value) as CheckTrackableNumberCompletedEventHandler;
            }
            remove {
                CheckTrackableNumberCompletedEvent = System.Delegate.Remove(CheckTrackableNumberCompletedEvent, value) as CheckTrackableNumberCompletedEventHandler;
            }
        }
        
        public event IsTrackableNumberExistCompletedEventHandler IsTrackableNumberExistCompleted {
            add {
                IsTrackableNumberExistCompletedEvent = System.Delegate.Combine(IsTrackableNumberExistCompletedEvent, value) as IsTrackableNumberExistCompletedEventHandler;
            }
            remove {
                IsTrackableNumberExistCompletedEvent = System.Delegate.Remove(IsTrackableNumberExistCompletedEvent, value) as IsTrackableNumberExistCompletedEventHandler;
            }
        }
        
        public event TrackableNumberValidationForGRNFileImportCompletedEventHandler TrackableNumberValidationForGRNFileImportCompleted {
            add {
                // Only this event's field changes.
                // TrackableNumberValidationForGRNFileImport1Completed and
                // TrackableNumberValidationForGRNFileImportWithSaveCompleted keep their own
                // handlers.
                TrackableNumberValidationForGRNFileImportCompletedEvent = System.Delegate.Combine(TrackableNumberValidationForGRNFileImportCompletedEvent, value) as TrackableNumberValidationForGRNFileImportCompletedEventHandler;
            }
            remove {
                TrackableNumberValidationForGRNFileImportCompletedEvent = System.Delegate.Remove(TrackableNumberValidationForGRNFileImportCompletedEvent, value) as TrackableNumberValidationForGRNFileImportCompletedEventHandler;
            }
        }

        public event TrackableNumberValidationForGRNFileImport1CompletedEventHandler TrackableNumberValidationForGRNFileImport1Completed {
            add {
                TrackableNumberValidationForGRNFileImport1CompletedEvent = System.Delegate.Combine(TrackableNumberValidationForGRNFileImport1CompletedEvent, value) as TrackableNumberValidationForGRNFileImport1CompletedEventHandler;
            }
            remove {
                TrackableNumberValidationForGRNFileImport1CompletedEvent = System.Delegate.Remove(TrackableNumberValidationForGRNFileImport1CompletedEvent, value) as TrackableNumberValidationForGRNFileImport1CompletedEventHandler;
            }
        }

        public event TrackableNumberValidationForGRNFileImportWithSaveCompletedEventHandler TrackableNumberValidationForGRNFileImportWithSaveCompleted {
            add {
                TrackableNumberValidationForGRNFileImportWithSaveCompletedEvent = System.Delegate.Combine(TrackableNumberValidationForGRNFileImportWithSaveCompletedEvent, value) as TrackableNumberValidationForGRNFileImportWithSaveCompletedEventHandler;
            }
            remove {
                TrackableNumberValidationForGRNFileImportWithSaveCompletedEvent = System.Delegate.Remove(TrackableNumberValidationForGRNFileImportWithSaveCompletedEvent, value) as TrackableNumberValidationForGRNFileImportWithSaveCompletedEventHandler;
            }
        }

        public event TrackableNumberValidationForGRNCompletedEventHandler TrackableNumberValidationForGRNCompleted {
            add {
                // TrackableNumberValidationForGRNCompleted and the three file-import validation
                // events are four independent lists. Validation results reach only the handlers
                // added to the matching event.
                TrackableNumberValidationForGRNCompletedEvent = System.Delegate.Combine(TrackableNumberValidationForGRNCompletedEvent, value) as TrackableNumberValidationForGRNCompletedEventHandler;
            }
            remove {
                TrackableNumberValidationForGRNCompletedEvent = System.Delegate.Remove(TrackableNumberValidationForGRNCompletedEvent, value) as TrackableNumberValidationForGRNCompletedEventHandler;
            }
        }
        
        public event ListTrackableNumberForSaleOrderCompletedEventHandler ListTrackableNumberForSaleOrderCompleted {
            add {
                ListTrackableNumberForSaleOrderCompletedEvent = System.Delegate.Combine(ListTrackableNumberForSaleOrderCompletedEvent, value) as ListTrackableNumberForSaleOrderCompletedEventHandler;
            }
            remove {
                ListTrackableNumberForSaleOrderCompletedEvent = System.Delegate.Remove(ListTrackableNumberForSaleOrderCompletedEvent, value) as ListTrackableNumberForSaleOrderCompletedEventHandler;
            }
        }
        
        public event UpfrontSubsidyClaimReportListCompletedEventHandler UpfrontSubsidyClaimReportListCompleted {
            add {
                // A handler in this list keeps a reference to its target object. That object stays
                // reachable for as long as the handler remains here and the wsMain instance is
                // alive.
                UpfrontSubsidyClaimReportListCompletedEvent = System.Delegate.Combine(UpfrontSubsidyClaimReportListCompletedEvent, value) as UpfrontSubsidyClaimReportListCompletedEventHandler;
            }
            remove {
                UpfrontSubsidyClaimReportListCompletedEvent = System.Delegate.Remove(UpfrontSubsidyClaimReportListCompletedEvent, value) as UpfrontSubsidyClaimReportListCompletedEventHandler;
            }
        }
        
        public event UpfrontSubsidyClaimReportUpdateCompletedEventHandler UpfrontSubsidyClaimReportUpdateCompleted {
            add {
                UpfrontSubsidyClaimReportUpdateCompletedEvent = System.Delegate.Combine(UpfrontSubsidyClaimReportUpdateCompletedEvent, value) as UpfrontSubsidyClaimReportUpdateCompletedEventHandler;
            }
            remove {
                // Removing the handler here releases this list's reference to its target. Copies
                // added to other events or to other wsMain instances stay in place.
                UpfrontSubsidyClaimReportUpdateCompletedEvent = System.Delegate.Remove(UpfrontSubsidyClaimReportUpdateCompletedEvent, value) as UpfrontSubsidyClaimReportUpdateCompletedEventHandler;
            }
        }
        
        public event SiteNumberSeriesUpdateCompletedEventHandler SiteNumberSeriesUpdateCompleted {
            add {
                // Adding to one wsMain object's event does not affect any other wsMain object,
                // because the field is per instance.
                SiteNumberSeriesUpdateCompletedEvent = System.Delegate.Combine(SiteNumberSeriesUpdateCompletedEvent, value) as SiteNumberSeriesUpdateCompletedEventHandler;
            }
            remove {
                SiteNumberSeriesUpdateCompletedEvent = System.Delegate.Remove(SiteNumberSeriesUpdateCompletedEvent, value) as SiteNumberSeriesUpdateCompletedEventHandler;
            }
        }
        
        public event GetNextReferenceCompletedEventHandler GetNextReferenceCompleted {
            add {
                // The accessor parameter is typed as GetNextReferenceCompletedEventHandler, and
                // delegate types are sealed. Combine therefore always gets two operands of the
                // same type and does not throw for a type mismatch.
                GetNextReferenceCompletedEvent = System.Delegate.Combine(GetNextReferenceCompletedEvent, value) as GetNextReferenceCompletedEventHandler;
            }
            remove {
                GetNextReferenceCompletedEvent = System.Delegate.Remove(GetNextReferenceCompletedEvent, value) as GetNextReferenceCompletedEventHandler;
            }
        }
        
        public event StockDiscrepancyDetailListInfoCompletedEventHandler StockDiscrepancyDetailListInfoCompleted {
            add {
                // The add works like every accessor above: a null field becomes value, and a
                // non-null field becomes a new list with value appended at the end.
                StockDiscrepancyDetailListInfoCompletedEvent = System.Delegate.Combine(StockDiscrepancyDetailListInfoCompletedEvent, value) as StockDiscrepancyDetailListInfoCompletedEventHandler;
            }
            remove {
                // Removing from an empty list returns null and leaves the field null.
                // Unsubscribing before subscribing, or unsubscribing twice, therefore does
                // nothing.
                StockDiscrepancyDetailListInfoCompletedEvent = System.Delegate.Remove(StockDiscrepancyDetailListInfoCompletedEvent, value) as StockDiscrepancyDetailListInfoCompletedEventHandler;
            }
        }
    }
}
