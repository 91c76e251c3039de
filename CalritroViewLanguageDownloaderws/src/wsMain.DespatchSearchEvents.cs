/*
 * Adds to a partial SOAP client proxy class, built on SoapHttpClientProtocol, a set of public
 * events whose subscriber lists are kept in private delegate fields, each event bound to exactly
 * one field of its own. Every add and remove accessor follows one lock-free scheme: read the
 * field, build a new combined or reduced delegate from that snapshot, and publish it with
 * Interlocked.CompareExchange, retrying whenever another thread replaced the field in between.
 * Because delegates are immutable, a field is only ever replaced as a whole, so any copy of it is
 * a complete, fixed list. Subscribing and unsubscribing need no set order and no setup call, and
 * warning 1591, the missing-XML-comment warning for public members, is turned off here and
 * restored at the end.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Holds the current invocation list for SupplierReturnExportToExcelCompleted; null means
        /// no subscribers. It has no initializer, so every new proxy instance starts with no
        /// handlers. The accessors never change it in place; they only swap in a new delegate
        /// instance.
        /// </summary>
        private SupplierReturnExportToExcelCompletedEventHandler SupplierReturnExportToExcelCompletedEvent;
        
        private RetailLatestVersionCompletedEventHandler RetailLatestVersionCompletedEvent;
        
        private RetailLatestVersionNewCompletedEventHandler RetailLatestVersionNewCompletedEvent;
        
        private PreviousPhoneNumberListCompletedEventHandler PreviousPhoneNumberListCompletedEvent;
        
        /// <summary>
        /// The Byte variant keeps its own list, apart from the SearchConnectionsCompleted field
        /// below, so subscribing to one of the pair never adds a handler to the other.
        /// </summary>
        private SearchConnectionsByteCompletedEventHandler SearchConnectionsByteCompletedEvent;
        
        private SearchConnectionsCompletedEventHandler SearchConnectionsCompletedEvent;
        
        private DealerConnectionSearchWithEmployeeCompletedEventHandler DealerConnectionSearchWithEmployeeCompletedEvent;
        
        private DealerConnectionSearchCompletedEventHandler DealerConnectionSearchCompletedEvent;

        private RptDespatchListCompletedEventHandler RptDespatchListCompletedEvent;
        
        private DespatchListCompletedEventHandler DespatchListCompletedEvent;
        
        private DespatchLookupListCompletedEventHandler DespatchLookupListCompletedEvent;
        
        private SupplierDespatchLookupListCompletedEventHandler SupplierDespatchLookupListCompletedEvent;

        private DespatchSearchWithEmployeeCompletedEventHandler DespatchSearchWithEmployeeCompletedEvent;

        /// <summary>
        /// DespatchSearchCompleted and DespatchSearch1Completed each have a field here; a handler
        /// attached to one is not reachable through the other's list.
        /// </summary>
        private DespatchSearchCompletedEventHandler DespatchSearchCompletedEvent;

        private DespatchSearch1CompletedEventHandler DespatchSearch1CompletedEvent;

        private DespatchSearchAltCompletedEventHandler DespatchSearchAltCompletedEvent;
        
        private DespatchSearchByWarehouseStatusCompletedEventHandler DespatchSearchByWarehouseStatusCompletedEvent;
        
        private DespatchSearchByWarehouseStatusByteCompletedEventHandler DespatchSearchByWarehouseStatusByteCompletedEvent;

        private PendingDespatchCollectionForManagerByteCompletedEventHandler PendingDespatchCollectionForManagerByteCompletedEvent;
        
        private PendingDespatchCollectionForManagerCompletedEventHandler PendingDespatchCollectionForManagerCompletedEvent;
        
        private PendingCustomerReceiveForManagerByteCompletedEventHandler PendingCustomerReceiveForManagerByteCompletedEvent;
        
        private PendingDocumentPrintForManagerByteCompletedEventHandler PendingDocumentPrintForManagerByteCompletedEvent;
        
        private PendingDespatchDeliveryForManagerByteCompletedEventHandler PendingDespatchDeliveryForManagerByteCompletedEvent;
        
        private DespatchDetailListCompletedEventHandler DespatchDetailListCompletedEvent;
        
        private DespatchProductListCompletedEventHandler DespatchProductListCompletedEvent;
        
        /// <summary>
        /// When adding another event, give it a field like this one and make both of its accessors
        /// pass this exact field by ref to CompareExchange. Pointing an accessor at another event's
        /// field would merge or strip that event's handlers instead.
        /// </summary>
        private DespatchProductListWithSupplierCompletedEventHandler DespatchProductListWithSupplierCompletedEvent;

        /// <summary>
        /// Declared with explicit add and remove accessors, so += and -= on this event run the
        /// compare-and-swap loops below instead of taking a lock; handlers attached from several
        /// threads at once are all kept.
        /// </summary>
        public event SupplierReturnExportToExcelCompletedEventHandler SupplierReturnExportToExcelCompleted {
            add {
                // inUpdate is the candidate new list, existingValue the last value seen in the
                // field, and comparand the value the candidate was built from. They are declared
                // outside the do block because the while test after the block must still see
                // comparand and existingValue.
                SupplierReturnExportToExcelCompletedEventHandler inUpdate;
                // A plain read is enough: if this snapshot is already out of date, the
                // CompareExchange below finds a different value in the field and the loop tries
                // again with it.
                SupplierReturnExportToExcelCompletedEventHandler existingValue = this.SupplierReturnExportToExcelCompletedEvent;
                SupplierReturnExportToExcelCompletedEventHandler comparand;
                do {
                    // Setting comparand before building inUpdate ties the candidate to one exact
                    // snapshot, and that snapshot is what CompareExchange checks the field
                    // against.
                    comparand = existingValue;
                    // Combine appends value's invocation list after comparand's. With no
                    // subscribers, comparand is null and the result is value itself; a null value
                    // returns comparand unchanged. Example: the field holds A, value is B, and
                    // inUpdate becomes the two-entry list [A, B].
                    inUpdate = ((SupplierReturnExportToExcelCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // CompareExchange writes inUpdate only if the field still refers to comparand,
                    // and it returns whatever the field held. If that equals comparand, the write
                    // happened and the loop stops. Otherwise the returned value becomes the next
                    // snapshot, so the field is not read again.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SupplierReturnExportToExcelCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                // The remove accessor mirrors add, with Delegate.Remove in place of Combine, and
                // keeps the same read, build, exchange and retry order.
                SupplierReturnExportToExcelCompletedEventHandler inUpdate;
                SupplierReturnExportToExcelCompletedEventHandler existingValue = this.SupplierReturnExportToExcelCompletedEvent;
                SupplierReturnExportToExcelCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // Remove drops the last occurrence of value's invocation list from comparand.
                    // Example: [A, B, A] minus A gives [A, B]. [A] minus A gives null, which
                    // returns the field to the no-subscriber state. A handler that is not present,
                    // or a null value, leaves comparand as it is.
                    inUpdate = ((SupplierReturnExportToExcelCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // Race trace: thread 1 reads [A, B] to remove A while thread 2 stores [A, B,
                    // C]. Thread 1's exchange finds [A, B, C], not its comparand, so it writes
                    // nothing. It then retries from [A, B, C] and stores [B, C], and thread 2's C
                    // survives.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SupplierReturnExportToExcelCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// RetailLatestVersionCompleted uses the same scheme. Attaching the same handler twice
        /// stores it twice, so it runs twice per invocation and needs two removals before it is
        /// fully detached.
        /// </summary>
        public event RetailLatestVersionCompletedEventHandler RetailLatestVersionCompleted {
            add {
                RetailLatestVersionCompletedEventHandler inUpdate;
                RetailLatestVersionCompletedEventHandler existingValue = this.RetailLatestVersionCompletedEvent;
                RetailLatestVersionCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // Building inUpdate again from each pass's comparand lets a retry take in
                    // another thread's change instead of overwriting it. Reusing a candidate from
                    // an earlier pass would drop that change.
                    inUpdate = ((RetailLatestVersionCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // The generic CompareExchange matches by reference, and the loop test casts
                    // both sides to object for the same reason. The == operator on delegate types
                    // compares targets and methods, so two distinct lists with equal entries would
                    // compare equal even after the swap had not happened.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.RetailLatestVersionCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                RetailLatestVersionCompletedEventHandler inUpdate;
                RetailLatestVersionCompletedEventHandler existingValue = this.RetailLatestVersionCompletedEvent;
                RetailLatestVersionCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // The cast back to the handler type is needed because Delegate.Remove, like
                    // Delegate.Combine, is declared to return the base Delegate class.
                    inUpdate = ((RetailLatestVersionCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.RetailLatestVersionCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// No lock is held while the new list is built. A thread running these accessors therefore
        /// never waits on another thread's lock; at worst, contention costs it another pass of the
        /// loop.
        /// </summary>
        public event RetailLatestVersionNewCompletedEventHandler RetailLatestVersionNewCompleted {
            add {
                RetailLatestVersionNewCompletedEventHandler inUpdate;
                RetailLatestVersionNewCompletedEventHandler existingValue = this.RetailLatestVersionNewCompletedEvent;
                RetailLatestVersionNewCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((RetailLatestVersionNewCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // A failed pass means the field changed after it was read, and only another
                    // thread's successful exchange changes it. The loop as a whole therefore
                    // always makes progress, even if one caller spins several times under heavy
                    // contention.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.RetailLatestVersionNewCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                RetailLatestVersionNewCompletedEventHandler inUpdate;
                RetailLatestVersionNewCompletedEventHandler existingValue = this.RetailLatestVersionNewCompletedEvent;
                RetailLatestVersionNewCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // If value is not in the list, Remove returns the very same instance as
                    // comparand. The exchange then writes that instance back over itself and
                    // succeeds, and the loop ends on its first pass with the list unchanged.
                    inUpdate = ((RetailLatestVersionNewCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.RetailLatestVersionNewCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// PreviousPhoneNumberListCompleted starts with a null list. The first add stores the
        /// subscribed delegate itself, because Combine with a null first argument returns its
        /// second argument.
        /// </summary>
        public event PreviousPhoneNumberListCompletedEventHandler PreviousPhoneNumberListCompleted {
            add {
                PreviousPhoneNumberListCompletedEventHandler inUpdate;
                PreviousPhoneNumberListCompletedEventHandler existingValue = this.PreviousPhoneNumberListCompletedEvent;
                PreviousPhoneNumberListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PreviousPhoneNumberListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PreviousPhoneNumberListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            // Unsubscribing before any add changes nothing: Remove with a null source yields null,
            // and exchanging null for null succeeds on the first pass.
            remove {
                PreviousPhoneNumberListCompletedEventHandler inUpdate;
                PreviousPhoneNumberListCompletedEventHandler existingValue = this.PreviousPhoneNumberListCompletedEvent;
                PreviousPhoneNumberListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PreviousPhoneNumberListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PreviousPhoneNumberListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event SearchConnectionsByteCompletedEventHandler SearchConnectionsByteCompleted {
            add {
                SearchConnectionsByteCompletedEventHandler inUpdate;
                SearchConnectionsByteCompletedEventHandler existingValue = this.SearchConnectionsByteCompletedEvent;
                SearchConnectionsByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // Combine with a value that is itself multicast, such as [X, Y], appends both
                    // entries in order. For example, a list [A] becomes [A, X, Y].
                    inUpdate = ((SearchConnectionsByteCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SearchConnectionsByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                SearchConnectionsByteCompletedEventHandler inUpdate;
                SearchConnectionsByteCompletedEventHandler existingValue = this.SearchConnectionsByteCompletedEvent;
                SearchConnectionsByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // Removing a multicast value matches only when its entries appear next to each
                    // other and in the same order in comparand. [A, X, Y] minus [X, Y] gives [A],
                    // while [X, A, Y] minus [X, Y] is returned unchanged.
                    inUpdate = ((SearchConnectionsByteCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SearchConnectionsByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event SearchConnectionsCompletedEventHandler SearchConnectionsCompleted {
            add {
                SearchConnectionsCompletedEventHandler inUpdate;
                SearchConnectionsCompletedEventHandler existingValue = this.SearchConnectionsCompletedEvent;
                SearchConnectionsCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // The order of entries follows the order of successful exchanges, not the
                    // order in which threads entered add. Under contention, a thread that started
                    // later can end up earlier in the list.
                    inUpdate = ((SearchConnectionsCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SearchConnectionsCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                SearchConnectionsCompletedEventHandler inUpdate;
                SearchConnectionsCompletedEventHandler existingValue = this.SearchConnectionsCompletedEvent;
                SearchConnectionsCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((SearchConnectionsCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SearchConnectionsCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// Each event's accessors touch only that event's field, so contention on
        /// DealerConnectionSearchWithEmployeeCompleted never forces retries on any other event.
        /// </summary>
        public event DealerConnectionSearchWithEmployeeCompletedEventHandler DealerConnectionSearchWithEmployeeCompleted {
            add {
                DealerConnectionSearchWithEmployeeCompletedEventHandler inUpdate;
                DealerConnectionSearchWithEmployeeCompletedEventHandler existingValue = this.DealerConnectionSearchWithEmployeeCompletedEvent;
                DealerConnectionSearchWithEmployeeCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DealerConnectionSearchWithEmployeeCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DealerConnectionSearchWithEmployeeCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DealerConnectionSearchWithEmployeeCompletedEventHandler inUpdate;
                DealerConnectionSearchWithEmployeeCompletedEventHandler existingValue = this.DealerConnectionSearchWithEmployeeCompletedEvent;
                DealerConnectionSearchWithEmployeeCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    // Remove finds a handler by delegate equality, meaning the same method on the
                    // same target. A new delegate made from the same instance method of the same
                    // object removes the earlier subscription; one made from the same method of a
                    // different object does not.
                    inUpdate = ((DealerConnectionSearchWithEmployeeCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DealerConnectionSearchWithEmployeeCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DealerConnectionSearchCompletedEventHandler DealerConnectionSearchCompleted {
            add {
                DealerConnectionSearchCompletedEventHandler inUpdate;
                DealerConnectionSearchCompletedEventHandler existingValue = this.DealerConnectionSearchCompletedEvent;
                DealerConnectionSearchCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DealerConnectionSearchCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // Interlocked.CompareExchange acts as a full memory barrier, so once the swap
                    // succeeds, other threads' later reads of the field see the new list.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DealerConnectionSearchCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DealerConnectionSearchCompletedEventHandler inUpdate;
                DealerConnectionSearchCompletedEventHandler existingValue = this.DealerConnectionSearchCompletedEvent;
                DealerConnectionSearchCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DealerConnectionSearchCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // After the last handler is removed the field is null again, so the next add
                    // takes the first-subscriber path that Combine with null provides.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DealerConnectionSearchCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }

        /// <summary>
        /// Every accessor pair in this class is the same except for its field and handler type. A
        /// change to the scheme has to be made in each copy to keep the events consistent.
        /// </summary>
        public event RptDespatchListCompletedEventHandler RptDespatchListCompleted {
            add {
                RptDespatchListCompletedEventHandler inUpdate;
                RptDespatchListCompletedEventHandler existingValue = this.RptDespatchListCompletedEvent;
                RptDespatchListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((RptDespatchListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.RptDespatchListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                RptDespatchListCompletedEventHandler inUpdate;
                RptDespatchListCompletedEventHandler existingValue = this.RptDespatchListCompletedEvent;
                RptDespatchListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((RptDespatchListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // A value whose list has more entries than comparand's can never be found
                    // inside it, so Remove returns comparand and the list is left as it was.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.RptDespatchListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// Handlers may be attached and detached from any thread, in any order, with no set-up call
        /// first; the loop settles whatever interleaving occurs.
        /// </summary>
        public event DespatchListCompletedEventHandler DespatchListCompleted {
            add {
                DespatchListCompletedEventHandler inUpdate;
                DespatchListCompletedEventHandler existingValue = this.DespatchListCompletedEvent;
                DespatchListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // A thread that loses the race does not block or sleep. It rebuilds its
                    // candidate from the value it was handed back and tries the exchange again
                    // right away.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchListCompletedEventHandler inUpdate;
                DespatchListCompletedEventHandler existingValue = this.DespatchListCompletedEvent;
                DespatchListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DespatchLookupListCompletedEventHandler DespatchLookupListCompleted {
            add {
                DespatchLookupListCompletedEventHandler inUpdate;
                DespatchLookupListCompletedEventHandler existingValue = this.DespatchLookupListCompletedEvent;
                DespatchLookupListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchLookupListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchLookupListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchLookupListCompletedEventHandler inUpdate;
                DespatchLookupListCompletedEventHandler existingValue = this.DespatchLookupListCompletedEvent;
                DespatchLookupListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchLookupListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // A thread that copied the field before this removal still holds the older
                    // list, including the removed handler, because the swap replaces the field and
                    // does not alter the old delegate.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchLookupListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// Outside this class only += and -= are allowed on the event, so other code cannot
        /// replace, clear or invoke SupplierDespatchLookupListCompleted's list directly; every
        /// change goes through these loops.
        /// </summary>
        public event SupplierDespatchLookupListCompletedEventHandler SupplierDespatchLookupListCompleted {
            add {
                SupplierDespatchLookupListCompletedEventHandler inUpdate;
                SupplierDespatchLookupListCompletedEventHandler existingValue = this.SupplierDespatchLookupListCompletedEvent;
                SupplierDespatchLookupListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((SupplierDespatchLookupListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // Combine copies the existing entries into a new delegate, so each add, and
                    // each retry, costs more as the list grows. Candidates from failed passes are
                    // simply discarded.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SupplierDespatchLookupListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                SupplierDespatchLookupListCompletedEventHandler inUpdate;
                SupplierDespatchLookupListCompletedEventHandler existingValue = this.SupplierDespatchLookupListCompletedEvent;
                SupplierDespatchLookupListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((SupplierDespatchLookupListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // The accessor returns nothing, so a caller cannot tell whether the handler
                    // was found; an absent handler and a removed one look alike from outside.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.SupplierDespatchLookupListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }

        /// <summary>
        /// When the stored delegate is invoked, its entries run in list order. Because Combine
        /// appends, earlier subscribers come before later ones, except where concurrent adds
        /// reorder them.
        /// </summary>
        public event DespatchSearchWithEmployeeCompletedEventHandler DespatchSearchWithEmployeeCompleted {
            add {
                DespatchSearchWithEmployeeCompletedEventHandler inUpdate;
                DespatchSearchWithEmployeeCompletedEventHandler existingValue = this.DespatchSearchWithEmployeeCompletedEvent;
                DespatchSearchWithEmployeeCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchWithEmployeeCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // The do-while body always runs at least once, so even an add that changes
                    // nothing, such as adding null, performs one exchange.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchWithEmployeeCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchSearchWithEmployeeCompletedEventHandler inUpdate;
                DespatchSearchWithEmployeeCompletedEventHandler existingValue = this.DespatchSearchWithEmployeeCompletedEvent;
                DespatchSearchWithEmployeeCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchWithEmployeeCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // The check is by reference only. If the field is swapped away and then back
                    // to the very same instance between the read and the exchange, the swap still
                    // succeeds, and the result is still correct because inUpdate was built from
                    // that same instance.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchWithEmployeeCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }

        /// <summary>
        /// Each event has its own handler type, so a handler written for another event cannot be
        /// attached here without a matching signature; the compiler checks this at the += site.
        /// </summary>
        public event DespatchSearchCompletedEventHandler DespatchSearchCompleted {
            add {
                DespatchSearchCompletedEventHandler inUpdate;
                DespatchSearchCompletedEventHandler existingValue = this.DespatchSearchCompletedEvent;
                DespatchSearchCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // The field is read directly only once per call. Every later pass takes its
                    // snapshot from the return value of the previous exchange.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchSearchCompletedEventHandler inUpdate;
                DespatchSearchCompletedEventHandler existingValue = this.DespatchSearchCompletedEvent;
                DespatchSearchCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DespatchSearch1CompletedEventHandler DespatchSearch1Completed {
            add {
                DespatchSearch1CompletedEventHandler inUpdate;
                DespatchSearch1CompletedEventHandler existingValue = this.DespatchSearch1CompletedEvent;
                DespatchSearch1CompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearch1CompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearch1CompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchSearch1CompletedEventHandler inUpdate;
                DespatchSearch1CompletedEventHandler existingValue = this.DespatchSearch1CompletedEvent;
                DespatchSearch1CompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearch1CompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearch1CompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// Both accessors pass the field by ref, so it has to stay a plain field. As a property, it
        /// could not be passed by ref to CompareExchange.
        /// </summary>
        public event DespatchSearchAltCompletedEventHandler DespatchSearchAltCompleted {
            add {
                DespatchSearchAltCompletedEventHandler inUpdate;
                DespatchSearchAltCompletedEventHandler existingValue = this.DespatchSearchAltCompletedEvent;
                DespatchSearchAltCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchAltCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchAltCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchSearchAltCompletedEventHandler inUpdate;
                DespatchSearchAltCompletedEventHandler existingValue = this.DespatchSearchAltCompletedEvent;
                DespatchSearchAltCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchAltCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchAltCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DespatchSearchByWarehouseStatusCompletedEventHandler DespatchSearchByWarehouseStatusCompleted {
            add {
                DespatchSearchByWarehouseStatusCompletedEventHandler inUpdate;
                DespatchSearchByWarehouseStatusCompletedEventHandler existingValue = this.DespatchSearchByWarehouseStatusCompletedEvent;
                DespatchSearchByWarehouseStatusCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchByWarehouseStatusCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // When an add and a remove on the same event race, either may succeed first.
                    // The final list matches running them one after the other in the order their
                    // exchanges succeeded.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchByWarehouseStatusCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchSearchByWarehouseStatusCompletedEventHandler inUpdate;
                DespatchSearchByWarehouseStatusCompletedEventHandler existingValue = this.DespatchSearchByWarehouseStatusCompletedEvent;
                DespatchSearchByWarehouseStatusCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchByWarehouseStatusCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchByWarehouseStatusCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DespatchSearchByWarehouseStatusByteCompletedEventHandler DespatchSearchByWarehouseStatusByteCompleted {
            add {
                DespatchSearchByWarehouseStatusByteCompletedEventHandler inUpdate;
                DespatchSearchByWarehouseStatusByteCompletedEventHandler existingValue = this.DespatchSearchByWarehouseStatusByteCompletedEvent;
                DespatchSearchByWarehouseStatusByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchByWarehouseStatusByteCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchByWarehouseStatusByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchSearchByWarehouseStatusByteCompletedEventHandler inUpdate;
                DespatchSearchByWarehouseStatusByteCompletedEventHandler existingValue = this.DespatchSearchByWarehouseStatusByteCompletedEvent;
                DespatchSearchByWarehouseStatusByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchSearchByWarehouseStatusByteCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // Removing an entry from the middle keeps the remaining order: [A, B, C] minus
                    // B gives [A, C].
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchSearchByWarehouseStatusByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }

        /// <summary>
        /// Subscribing several handlers in a row from one thread never retries, because no other
        /// writer changes the field between its read and its exchange. Retries come only from
        /// concurrent writers on the same event.
        /// </summary>
        public event PendingDespatchCollectionForManagerByteCompletedEventHandler PendingDespatchCollectionForManagerByteCompleted {
            add {
                PendingDespatchCollectionForManagerByteCompletedEventHandler inUpdate;
                PendingDespatchCollectionForManagerByteCompletedEventHandler existingValue = this.PendingDespatchCollectionForManagerByteCompletedEvent;
                PendingDespatchCollectionForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDespatchCollectionForManagerByteCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDespatchCollectionForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                PendingDespatchCollectionForManagerByteCompletedEventHandler inUpdate;
                PendingDespatchCollectionForManagerByteCompletedEventHandler existingValue = this.PendingDespatchCollectionForManagerByteCompletedEvent;
                PendingDespatchCollectionForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDespatchCollectionForManagerByteCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDespatchCollectionForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event PendingDespatchCollectionForManagerCompletedEventHandler PendingDespatchCollectionForManagerCompleted {
            add {
                PendingDespatchCollectionForManagerCompletedEventHandler inUpdate;
                PendingDespatchCollectionForManagerCompletedEventHandler existingValue = this.PendingDespatchCollectionForManagerCompletedEvent;
                PendingDespatchCollectionForManagerCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDespatchCollectionForManagerCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // The generic CompareExchange requires a reference type, which every delegate
                    // type is, so the handler-typed field can be passed without casting to object.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDespatchCollectionForManagerCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                PendingDespatchCollectionForManagerCompletedEventHandler inUpdate;
                PendingDespatchCollectionForManagerCompletedEventHandler existingValue = this.PendingDespatchCollectionForManagerCompletedEvent;
                PendingDespatchCollectionForManagerCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDespatchCollectionForManagerCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDespatchCollectionForManagerCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event PendingCustomerReceiveForManagerByteCompletedEventHandler PendingCustomerReceiveForManagerByteCompleted {
            add {
                PendingCustomerReceiveForManagerByteCompletedEventHandler inUpdate;
                PendingCustomerReceiveForManagerByteCompletedEventHandler existingValue = this.PendingCustomerReceiveForManagerByteCompletedEvent;
                PendingCustomerReceiveForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingCustomerReceiveForManagerByteCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingCustomerReceiveForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                PendingCustomerReceiveForManagerByteCompletedEventHandler inUpdate;
                PendingCustomerReceiveForManagerByteCompletedEventHandler existingValue = this.PendingCustomerReceiveForManagerByteCompletedEvent;
                PendingCustomerReceiveForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingCustomerReceiveForManagerByteCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // While a handler stays in the list, this proxy instance keeps a reference to
                    // the handler's target object. Removing the handler drops that reference.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingCustomerReceiveForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event PendingDocumentPrintForManagerByteCompletedEventHandler PendingDocumentPrintForManagerByteCompleted {
            add {
                PendingDocumentPrintForManagerByteCompletedEventHandler inUpdate;
                PendingDocumentPrintForManagerByteCompletedEventHandler existingValue = this.PendingDocumentPrintForManagerByteCompletedEvent;
                PendingDocumentPrintForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDocumentPrintForManagerByteCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // With no subscribers and a null value, Combine of two nulls gives null, so
                    // the field stays null.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDocumentPrintForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                PendingDocumentPrintForManagerByteCompletedEventHandler inUpdate;
                PendingDocumentPrintForManagerByteCompletedEventHandler existingValue = this.PendingDocumentPrintForManagerByteCompletedEvent;
                PendingDocumentPrintForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDocumentPrintForManagerByteCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDocumentPrintForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event PendingDespatchDeliveryForManagerByteCompletedEventHandler PendingDespatchDeliveryForManagerByteCompleted {
            add {
                PendingDespatchDeliveryForManagerByteCompletedEventHandler inUpdate;
                PendingDespatchDeliveryForManagerByteCompletedEventHandler existingValue = this.PendingDespatchDeliveryForManagerByteCompletedEvent;
                PendingDespatchDeliveryForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDespatchDeliveryForManagerByteCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDespatchDeliveryForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                PendingDespatchDeliveryForManagerByteCompletedEventHandler inUpdate;
                PendingDespatchDeliveryForManagerByteCompletedEventHandler existingValue = this.PendingDespatchDeliveryForManagerByteCompletedEvent;
                PendingDespatchDeliveryForManagerByteCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((PendingDespatchDeliveryForManagerByteCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // Success on remove means the field held comparand at the moment of the swap,
                    // so the stored list is exactly one removal applied to the latest state.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.PendingDespatchDeliveryForManagerByteCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        /// <summary>
        /// The fields are instance fields, so each proxy object keeps separate subscriber lists;
        /// handlers attached to one instance are not seen through another.
        /// </summary>
        public event DespatchDetailListCompletedEventHandler DespatchDetailListCompleted {
            add {
                DespatchDetailListCompletedEventHandler inUpdate;
                DespatchDetailListCompletedEventHandler existingValue = this.DespatchDetailListCompletedEvent;
                DespatchDetailListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchDetailListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchDetailListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchDetailListCompletedEventHandler inUpdate;
                DespatchDetailListCompletedEventHandler existingValue = this.DespatchDetailListCompletedEvent;
                DespatchDetailListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchDetailListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchDetailListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DespatchProductListCompletedEventHandler DespatchProductListCompleted {
            add {
                DespatchProductListCompletedEventHandler inUpdate;
                DespatchProductListCompletedEventHandler existingValue = this.DespatchProductListCompletedEvent;
                DespatchProductListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchProductListCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    // For PendingDespatch-style and product-list events alike, a failed exchange
                    // leaves the field exactly as the winning thread stored it, so no partly built
                    // list is ever visible.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchProductListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchProductListCompletedEventHandler inUpdate;
                DespatchProductListCompletedEventHandler existingValue = this.DespatchProductListCompletedEvent;
                DespatchProductListCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchProductListCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchProductListCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
        
        public event DespatchProductListWithSupplierCompletedEventHandler DespatchProductListWithSupplierCompleted {
            add {
                DespatchProductListWithSupplierCompletedEventHandler inUpdate;
                DespatchProductListWithSupplierCompletedEventHandler existingValue = this.DespatchProductListWithSupplierCompletedEvent;
                DespatchProductListWithSupplierCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchProductListWithSupplierCompletedEventHandler)(System.Delegate.Combine(comparand, value)));
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchProductListWithSupplierCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
            remove {
                DespatchProductListWithSupplierCompletedEventHandler inUpdate;
                DespatchProductListWithSupplierCompletedEventHandler existingValue = this.DespatchProductListWithSupplierCompletedEvent;
                DespatchProductListWithSupplierCompletedEventHandler comparand;
                do {
                    comparand = existingValue;
                    inUpdate = ((DespatchProductListWithSupplierCompletedEventHandler)(System.Delegate.Remove(comparand, value)));
                    // Here too, the swap succeeds only against the snapshot the reduced list was
                    // built from, so a concurrent add on DespatchProductListWithSupplierCompleted
                    // is never lost to this removal.
                    existingValue = System.Threading.Interlocked.CompareExchange(ref this.DespatchProductListWithSupplierCompletedEvent, inUpdate, comparand);
                }
                while (((object)existingValue != (object)comparand));
            }
        }
    }
}

#pragma warning restore 1591
