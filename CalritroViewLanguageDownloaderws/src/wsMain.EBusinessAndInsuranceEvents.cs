/*
 * Keeps a private delegate field and a public event for each of twenty-six events of the wsMain
 * SOAP client, with add and remove accessors that change that field without taking a lock. Each
 * accessor reads the field once and builds a new handler list from that copy with Delegate.Combine
 * or Delegate.Remove. It then publishes the list with Interlocked.CompareExchange, retrying
 * whenever another thread changed the field in the meantime. Delegates are immutable, so code that
 * has already read a list keeps a fixed set of handlers while subscriptions change. A field is
 * null when it has no subscribers and goes back to null when its last handler is removed. None of
 * the accessors invokes a handler.
 */
namespace Calritro.View.Common.ws
{
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Backing store for EBusinessSupplierListBySupplierTypeCompleted. It starts as null,
        /// meaning no subscribers, and only the event accessors below replace it, always as a whole
        /// and never edited in place.
        /// </summary>
        private EBusinessSupplierListBySupplierTypeCompletedEventHandler EBusinessSupplierListBySupplierTypeCompletedEvent;

        /// <summary>
        /// Handler list behind SaleDataListCompleted. A null value stands for an empty list, so any
        /// code that invokes it has to check for null first.
        /// </summary>
        private SaleDataListCompletedEventHandler SaleDataListCompletedEvent;

        /// <summary>
        /// Holds every subscriber of SaleDataListForSeletedInvoicesCompleted as one multicast
        /// delegate, which the event's accessors rewrite by compare-and-swap.
        /// </summary>
        private SaleDataListForSeletedInvoicesCompletedEventHandler SaleDataListForSeletedInvoicesCompletedEvent;

        /// <summary>
        /// Backing field for SaleDataSearchCompleted. A read returns one immutable list, so a copy
        /// taken before invoking is not changed by later subscriptions.
        /// </summary>
        private SaleDataSearchCompletedEventHandler SaleDataSearchCompletedEvent;

        /// <summary>
        /// Subscribers of ProductCategoryListMarketingCompleted. The field is swapped as a whole,
        /// so a reader sees either the old list or the new one and never a half-built list.
        /// </summary>
        private ProductCategoryListMarketingCompletedEventHandler ProductCategoryListMarketingCompletedEvent;

        /// <summary>
        /// Backing store for InvoiceUpdateMarketingStatusCompleted, null while nobody is
        /// subscribed.
        /// </summary>
        private InvoiceUpdateMarketingStatusCompletedEventHandler InvoiceUpdateMarketingStatusCompletedEvent;

        /// <summary>
        /// Handler list for EBusinessProcessListCompleted, changed only through the lock-free loop
        /// in its accessors.
        /// </summary>
        private EBusinessProcessListCompletedEventHandler EBusinessProcessListCompletedEvent;

        /// <summary>
        /// Subscribers of GetEBusinessProcessStoreCodeCompleted. Handlers stay in the order they
        /// were added, so they run in that order.
        /// </summary>
        private GetEBusinessProcessStoreCodeCompletedEventHandler GetEBusinessProcessStoreCodeCompletedEvent;

        /// <summary>
        /// Backing field for EBusinessProcessStoreListCompleted. It goes back to null once its last
        /// handler is removed.
        /// </summary>
        private EBusinessProcessStoreListCompletedEventHandler EBusinessProcessStoreListCompletedEvent;

        /// <summary>
        /// Handler list for EbusinessScheduleTypeListCompleted, replaced atomically on each
        /// subscription change.
        /// </summary>
        private EbusinessScheduleTypeListCompletedEventHandler EbusinessScheduleTypeListCompletedEvent;

        /// <summary>
        /// Subscribers of EbusinessProcessScheduleListCompleted, stored as one immutable multicast
        /// delegate, or null when there are none.
        /// </summary>
        private EbusinessProcessScheduleListCompletedEventHandler EbusinessProcessScheduleListCompletedEvent;

        /// <summary>
        /// Backing store for EbusinessProcessScheduleTimeListCompleted.
        /// </summary>
        private EbusinessProcessScheduleTimeListCompletedEventHandler EbusinessProcessScheduleTimeListCompletedEvent;

        /// <summary>
        /// Handler list for SaveEBusinessProcessCompleted. A handler added twice is held twice.
        /// </summary>
        private SaveEBusinessProcessCompletedEventHandler SaveEBusinessProcessCompletedEvent;

        /// <summary>
        /// Subscribers of InsuranceSearchCompleted, written only through CompareExchange in the
        /// accessors below.
        /// </summary>
        private InsuranceSearchCompletedEventHandler InsuranceSearchCompletedEvent;

        /// <summary>
        /// Backing field for InsuranceListCompleted, null until the first handler is added.
        /// </summary>
        private InsuranceListCompletedEventHandler InsuranceListCompletedEvent;

        /// <summary>
        /// Handler list for InsuranceApplicationPrintSelectCompleted.
        /// </summary>
        private InsuranceApplicationPrintSelectCompletedEventHandler InsuranceApplicationPrintSelectCompletedEvent;

        /// <summary>
        /// Subscribers of GetSupplierProductCodeCompleted, kept as an immutable multicast delegate.
        /// </summary>
        private GetSupplierProductCodeCompletedEventHandler GetSupplierProductCodeCompletedEvent;

        /// <summary>
        /// Backing store for InsuranceListForConnectionCompleted.
        /// </summary>
        private InsuranceListForConnectionCompletedEventHandler InsuranceListForConnectionCompletedEvent;

        /// <summary>
        /// Handler list for InsuranceGenerateAlternateIDCompleted, null when empty.
        /// </summary>
        private InsuranceGenerateAlternateIDCompletedEventHandler InsuranceGenerateAlternateIDCompletedEvent;

        /// <summary>
        /// Subscribers of EbusinessProcessStoreActiveListCompleted, replaced as a whole on each
        /// change.
        /// </summary>
        private EbusinessProcessStoreActiveListCompletedEventHandler EbusinessProcessStoreActiveListCompletedEvent;

        /// <summary>
        /// Backing field for ProofTypeListCompleted.
        /// </summary>
        private ProofTypeListCompletedEventHandler ProofTypeListCompletedEvent;

        /// <summary>
        /// Handler list for ProofListCompleted. It is null both before the first subscription and
        /// after the last unsubscription.
        /// </summary>
        private ProofListCompletedEventHandler ProofListCompletedEvent;

        /// <summary>
        /// Subscribers of ProofEntrySaveCompleted.
        /// </summary>
        private ProofEntrySaveCompletedEventHandler ProofEntrySaveCompletedEvent;

        /// <summary>
        /// Backing store for ProofConnectionSaveCompleted, changed only by compare-and-swap.
        /// </summary>
        private ProofConnectionSaveCompletedEventHandler ProofConnectionSaveCompletedEvent;

        /// <summary>
        /// Handler list for ProofCustomerListCompleted.
        /// </summary>
        private ProofCustomerListCompletedEventHandler ProofCustomerListCompletedEvent;

        /// <summary>
        /// Subscribers of ProofConnectionListCompleted. It is the last of the twenty-six backing
        /// fields, and each one is paired with the public event of the same name minus the Event
        /// suffix.
        /// </summary>
        private ProofConnectionListCompletedEventHandler ProofConnectionListCompletedEvent;

        /// <summary>
        /// Subscribers to this event are stored in
        /// EBusinessSupplierListBySupplierTypeCompletedEvent. Using += and -= runs the add and
        /// remove blocks below instead of default field-like accessors, so both go through a retry
        /// loop that needs no lock.
        /// </summary>
        public event EBusinessSupplierListBySupplierTypeCompletedEventHandler EBusinessSupplierListBySupplierTypeCompleted {
            // Adds value to the list in three steps: read a snapshot, build a combined list, and
            // publish it only if the field has not moved since the read.
            add {
                // Takes one snapshot of the current list. Every later step works from this copy,
                // so a change made by another thread shows up as a mismatch against it.
                EBusinessSupplierListBySupplierTypeCompletedEventHandler inverseEvent = this.EBusinessSupplierListBySupplierTypeCompletedEvent;
                EBusinessSupplierListBySupplierTypeCompletedEventHandler eBusinessSupplierListBySupplierTypeCompletedEventHandler;
                // Each pass rebuilds the new list from the latest snapshot. With no other thread
                // writing the field, the body runs exactly once.
                do {
                    eBusinessSupplierListBySupplierTypeCompletedEventHandler = inverseEvent;
                    // Combine appends value after the snapshot's handlers. On an empty field,
                    // Combine(null, value) returns value itself, so the first subscriber becomes
                    // the whole list. The cast is needed because Combine returns the base Delegate
                    // type.
                    EBusinessSupplierListBySupplierTypeCompletedEventHandler combined = ((EBusinessSupplierListBySupplierTypeCompletedEventHandler)(System.Delegate.Combine(eBusinessSupplierListBySupplierTypeCompletedEventHandler, value)));
                    // CompareExchange writes combined only if the field still refers to the
                    // snapshot, and in either case it returns what the field held. Example: the
                    // snapshot is A and another thread stores A+C first. The call returns A+C, the
                    // loop repeats with snapshot A+C and publishes A+C+B, so neither subscription
                    // is lost.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EBusinessSupplierListBySupplierTypeCompletedEvent, combined, eBusinessSupplierListBySupplierTypeCompletedEventHandler);
                }
                while ((inverseEvent != eBusinessSupplierListBySupplierTypeCompletedEventHandler));
            }
            // Mirrors the add block, with the same snapshot, rebuild, exchange and retry steps,
            // but the new list comes from Delegate.Remove.
            remove {
                EBusinessSupplierListBySupplierTypeCompletedEventHandler inverseEvent = this.EBusinessSupplierListBySupplierTypeCompletedEvent;
                EBusinessSupplierListBySupplierTypeCompletedEventHandler eBusinessSupplierListBySupplierTypeCompletedEventHandler;
                do {
                    eBusinessSupplierListBySupplierTypeCompletedEventHandler = inverseEvent;
                    // Remove drops the last occurrence of value. Removing A from A+B+A gives A+B,
                    // and removing it from A alone gives null. A handler that was never added
                    // leaves the snapshot as it was, and the exchange writes that same list back.
                    EBusinessSupplierListBySupplierTypeCompletedEventHandler combined = ((EBusinessSupplierListBySupplierTypeCompletedEventHandler)(System.Delegate.Remove(eBusinessSupplierListBySupplierTypeCompletedEventHandler, value)));
                    // This exchange fails if a concurrent add or remove got there first. The loop
                    // then retries the removal against the list that thread published, so its
                    // change is kept.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EBusinessSupplierListBySupplierTypeCompletedEvent, combined, eBusinessSupplierListBySupplierTypeCompletedEventHandler);
                }
                while ((inverseEvent != eBusinessSupplierListBySupplierTypeCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Same subscription scheme as the event above, applied to SaleDataListCompletedEvent.
        /// Handlers can be added and removed from any thread without a lock.
        /// </summary>
        public event SaleDataListCompletedEventHandler SaleDataListCompleted {
            // Appends a handler using the read, combine and compare-and-swap loop.
            add {
                // Plain read of the field. If it is already stale, the exchange below fails and
                // the loop starts again from the newer value.
                SaleDataListCompletedEventHandler inverseEvent = this.SaleDataListCompletedEvent;
                SaleDataListCompletedEventHandler saleDataListCompletedEventHandler;
                do {
                    saleDataListCompletedEventHandler = inverseEvent;
                    // Combine does not look for duplicates. Adding the same handler twice makes it
                    // run twice per notification, and it has to be removed twice to stop.
                    SaleDataListCompletedEventHandler combined = ((SaleDataListCompletedEventHandler)(System.Delegate.Combine(saleDataListCompletedEventHandler, value)));
                    // When the race is lost, the returned value becomes the next snapshot, so the
                    // retry starts from the list another thread just published without reading the
                    // field again.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaleDataListCompletedEvent, combined, saleDataListCompletedEventHandler);
                }
                while ((inverseEvent != saleDataListCompletedEventHandler));
            }
            // Takes one occurrence of value out of SaleDataListCompletedEvent with the same retry
            // loop.
            remove {
                SaleDataListCompletedEventHandler inverseEvent = this.SaleDataListCompletedEvent;
                SaleDataListCompletedEventHandler saleDataListCompletedEventHandler;
                do {
                    saleDataListCompletedEventHandler = inverseEvent;
                    // Remove(null, value) returns null. Unsubscribing while nothing is subscribed
                    // therefore leaves the field null and does not throw.
                    SaleDataListCompletedEventHandler combined = ((SaleDataListCompletedEventHandler)(System.Delegate.Remove(saleDataListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaleDataListCompletedEvent, combined, saleDataListCompletedEventHandler);
                }
                while ((inverseEvent != saleDataListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over SaleDataListForSeletedInvoicesCompletedEvent. Each subscription change
        /// replaces that field with a new delegate in one atomic write.
        /// </summary>
        public event SaleDataListForSeletedInvoicesCompletedEventHandler SaleDataListForSeletedInvoicesCompleted {
            // Subscription path for this event, using the same loop as the other add blocks.
            add {
                SaleDataListForSeletedInvoicesCompletedEventHandler inverseEvent = this.SaleDataListForSeletedInvoicesCompletedEvent;
                SaleDataListForSeletedInvoicesCompletedEventHandler saleDataListForSeletedInvoicesCompletedEventHandler;
                do {
                    saleDataListForSeletedInvoicesCompletedEventHandler = inverseEvent;
                    // When value is null, Combine returns the snapshot unchanged and the exchange
                    // stores the same reference back, so the list does not change.
                    SaleDataListForSeletedInvoicesCompletedEventHandler combined = ((SaleDataListForSeletedInvoicesCompletedEventHandler)(System.Delegate.Combine(saleDataListForSeletedInvoicesCompletedEventHandler, value)));
                    // Each failed exchange means another thread's write succeeded. The loop as a
                    // whole keeps making progress, though one caller may retry several times under
                    // heavy contention.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaleDataListForSeletedInvoicesCompletedEvent, combined, saleDataListForSeletedInvoicesCompletedEventHandler);
                }
                while ((inverseEvent != saleDataListForSeletedInvoicesCompletedEventHandler));
            }
            // Unsubscription path for SaleDataListForSeletedInvoicesCompletedEvent.
            remove {
                SaleDataListForSeletedInvoicesCompletedEventHandler inverseEvent = this.SaleDataListForSeletedInvoicesCompletedEvent;
                SaleDataListForSeletedInvoicesCompletedEventHandler saleDataListForSeletedInvoicesCompletedEventHandler;
                do {
                    saleDataListForSeletedInvoicesCompletedEventHandler = inverseEvent;
                    // A removed handler is left out of the lists published from now on. A reader
                    // that copied the old list earlier can still call it once more.
                    SaleDataListForSeletedInvoicesCompletedEventHandler combined = ((SaleDataListForSeletedInvoicesCompletedEventHandler)(System.Delegate.Remove(saleDataListForSeletedInvoicesCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaleDataListForSeletedInvoicesCompletedEvent, combined, saleDataListForSeletedInvoicesCompletedEventHandler);
                }
                while ((inverseEvent != saleDataListForSeletedInvoicesCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over SaleDataSearchCompletedEvent. Callers subscribing on different threads at the
        /// same time all end up in the list, because a writer that loses the race rebuilds from the
        /// winner's result.
        /// </summary>
        public event SaleDataSearchCompletedEventHandler SaleDataSearchCompleted {
            // Adds a handler without a lock.
            add {
                // Reads the field without synchronisation. Any staleness is caught by the
                // compare-and-swap below.
                SaleDataSearchCompletedEventHandler inverseEvent = this.SaleDataSearchCompletedEvent;
                SaleDataSearchCompletedEventHandler saleDataSearchCompletedEventHandler;
                do {
                    saleDataSearchCompletedEventHandler = inverseEvent;
                    // Handlers appended here run after those already in the list, so invocation
                    // order follows subscription order. Example: adding A and then B runs A before
                    // B.
                    SaleDataSearchCompletedEventHandler combined = ((SaleDataSearchCompletedEventHandler)(System.Delegate.Combine(saleDataSearchCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaleDataSearchCompletedEvent, combined, saleDataSearchCompletedEventHandler);
                }
                while ((inverseEvent != saleDataSearchCompletedEventHandler));
            }
            // Removes a handler from SaleDataSearchCompletedEvent.
            remove {
                SaleDataSearchCompletedEventHandler inverseEvent = this.SaleDataSearchCompletedEvent;
                SaleDataSearchCompletedEventHandler saleDataSearchCompletedEventHandler;
                do {
                    saleDataSearchCompletedEventHandler = inverseEvent;
                    // If value is itself a multicast list such as B+C, Remove takes it out only
                    // where that exact run of handlers appears. From A+B+C it gives A, and from
                    // A+C+B it changes nothing.
                    SaleDataSearchCompletedEventHandler combined = ((SaleDataSearchCompletedEventHandler)(System.Delegate.Remove(saleDataSearchCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaleDataSearchCompletedEvent, combined, saleDataSearchCompletedEventHandler);
                }
                while ((inverseEvent != saleDataSearchCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProductCategoryListMarketingCompletedEvent, using the same lock-free add and
        /// remove scheme.
        /// </summary>
        public event ProductCategoryListMarketingCompletedEventHandler ProductCategoryListMarketingCompleted {
            // Subscribes value by rebuilding the list and swapping it in.
            add {
                ProductCategoryListMarketingCompletedEventHandler inverseEvent = this.ProductCategoryListMarketingCompletedEvent;
                ProductCategoryListMarketingCompletedEventHandler productCategoryListMarketingCompletedEventHandler;
                do {
                    productCategoryListMarketingCompletedEventHandler = inverseEvent;
                    // Builds a new delegate rather than changing the snapshot, so anyone already
                    // holding the snapshot is not affected.
                    ProductCategoryListMarketingCompletedEventHandler combined = ((ProductCategoryListMarketingCompletedEventHandler)(System.Delegate.Combine(productCategoryListMarketingCompletedEventHandler, value)));
                    // Publishes the new list only if the field still holds the snapshot, and
                    // otherwise hands back the current value for the next try.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProductCategoryListMarketingCompletedEvent, combined, productCategoryListMarketingCompletedEventHandler);
                }
                while ((inverseEvent != productCategoryListMarketingCompletedEventHandler));
            }
            // Unsubscribes value from ProductCategoryListMarketingCompletedEvent.
            remove {
                ProductCategoryListMarketingCompletedEventHandler inverseEvent = this.ProductCategoryListMarketingCompletedEvent;
                ProductCategoryListMarketingCompletedEventHandler productCategoryListMarketingCompletedEventHandler;
                do {
                    productCategoryListMarketingCompletedEventHandler = inverseEvent;
                    // When value is the only handler left, Remove returns null and the field goes
                    // back to its empty state.
                    ProductCategoryListMarketingCompletedEventHandler combined = ((ProductCategoryListMarketingCompletedEventHandler)(System.Delegate.Remove(productCategoryListMarketingCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProductCategoryListMarketingCompletedEvent, combined, productCategoryListMarketingCompletedEventHandler);
                }
                while ((inverseEvent != productCategoryListMarketingCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over InvoiceUpdateMarketingStatusCompletedEvent.
        /// </summary>
        public event InvoiceUpdateMarketingStatusCompletedEventHandler InvoiceUpdateMarketingStatusCompleted {
            // Adds a handler with the read, combine and exchange loop.
            add {
                InvoiceUpdateMarketingStatusCompletedEventHandler inverseEvent = this.InvoiceUpdateMarketingStatusCompletedEvent;
                InvoiceUpdateMarketingStatusCompletedEventHandler invoiceUpdateMarketingStatusCompletedEventHandler;
                do {
                    invoiceUpdateMarketingStatusCompletedEventHandler = inverseEvent;
                    // For an empty field this returns value, and for a list of n handlers it
                    // returns a new list of n plus the handlers in value.
                    InvoiceUpdateMarketingStatusCompletedEventHandler combined = ((InvoiceUpdateMarketingStatusCompletedEventHandler)(System.Delegate.Combine(invoiceUpdateMarketingStatusCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InvoiceUpdateMarketingStatusCompletedEvent, combined, invoiceUpdateMarketingStatusCompletedEventHandler);
                }
                while ((inverseEvent != invoiceUpdateMarketingStatusCompletedEventHandler));
            }
            // Removes a handler from InvoiceUpdateMarketingStatusCompletedEvent.
            remove {
                InvoiceUpdateMarketingStatusCompletedEventHandler inverseEvent = this.InvoiceUpdateMarketingStatusCompletedEvent;
                InvoiceUpdateMarketingStatusCompletedEventHandler invoiceUpdateMarketingStatusCompletedEventHandler;
                do {
                    invoiceUpdateMarketingStatusCompletedEventHandler = inverseEvent;
                    // Only the last matching entry is removed. If a handler was added twice, one
                    // removal leaves one copy in place.
                    InvoiceUpdateMarketingStatusCompletedEventHandler combined = ((InvoiceUpdateMarketingStatusCompletedEventHandler)(System.Delegate.Remove(invoiceUpdateMarketingStatusCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InvoiceUpdateMarketingStatusCompletedEvent, combined, invoiceUpdateMarketingStatusCompletedEventHandler);
                }
                while ((inverseEvent != invoiceUpdateMarketingStatusCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over EBusinessProcessListCompletedEvent, with accessors that avoid locks by
        /// retrying a compare-and-swap.
        /// </summary>
        public event EBusinessProcessListCompletedEventHandler EBusinessProcessListCompleted {
            // Subscribes a handler.
            add {
                // Snapshot of the list that the new delegate is built from and that the exchange
                // compares against.
                EBusinessProcessListCompletedEventHandler inverseEvent = this.EBusinessProcessListCompletedEvent;
                EBusinessProcessListCompletedEventHandler eBusinessProcessListCompletedEventHandler;
                do {
                    eBusinessProcessListCompletedEventHandler = inverseEvent;
                    EBusinessProcessListCompletedEventHandler combined = ((EBusinessProcessListCompletedEventHandler)(System.Delegate.Combine(eBusinessProcessListCompletedEventHandler, value)));
                    // Example of a race: two threads both read null and try to add A and B. One
                    // stores its handler, and the other gets that handler back from the exchange,
                    // retries, and stores A+B or B+A, depending on which thread won.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EBusinessProcessListCompletedEvent, combined, eBusinessProcessListCompletedEventHandler);
                }
                while ((inverseEvent != eBusinessProcessListCompletedEventHandler));
            }
            // Unsubscribes a handler from EBusinessProcessListCompletedEvent.
            remove {
                EBusinessProcessListCompletedEventHandler inverseEvent = this.EBusinessProcessListCompletedEvent;
                EBusinessProcessListCompletedEventHandler eBusinessProcessListCompletedEventHandler;
                do {
                    eBusinessProcessListCompletedEventHandler = inverseEvent;
                    // Handlers are matched by delegate equality, that is, the same target object
                    // and method. A delegate created separately for the same method on the same
                    // object is removed too.
                    EBusinessProcessListCompletedEventHandler combined = ((EBusinessProcessListCompletedEventHandler)(System.Delegate.Remove(eBusinessProcessListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EBusinessProcessListCompletedEvent, combined, eBusinessProcessListCompletedEventHandler);
                }
                while ((inverseEvent != eBusinessProcessListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over GetEBusinessProcessStoreCodeCompletedEvent.
        /// </summary>
        public event GetEBusinessProcessStoreCodeCompletedEventHandler GetEBusinessProcessStoreCodeCompleted {
            // Adds a handler through the compare-and-swap loop.
            add {
                GetEBusinessProcessStoreCodeCompletedEventHandler inverseEvent = this.GetEBusinessProcessStoreCodeCompletedEvent;
                GetEBusinessProcessStoreCodeCompletedEventHandler getEBusinessProcessStoreCodeCompletedEventHandler;
                do {
                    getEBusinessProcessStoreCodeCompletedEventHandler = inverseEvent;
                    // The new list holds every earlier handler plus value, so earlier subscribers
                    // are kept.
                    GetEBusinessProcessStoreCodeCompletedEventHandler combined = ((GetEBusinessProcessStoreCodeCompletedEventHandler)(System.Delegate.Combine(getEBusinessProcessStoreCodeCompletedEventHandler, value)));
                    // Fails without writing if another thread replaced the field after the
                    // snapshot was read, and the loop then tries again.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.GetEBusinessProcessStoreCodeCompletedEvent, combined, getEBusinessProcessStoreCodeCompletedEventHandler);
                }
                while ((inverseEvent != getEBusinessProcessStoreCodeCompletedEventHandler));
            }
            // Removes a handler from GetEBusinessProcessStoreCodeCompletedEvent.
            remove {
                GetEBusinessProcessStoreCodeCompletedEventHandler inverseEvent = this.GetEBusinessProcessStoreCodeCompletedEvent;
                GetEBusinessProcessStoreCodeCompletedEventHandler getEBusinessProcessStoreCodeCompletedEventHandler;
                do {
                    getEBusinessProcessStoreCodeCompletedEventHandler = inverseEvent;
                    // A handler that is not in the list gives back the same snapshot, so the field
                    // keeps its current reference.
                    GetEBusinessProcessStoreCodeCompletedEventHandler combined = ((GetEBusinessProcessStoreCodeCompletedEventHandler)(System.Delegate.Remove(getEBusinessProcessStoreCodeCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.GetEBusinessProcessStoreCodeCompletedEvent, combined, getEBusinessProcessStoreCodeCompletedEventHandler);
                }
                while ((inverseEvent != getEBusinessProcessStoreCodeCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over EBusinessProcessStoreListCompletedEvent.
        /// </summary>
        public event EBusinessProcessStoreListCompletedEventHandler EBusinessProcessStoreListCompleted {
            // Subscription with the same retry loop as every add block here.
            add {
                EBusinessProcessStoreListCompletedEventHandler inverseEvent = this.EBusinessProcessStoreListCompletedEvent;
                EBusinessProcessStoreListCompletedEventHandler eBusinessProcessStoreListCompletedEventHandler;
                do {
                    eBusinessProcessStoreListCompletedEventHandler = inverseEvent;
                    // Combine keeps value's own handlers in their order and puts them after the
                    // existing ones.
                    EBusinessProcessStoreListCompletedEventHandler combined = ((EBusinessProcessStoreListCompletedEventHandler)(System.Delegate.Combine(eBusinessProcessStoreListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EBusinessProcessStoreListCompletedEvent, combined, eBusinessProcessStoreListCompletedEventHandler);
                }
                while ((inverseEvent != eBusinessProcessStoreListCompletedEventHandler));
            }
            // Unsubscription from EBusinessProcessStoreListCompletedEvent.
            remove {
                EBusinessProcessStoreListCompletedEventHandler inverseEvent = this.EBusinessProcessStoreListCompletedEvent;
                EBusinessProcessStoreListCompletedEventHandler eBusinessProcessStoreListCompletedEventHandler;
                do {
                    eBusinessProcessStoreListCompletedEventHandler = inverseEvent;
                    // The result can be null, a single delegate or a shorter multicast list, and
                    // each of these is stored as it is.
                    EBusinessProcessStoreListCompletedEventHandler combined = ((EBusinessProcessStoreListCompletedEventHandler)(System.Delegate.Remove(eBusinessProcessStoreListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EBusinessProcessStoreListCompletedEvent, combined, eBusinessProcessStoreListCompletedEventHandler);
                }
                while ((inverseEvent != eBusinessProcessStoreListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over EbusinessScheduleTypeListCompletedEvent.
        /// </summary>
        public event EbusinessScheduleTypeListCompletedEventHandler EbusinessScheduleTypeListCompleted {
            // Adds a handler without locking.
            add {
                EbusinessScheduleTypeListCompletedEventHandler inverseEvent = this.EbusinessScheduleTypeListCompletedEvent;
                EbusinessScheduleTypeListCompletedEventHandler ebusinessScheduleTypeListCompletedEventHandler;
                do {
                    // Each retry reloads the working copy from the value the failed exchange
                    // returned.
                    ebusinessScheduleTypeListCompletedEventHandler = inverseEvent;
                    // Builds the list to publish for this attempt. It is thrown away if the
                    // exchange fails.
                    EbusinessScheduleTypeListCompletedEventHandler combined = ((EbusinessScheduleTypeListCompletedEventHandler)(System.Delegate.Combine(ebusinessScheduleTypeListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessScheduleTypeListCompletedEvent, combined, ebusinessScheduleTypeListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessScheduleTypeListCompletedEventHandler));
            }
            // Removes a handler from EbusinessScheduleTypeListCompletedEvent.
            remove {
                EbusinessScheduleTypeListCompletedEventHandler inverseEvent = this.EbusinessScheduleTypeListCompletedEvent;
                EbusinessScheduleTypeListCompletedEventHandler ebusinessScheduleTypeListCompletedEventHandler;
                do {
                    ebusinessScheduleTypeListCompletedEventHandler = inverseEvent;
                    // Removes the last occurrence only. Example: from A+B+A+B, removing B gives
                    // A+B+A.
                    EbusinessScheduleTypeListCompletedEventHandler combined = ((EbusinessScheduleTypeListCompletedEventHandler)(System.Delegate.Remove(ebusinessScheduleTypeListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessScheduleTypeListCompletedEvent, combined, ebusinessScheduleTypeListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessScheduleTypeListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over EbusinessProcessScheduleListCompletedEvent.
        /// </summary>
        public event EbusinessProcessScheduleListCompletedEventHandler EbusinessProcessScheduleListCompleted {
            // Subscribes a handler.
            add {
                EbusinessProcessScheduleListCompletedEventHandler inverseEvent = this.EbusinessProcessScheduleListCompletedEvent;
                EbusinessProcessScheduleListCompletedEventHandler ebusinessProcessScheduleListCompletedEventHandler;
                do {
                    ebusinessProcessScheduleListCompletedEventHandler = inverseEvent;
                    // A null field plus a non-null value gives value, so there is no special case
                    // for the first subscriber.
                    EbusinessProcessScheduleListCompletedEventHandler combined = ((EbusinessProcessScheduleListCompletedEventHandler)(System.Delegate.Combine(ebusinessProcessScheduleListCompletedEventHandler, value)));
                    // Atomic publish step. A reader never sees a list that is only partly updated.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessProcessScheduleListCompletedEvent, combined, ebusinessProcessScheduleListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessProcessScheduleListCompletedEventHandler));
            }
            // Unsubscribes a handler from EbusinessProcessScheduleListCompletedEvent.
            remove {
                EbusinessProcessScheduleListCompletedEventHandler inverseEvent = this.EbusinessProcessScheduleListCompletedEvent;
                EbusinessProcessScheduleListCompletedEventHandler ebusinessProcessScheduleListCompletedEventHandler;
                do {
                    ebusinessProcessScheduleListCompletedEventHandler = inverseEvent;
                    // Removing from a null field gives null, so the exchange compares null with
                    // null and succeeds at once.
                    EbusinessProcessScheduleListCompletedEventHandler combined = ((EbusinessProcessScheduleListCompletedEventHandler)(System.Delegate.Remove(ebusinessProcessScheduleListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessProcessScheduleListCompletedEvent, combined, ebusinessProcessScheduleListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessProcessScheduleListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over EbusinessProcessScheduleTimeListCompletedEvent.
        /// </summary>
        public event EbusinessProcessScheduleTimeListCompletedEventHandler EbusinessProcessScheduleTimeListCompleted {
            // Adds a handler with the same compare-and-swap loop.
            add {
                EbusinessProcessScheduleTimeListCompletedEventHandler inverseEvent = this.EbusinessProcessScheduleTimeListCompletedEvent;
                EbusinessProcessScheduleTimeListCompletedEventHandler ebusinessProcessScheduleTimeListCompletedEventHandler;
                do {
                    ebusinessProcessScheduleTimeListCompletedEventHandler = inverseEvent;
                    // Creates a fresh multicast delegate. The snapshot object itself is left as it
                    // was.
                    EbusinessProcessScheduleTimeListCompletedEventHandler combined = ((EbusinessProcessScheduleTimeListCompletedEventHandler)(System.Delegate.Combine(ebusinessProcessScheduleTimeListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessProcessScheduleTimeListCompletedEvent, combined, ebusinessProcessScheduleTimeListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessProcessScheduleTimeListCompletedEventHandler));
            }
            // Removes a handler from EbusinessProcessScheduleTimeListCompletedEvent.
            remove {
                EbusinessProcessScheduleTimeListCompletedEventHandler inverseEvent = this.EbusinessProcessScheduleTimeListCompletedEvent;
                EbusinessProcessScheduleTimeListCompletedEventHandler ebusinessProcessScheduleTimeListCompletedEventHandler;
                do {
                    ebusinessProcessScheduleTimeListCompletedEventHandler = inverseEvent;
                    EbusinessProcessScheduleTimeListCompletedEventHandler combined = ((EbusinessProcessScheduleTimeListCompletedEventHandler)(System.Delegate.Remove(ebusinessProcessScheduleTimeListCompletedEventHandler, value)));
                    // Stores the reduced list only if no other change got in first, and otherwise
                    // returns the newer list for another try.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessProcessScheduleTimeListCompletedEvent, combined, ebusinessProcessScheduleTimeListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessProcessScheduleTimeListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over SaveEBusinessProcessCompletedEvent.
        /// </summary>
        public event SaveEBusinessProcessCompletedEventHandler SaveEBusinessProcessCompleted {
            // Subscribes a handler.
            add {
                SaveEBusinessProcessCompletedEventHandler inverseEvent = this.SaveEBusinessProcessCompletedEvent;
                SaveEBusinessProcessCompletedEventHandler saveEBusinessProcessCompletedEventHandler;
                do {
                    saveEBusinessProcessCompletedEventHandler = inverseEvent;
                    // Adding a handler that is already present makes a list with it twice, and it
                    // will run twice per notification.
                    SaveEBusinessProcessCompletedEventHandler combined = ((SaveEBusinessProcessCompletedEventHandler)(System.Delegate.Combine(saveEBusinessProcessCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaveEBusinessProcessCompletedEvent, combined, saveEBusinessProcessCompletedEventHandler);
                }
                while ((inverseEvent != saveEBusinessProcessCompletedEventHandler));
            }
            // Unsubscribes a handler from SaveEBusinessProcessCompletedEvent.
            remove {
                SaveEBusinessProcessCompletedEventHandler inverseEvent = this.SaveEBusinessProcessCompletedEvent;
                SaveEBusinessProcessCompletedEventHandler saveEBusinessProcessCompletedEventHandler;
                do {
                    saveEBusinessProcessCompletedEventHandler = inverseEvent;
                    // Each call takes out one copy of a handler that was added more than once, so
                    // one removal is needed per addition.
                    SaveEBusinessProcessCompletedEventHandler combined = ((SaveEBusinessProcessCompletedEventHandler)(System.Delegate.Remove(saveEBusinessProcessCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.SaveEBusinessProcessCompletedEvent, combined, saveEBusinessProcessCompletedEventHandler);
                }
                while ((inverseEvent != saveEBusinessProcessCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over InsuranceSearchCompletedEvent.
        /// </summary>
        public event InsuranceSearchCompletedEventHandler InsuranceSearchCompleted {
            // Adds a handler through the lock-free loop.
            add {
                InsuranceSearchCompletedEventHandler inverseEvent = this.InsuranceSearchCompletedEvent;
                InsuranceSearchCompletedEventHandler insuranceSearchCompletedEventHandler;
                do {
                    insuranceSearchCompletedEventHandler = inverseEvent;
                    // Value is appended at the end, so this handler runs after every handler
                    // subscribed before it.
                    InsuranceSearchCompletedEventHandler combined = ((InsuranceSearchCompletedEventHandler)(System.Delegate.Combine(insuranceSearchCompletedEventHandler, value)));
                    // Compares by reference against the snapshot. Any intervening write, even one
                    // that leaves an equal list, makes this attempt fail and retry.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceSearchCompletedEvent, combined, insuranceSearchCompletedEventHandler);
                }
                while ((inverseEvent != insuranceSearchCompletedEventHandler));
            }
            // Removes a handler from InsuranceSearchCompletedEvent.
            remove {
                InsuranceSearchCompletedEventHandler inverseEvent = this.InsuranceSearchCompletedEvent;
                InsuranceSearchCompletedEventHandler insuranceSearchCompletedEventHandler;
                do {
                    insuranceSearchCompletedEventHandler = inverseEvent;
                    // When the list becomes empty, null is stored rather than an empty delegate.
                    InsuranceSearchCompletedEventHandler combined = ((InsuranceSearchCompletedEventHandler)(System.Delegate.Remove(insuranceSearchCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceSearchCompletedEvent, combined, insuranceSearchCompletedEventHandler);
                }
                while ((inverseEvent != insuranceSearchCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over InsuranceListCompletedEvent.
        /// </summary>
        public event InsuranceListCompletedEventHandler InsuranceListCompleted {
            // Subscribes a handler.
            add {
                InsuranceListCompletedEventHandler inverseEvent = this.InsuranceListCompletedEvent;
                InsuranceListCompletedEventHandler insuranceListCompletedEventHandler;
                do {
                    insuranceListCompletedEventHandler = inverseEvent;
                    // Produces the list this attempt will try to publish.
                    InsuranceListCompletedEventHandler combined = ((InsuranceListCompletedEventHandler)(System.Delegate.Combine(insuranceListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceListCompletedEvent, combined, insuranceListCompletedEventHandler);
                }
                while ((inverseEvent != insuranceListCompletedEventHandler));
            }
            // Unsubscribes a handler from InsuranceListCompletedEvent.
            remove {
                InsuranceListCompletedEventHandler inverseEvent = this.InsuranceListCompletedEvent;
                InsuranceListCompletedEventHandler insuranceListCompletedEventHandler;
                do {
                    insuranceListCompletedEventHandler = inverseEvent;
                    // Removing a handler that is absent, or a null value, changes nothing, and the
                    // loop finishes after a single exchange.
                    InsuranceListCompletedEventHandler combined = ((InsuranceListCompletedEventHandler)(System.Delegate.Remove(insuranceListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceListCompletedEvent, combined, insuranceListCompletedEventHandler);
                }
                while ((inverseEvent != insuranceListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over InsuranceApplicationPrintSelectCompletedEvent.
        /// </summary>
        public event InsuranceApplicationPrintSelectCompletedEventHandler InsuranceApplicationPrintSelectCompleted {
            // Adds a handler.
            add {
                InsuranceApplicationPrintSelectCompletedEventHandler inverseEvent = this.InsuranceApplicationPrintSelectCompletedEvent;
                InsuranceApplicationPrintSelectCompletedEventHandler insuranceApplicationPrintSelectCompletedEventHandler;
                do {
                    insuranceApplicationPrintSelectCompletedEventHandler = inverseEvent;
                    // With one existing handler A, the result is a two-entry list A+value.
                    InsuranceApplicationPrintSelectCompletedEventHandler combined = ((InsuranceApplicationPrintSelectCompletedEventHandler)(System.Delegate.Combine(insuranceApplicationPrintSelectCompletedEventHandler, value)));
                    // Makes the change visible to every thread at once, or reports the newer field
                    // value so the list can be rebuilt.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceApplicationPrintSelectCompletedEvent, combined, insuranceApplicationPrintSelectCompletedEventHandler);
                }
                while ((inverseEvent != insuranceApplicationPrintSelectCompletedEventHandler));
            }
            // Removes a handler from InsuranceApplicationPrintSelectCompletedEvent.
            remove {
                InsuranceApplicationPrintSelectCompletedEventHandler inverseEvent = this.InsuranceApplicationPrintSelectCompletedEvent;
                InsuranceApplicationPrintSelectCompletedEventHandler insuranceApplicationPrintSelectCompletedEventHandler;
                do {
                    insuranceApplicationPrintSelectCompletedEventHandler = inverseEvent;
                    // With a list of A+value, the result is A alone, stored as a single delegate.
                    InsuranceApplicationPrintSelectCompletedEventHandler combined = ((InsuranceApplicationPrintSelectCompletedEventHandler)(System.Delegate.Remove(insuranceApplicationPrintSelectCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceApplicationPrintSelectCompletedEvent, combined, insuranceApplicationPrintSelectCompletedEventHandler);
                }
                while ((inverseEvent != insuranceApplicationPrintSelectCompletedEventHandler));
            }
        }

        /// <summary>
        /// Event over GetSupplierProductCodeCompletedEvent.
        /// </summary>
        public event GetSupplierProductCodeCompletedEventHandler GetSupplierProductCodeCompleted {
            // Subscribes a handler with the retry loop.
            add {
                GetSupplierProductCodeCompletedEventHandler inverseEvent = this.GetSupplierProductCodeCompletedEvent;
                GetSupplierProductCodeCompletedEventHandler getSupplierProductCodeCompletedEventHandler;
                do {
                    getSupplierProductCodeCompletedEventHandler = inverseEvent;
                    // New combined list built from this pass's snapshot.
                    GetSupplierProductCodeCompletedEventHandler combined = ((GetSupplierProductCodeCompletedEventHandler)(System.Delegate.Combine(getSupplierProductCodeCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.GetSupplierProductCodeCompletedEvent, combined, getSupplierProductCodeCompletedEventHandler);
                }
                while ((inverseEvent != getSupplierProductCodeCompletedEventHandler));
            }
            // Unsubscribes a handler from GetSupplierProductCodeCompletedEvent.
            remove {
                GetSupplierProductCodeCompletedEventHandler inverseEvent = this.GetSupplierProductCodeCompletedEvent;
                GetSupplierProductCodeCompletedEventHandler getSupplierProductCodeCompletedEventHandler;
                do {
                    getSupplierProductCodeCompletedEventHandler = inverseEvent;
                    // Builds the reduced list. The old list stays valid for any reader that
                    // already holds it.
                    GetSupplierProductCodeCompletedEventHandler combined = ((GetSupplierProductCodeCompletedEventHandler)(System.Delegate.Remove(getSupplierProductCodeCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.GetSupplierProductCodeCompletedEvent, combined, getSupplierProductCodeCompletedEventHandler);
                }
                while ((inverseEvent != getSupplierProductCodeCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over InsuranceListForConnectionCompletedEvent.
        /// </summary>
        public event InsuranceListForConnectionCompletedEventHandler InsuranceListForConnectionCompleted {
            // Adds a handler.
            add {
                InsuranceListForConnectionCompletedEventHandler inverseEvent = this.InsuranceListForConnectionCompletedEvent;
                InsuranceListForConnectionCompletedEventHandler insuranceListForConnectionCompletedEventHandler;
                do {
                    insuranceListForConnectionCompletedEventHandler = inverseEvent;
                    // Appends value to the current snapshot.
                    InsuranceListForConnectionCompletedEventHandler combined = ((InsuranceListForConnectionCompletedEventHandler)(System.Delegate.Combine(insuranceListForConnectionCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceListForConnectionCompletedEvent, combined, insuranceListForConnectionCompletedEventHandler);
                }
                while ((inverseEvent != insuranceListForConnectionCompletedEventHandler));
            }
            // Removes a handler from InsuranceListForConnectionCompletedEvent.
            remove {
                InsuranceListForConnectionCompletedEventHandler inverseEvent = this.InsuranceListForConnectionCompletedEvent;
                InsuranceListForConnectionCompletedEventHandler insuranceListForConnectionCompletedEventHandler;
                do {
                    insuranceListForConnectionCompletedEventHandler = inverseEvent;
                    InsuranceListForConnectionCompletedEventHandler combined = ((InsuranceListForConnectionCompletedEventHandler)(System.Delegate.Remove(insuranceListForConnectionCompletedEventHandler, value)));
                    // Publishes the removal only if the list did not change after the snapshot was
                    // taken.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceListForConnectionCompletedEvent, combined, insuranceListForConnectionCompletedEventHandler);
                }
                while ((inverseEvent != insuranceListForConnectionCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over InsuranceGenerateAlternateIDCompletedEvent.
        /// </summary>
        public event InsuranceGenerateAlternateIDCompletedEventHandler InsuranceGenerateAlternateIDCompleted {
            // Subscribes a handler.
            add {
                InsuranceGenerateAlternateIDCompletedEventHandler inverseEvent = this.InsuranceGenerateAlternateIDCompletedEvent;
                InsuranceGenerateAlternateIDCompletedEventHandler insuranceGenerateAlternateIDCompletedEventHandler;
                do {
                    insuranceGenerateAlternateIDCompletedEventHandler = inverseEvent;
                    // Example: with handlers A+B present, adding C builds A+B+C, and A and B still
                    // run first.
                    InsuranceGenerateAlternateIDCompletedEventHandler combined = ((InsuranceGenerateAlternateIDCompletedEventHandler)(System.Delegate.Combine(insuranceGenerateAlternateIDCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceGenerateAlternateIDCompletedEvent, combined, insuranceGenerateAlternateIDCompletedEventHandler);
                }
                while ((inverseEvent != insuranceGenerateAlternateIDCompletedEventHandler));
            }
            // Unsubscribes a handler from InsuranceGenerateAlternateIDCompletedEvent.
            remove {
                InsuranceGenerateAlternateIDCompletedEventHandler inverseEvent = this.InsuranceGenerateAlternateIDCompletedEvent;
                InsuranceGenerateAlternateIDCompletedEventHandler insuranceGenerateAlternateIDCompletedEventHandler;
                do {
                    insuranceGenerateAlternateIDCompletedEventHandler = inverseEvent;
                    // Example: removing B from A+B+C builds A+C, and A and C keep their order.
                    InsuranceGenerateAlternateIDCompletedEventHandler combined = ((InsuranceGenerateAlternateIDCompletedEventHandler)(System.Delegate.Remove(insuranceGenerateAlternateIDCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.InsuranceGenerateAlternateIDCompletedEvent, combined, insuranceGenerateAlternateIDCompletedEventHandler);
                }
                while ((inverseEvent != insuranceGenerateAlternateIDCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over EbusinessProcessStoreActiveListCompletedEvent.
        /// </summary>
        public event EbusinessProcessStoreActiveListCompletedEventHandler EbusinessProcessStoreActiveListCompleted {
            // Adds a handler through compare-and-swap.
            add {
                EbusinessProcessStoreActiveListCompletedEventHandler inverseEvent = this.EbusinessProcessStoreActiveListCompletedEvent;
                EbusinessProcessStoreActiveListCompletedEventHandler ebusinessProcessStoreActiveListCompletedEventHandler;
                do {
                    ebusinessProcessStoreActiveListCompletedEventHandler = inverseEvent;
                    // Result of appending value, or the unchanged snapshot when value is null.
                    EbusinessProcessStoreActiveListCompletedEventHandler combined = ((EbusinessProcessStoreActiveListCompletedEventHandler)(System.Delegate.Combine(ebusinessProcessStoreActiveListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessProcessStoreActiveListCompletedEvent, combined, ebusinessProcessStoreActiveListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessProcessStoreActiveListCompletedEventHandler));
            }
            // Removes a handler from EbusinessProcessStoreActiveListCompletedEvent.
            remove {
                EbusinessProcessStoreActiveListCompletedEventHandler inverseEvent = this.EbusinessProcessStoreActiveListCompletedEvent;
                EbusinessProcessStoreActiveListCompletedEventHandler ebusinessProcessStoreActiveListCompletedEventHandler;
                do {
                    ebusinessProcessStoreActiveListCompletedEventHandler = inverseEvent;
                    // Result of removing value, or the unchanged snapshot when it is not present.
                    EbusinessProcessStoreActiveListCompletedEventHandler combined = ((EbusinessProcessStoreActiveListCompletedEventHandler)(System.Delegate.Remove(ebusinessProcessStoreActiveListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.EbusinessProcessStoreActiveListCompletedEvent, combined, ebusinessProcessStoreActiveListCompletedEventHandler);
                }
                while ((inverseEvent != ebusinessProcessStoreActiveListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProofTypeListCompletedEvent.
        /// </summary>
        public event ProofTypeListCompletedEventHandler ProofTypeListCompleted {
            // Subscribes a handler.
            add {
                ProofTypeListCompletedEventHandler inverseEvent = this.ProofTypeListCompletedEvent;
                ProofTypeListCompletedEventHandler proofTypeListCompletedEventHandler;
                do {
                    proofTypeListCompletedEventHandler = inverseEvent;
                    // Appends value to the snapshot in a new delegate.
                    ProofTypeListCompletedEventHandler combined = ((ProofTypeListCompletedEventHandler)(System.Delegate.Combine(proofTypeListCompletedEventHandler, value)));
                    // The retry continues until this exchange finds the field still equal to the
                    // snapshot.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofTypeListCompletedEvent, combined, proofTypeListCompletedEventHandler);
                }
                while ((inverseEvent != proofTypeListCompletedEventHandler));
            }
            // Unsubscribes a handler from ProofTypeListCompletedEvent.
            remove {
                ProofTypeListCompletedEventHandler inverseEvent = this.ProofTypeListCompletedEvent;
                ProofTypeListCompletedEventHandler proofTypeListCompletedEventHandler;
                do {
                    proofTypeListCompletedEventHandler = inverseEvent;
                    // Drops the last matching entry from the snapshot.
                    ProofTypeListCompletedEventHandler combined = ((ProofTypeListCompletedEventHandler)(System.Delegate.Remove(proofTypeListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofTypeListCompletedEvent, combined, proofTypeListCompletedEventHandler);
                }
                while ((inverseEvent != proofTypeListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProofListCompletedEvent.
        /// </summary>
        public event ProofListCompletedEventHandler ProofListCompleted {
            // Adds a handler.
            add {
                ProofListCompletedEventHandler inverseEvent = this.ProofListCompletedEvent;
                ProofListCompletedEventHandler proofListCompletedEventHandler;
                do {
                    proofListCompletedEventHandler = inverseEvent;
                    // Builds the list that contains value.
                    ProofListCompletedEventHandler combined = ((ProofListCompletedEventHandler)(System.Delegate.Combine(proofListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofListCompletedEvent, combined, proofListCompletedEventHandler);
                }
                while ((inverseEvent != proofListCompletedEventHandler));
            }
            // Removes a handler from ProofListCompletedEvent.
            remove {
                ProofListCompletedEventHandler inverseEvent = this.ProofListCompletedEvent;
                ProofListCompletedEventHandler proofListCompletedEventHandler;
                do {
                    proofListCompletedEventHandler = inverseEvent;
                    // Builds the list without value, or null if value was the only handler.
                    ProofListCompletedEventHandler combined = ((ProofListCompletedEventHandler)(System.Delegate.Remove(proofListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofListCompletedEvent, combined, proofListCompletedEventHandler);
                }
                while ((inverseEvent != proofListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProofEntrySaveCompletedEvent.
        /// </summary>
        public event ProofEntrySaveCompletedEventHandler ProofEntrySaveCompleted {
            // Subscribes a handler.
            add {
                ProofEntrySaveCompletedEventHandler inverseEvent = this.ProofEntrySaveCompletedEvent;
                ProofEntrySaveCompletedEventHandler proofEntrySaveCompletedEventHandler;
                do {
                    proofEntrySaveCompletedEventHandler = inverseEvent;
                    // The combined list is new, so a reader that took the old list does not see
                    // this handler on its current pass.
                    ProofEntrySaveCompletedEventHandler combined = ((ProofEntrySaveCompletedEventHandler)(System.Delegate.Combine(proofEntrySaveCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofEntrySaveCompletedEvent, combined, proofEntrySaveCompletedEventHandler);
                }
                while ((inverseEvent != proofEntrySaveCompletedEventHandler));
            }
            // Unsubscribes a handler from ProofEntrySaveCompletedEvent.
            remove {
                ProofEntrySaveCompletedEventHandler inverseEvent = this.ProofEntrySaveCompletedEvent;
                ProofEntrySaveCompletedEventHandler proofEntrySaveCompletedEventHandler;
                do {
                    proofEntrySaveCompletedEventHandler = inverseEvent;
                    ProofEntrySaveCompletedEventHandler combined = ((ProofEntrySaveCompletedEventHandler)(System.Delegate.Remove(proofEntrySaveCompletedEventHandler, value)));
                    // If another thread changed the list first, this call fails and the removal is
                    // redone on that thread's result.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofEntrySaveCompletedEvent, combined, proofEntrySaveCompletedEventHandler);
                }
                while ((inverseEvent != proofEntrySaveCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProofConnectionSaveCompletedEvent.
        /// </summary>
        public event ProofConnectionSaveCompletedEventHandler ProofConnectionSaveCompleted {
            // Adds a handler through the retry loop.
            add {
                ProofConnectionSaveCompletedEventHandler inverseEvent = this.ProofConnectionSaveCompletedEvent;
                ProofConnectionSaveCompletedEventHandler proofConnectionSaveCompletedEventHandler;
                do {
                    proofConnectionSaveCompletedEventHandler = inverseEvent;
                    // Appends value after the existing handlers.
                    ProofConnectionSaveCompletedEventHandler combined = ((ProofConnectionSaveCompletedEventHandler)(System.Delegate.Combine(proofConnectionSaveCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofConnectionSaveCompletedEvent, combined, proofConnectionSaveCompletedEventHandler);
                }
                while ((inverseEvent != proofConnectionSaveCompletedEventHandler));
            }
            // Removes a handler from ProofConnectionSaveCompletedEvent.
            remove {
                ProofConnectionSaveCompletedEventHandler inverseEvent = this.ProofConnectionSaveCompletedEvent;
                ProofConnectionSaveCompletedEventHandler proofConnectionSaveCompletedEventHandler;
                do {
                    proofConnectionSaveCompletedEventHandler = inverseEvent;
                    // Removes one occurrence of value, matched from the end of the list.
                    ProofConnectionSaveCompletedEventHandler combined = ((ProofConnectionSaveCompletedEventHandler)(System.Delegate.Remove(proofConnectionSaveCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofConnectionSaveCompletedEvent, combined, proofConnectionSaveCompletedEventHandler);
                }
                while ((inverseEvent != proofConnectionSaveCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProofCustomerListCompletedEvent.
        /// </summary>
        public event ProofCustomerListCompletedEventHandler ProofCustomerListCompleted {
            // Subscribes a handler.
            add {
                ProofCustomerListCompletedEventHandler inverseEvent = this.ProofCustomerListCompletedEvent;
                ProofCustomerListCompletedEventHandler proofCustomerListCompletedEventHandler;
                do {
                    proofCustomerListCompletedEventHandler = inverseEvent;
                    // Builds the list to publish for this attempt.
                    ProofCustomerListCompletedEventHandler combined = ((ProofCustomerListCompletedEventHandler)(System.Delegate.Combine(proofCustomerListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofCustomerListCompletedEvent, combined, proofCustomerListCompletedEventHandler);
                }
                while ((inverseEvent != proofCustomerListCompletedEventHandler));
            }
            // Unsubscribes a handler from ProofCustomerListCompletedEvent.
            remove {
                ProofCustomerListCompletedEventHandler inverseEvent = this.ProofCustomerListCompletedEvent;
                ProofCustomerListCompletedEventHandler proofCustomerListCompletedEventHandler;
                do {
                    proofCustomerListCompletedEventHandler = inverseEvent;
                    // Builds the reduced list, which may be null.
                    ProofCustomerListCompletedEventHandler combined = ((ProofCustomerListCompletedEventHandler)(System.Delegate.Remove(proofCustomerListCompletedEventHandler, value)));
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofCustomerListCompletedEvent, combined, proofCustomerListCompletedEventHandler);
                }
                while ((inverseEvent != proofCustomerListCompletedEventHandler));
            }
        }
        
        /// <summary>
        /// Event over ProofConnectionListCompletedEvent, the last of the twenty-six events, all of
        /// which share the same accessor pattern.
        /// </summary>
        public event ProofConnectionListCompletedEventHandler ProofConnectionListCompleted {
            // Adds a handler with read, combine and compare-and-swap.
            add {
                ProofConnectionListCompletedEventHandler inverseEvent = this.ProofConnectionListCompletedEvent;
                ProofConnectionListCompletedEventHandler proofConnectionListCompletedEventHandler;
                do {
                    proofConnectionListCompletedEventHandler = inverseEvent;
                    // Appends value, or returns value alone when the field is empty.
                    ProofConnectionListCompletedEventHandler combined = ((ProofConnectionListCompletedEventHandler)(System.Delegate.Combine(proofConnectionListCompletedEventHandler, value)));
                    // Stores the new list only if the field still holds the snapshot.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofConnectionListCompletedEvent, combined, proofConnectionListCompletedEventHandler);
                }
                while ((inverseEvent != proofConnectionListCompletedEventHandler));
            }
            // Removes a handler from ProofConnectionListCompletedEvent.
            remove {
                ProofConnectionListCompletedEventHandler inverseEvent = this.ProofConnectionListCompletedEvent;
                ProofConnectionListCompletedEventHandler proofConnectionListCompletedEventHandler;
                do {
                    proofConnectionListCompletedEventHandler = inverseEvent;
                    // Takes out the last occurrence of value, and gives null when nothing remains.
                    ProofConnectionListCompletedEventHandler combined = ((ProofConnectionListCompletedEventHandler)(System.Delegate.Remove(proofConnectionListCompletedEventHandler, value)));
                    // A lost race hands back the newer list, and the loop repeats the removal on
                    // it so that list's change is kept.
                    inverseEvent = System.Threading.Interlocked.CompareExchange(
                                    ref this.ProofConnectionListCompletedEvent, combined, proofConnectionListCompletedEventHandler);
                }
                while ((inverseEvent != proofConnectionListCompletedEventHandler));
            }
        }
    }
}
