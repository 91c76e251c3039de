/*
 * Stores the subscriber lists for twenty-six completion events of a SOAP client proxy class that
 * is split across partial files. Each event is paired with one private delegate field of its own
 * handler type. The event's explicit add and remove accessors replace that field with the result
 * of System.Delegate.Combine or System.Delegate.Remove. These fields are the only shared state
 * here: each starts null, grows as handlers subscribe and shrinks back as they unsubscribe.
 * Nothing in this part invokes them.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Backing store for the first event declared below. It stays null until a handler is
        /// added, and it is the only place that event's subscribers are kept.
        /// </summary>
        private ManagerListManagerLookUpListLoadLookupListSiteCompletedEventHandler ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent;
        
        /// <summary>
        /// Kept apart from LatestDealList1CompletedEvent because the two use different handler
        /// types, so a handler attached to one of these events is never stored in the other's list.
        /// </summary>
        private LatestDealListCompletedEventHandler LatestDealListCompletedEvent;
        
        /// <summary>
        /// Holds a multicast delegate. Delegates are immutable, so each add or remove replaces this
        /// reference with a new instance rather than editing the old list in place.
        /// </summary>
        private LatestDealListForSupplierCompletedEventHandler LatestDealListForSupplierCompletedEvent;
        
        /// <summary>
        /// While a handler is stored here, the object it targets stays reachable for as long as
        /// this proxy instance does, until that handler is removed.
        /// </summary>
        private DealDetailCompletedEventHandler DealDetailCompletedEvent;
        
        private DealListCompletedEventHandler DealListCompletedEvent;
        
        private DealItemListCompletedEventHandler DealItemListCompletedEvent;
        
        private DealChannelListCompletedEventHandler DealChannelListCompletedEvent;
        
        /// <summary>
        /// Like every field of this kind in the class body, it is private, so outside code can
        /// reach the subscriber list only through the event's += and -= accessors.
        /// </summary>
        private SaveDealsCompletedEventHandler SaveDealsCompletedEvent;
        
        private SaveDealItemsCompletedEventHandler SaveDealItemsCompletedEvent;
        
        private SaveDealChannelsCompletedEventHandler SaveDealChannelsCompletedEvent;
        
        private LatestDealList1CompletedEventHandler LatestDealList1CompletedEvent;
        
        /// <summary>
        /// Null means no subscribers. Code reading this field must expect null rather than an empty
        /// list, because Delegate.Remove returns null once the last handler is taken out.
        /// </summary>
        private FulfilmentOrderReferanceValidationCompletedEventHandler FulfilmentOrderReferanceValidationCompletedEvent;
        
        private FulFilmentListCompletedEventHandler FulFilmentListCompletedEvent;
        
        private FulFilmentListForSeachCompletedEventHandler FulFilmentListForSeachCompletedEvent;
        
        private FulFilmentListForSeachwithDealerNameCompletedEventHandler FulFilmentListForSeachwithDealerNameCompletedEvent;
        
        private FulFilmentSaveCompletedEventHandler FulFilmentSaveCompletedEvent;
        
        private FulFilmentSaleOrderListCompletedEventHandler FulFilmentSaleOrderListCompletedEvent;
        
        private SelfBillTablesListCompletedEventHandler SelfBillTablesListCompletedEvent;
        
        private SearchSelfInvoicesForPeriodCompletedEventHandler SearchSelfInvoicesForPeriodCompletedEvent;
        
        /// <summary>
        /// Its handler type differs from the one for the unsuffixed period search, so the two
        /// events can never share this field or one delegate list.
        /// </summary>
        private SearchSelfInvoicesForPeriod1CompletedEventHandler SearchSelfInvoicesForPeriod1CompletedEvent;
        
        private SearchSelfInvoicesForFreeTextOnlyCompletedEventHandler SearchSelfInvoicesForFreeTextOnlyCompletedEvent;
        
        private SearchSelfInvoicesForFreeTextOnly1CompletedEventHandler SearchSelfInvoicesForFreeTextOnly1CompletedEvent;
        
        private SaleOrderDataListCompletedEventHandler SaleOrderDataListCompletedEvent;
        
        private InitialisationRetailListCompletedEventHandler InitialisationRetailListCompletedEvent;
        
        private InitialisationRetailPrimaryListCompletedEventHandler InitialisationRetailPrimaryListCompletedEvent;
        
        /// <summary>
        /// Last of the backing fields. Each event below pairs with exactly one of them, and each
        /// field's name is its event's name plus Event.
        /// </summary>
        private InitialisationRetailPrimaryByteListCompletedEventHandler InitialisationRetailPrimaryByteListCompletedEvent;
        
        /// <remarks/>
        public event ManagerListManagerLookUpListLoadLookupListSiteCompletedEventHandler ManagerListManagerLookUpListLoadLookupListSiteCompleted {
            // An event declared with add and remove blocks gets no storage made by the compiler,
            // which is why each event needs its own separately named private field.
            add {
                // Delegate.Combine(null, value) returns value itself, so the first subscription
                // simply stores the handler. Later subscriptions append after the existing
                // handlers, which makes subscription order the invocation order. The cast is
                // needed because Combine returns System.Delegate.
                this.ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent = ((ManagerListManagerLookUpListLoadLookupListSiteCompletedEventHandler)(System.Delegate.Combine(this.ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent, value)));
            }
            remove {
                // Delegate.Remove returns the source unchanged when value is not in the list, so
                // removing a handler that was never added does nothing and raises no error.
                this.ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent = ((ManagerListManagerLookUpListLoadLookupListSiteCompletedEventHandler)(System.Delegate.Remove(this.ManagerListManagerLookUpListLoadLookupListSiteCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event LatestDealListCompletedEventHandler LatestDealListCompleted {
            add {
                // Adding the same handler twice stores it twice. Subscribing A, B, A gives the
                // list A, B, A, and A then runs twice on each invocation.
                this.LatestDealListCompletedEvent = ((LatestDealListCompletedEventHandler)(System.Delegate.Combine(this.LatestDealListCompletedEvent, value)));
            }
            remove {
                // Remove drops only the last occurrence, so removing A from A, B, A leaves A, B.
                // Each -= therefore undoes one matching +=.
                this.LatestDealListCompletedEvent = ((LatestDealListCompletedEventHandler)(System.Delegate.Remove(this.LatestDealListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event LatestDealListForSupplierCompletedEventHandler LatestDealListForSupplierCompleted {
            add {
                // Combining with a null value returns the current list unchanged, so += null
                // neither throws nor changes the subscribers.
                this.LatestDealListForSupplierCompletedEvent = ((LatestDealListForSupplierCompletedEventHandler)(System.Delegate.Combine(this.LatestDealListForSupplierCompletedEvent, value)));
            }
            remove {
                // When the removed handler is the only one, Remove returns null and the field goes
                // back to its initial state.
                this.LatestDealListForSupplierCompletedEvent = ((LatestDealListForSupplierCompletedEventHandler)(System.Delegate.Remove(this.LatestDealListForSupplierCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event DealDetailCompletedEventHandler DealDetailCompleted {
            add {
                // A new delegate is built and assigned here, so any copy of the field taken
                // earlier still holds the old list without this handler.
                this.DealDetailCompletedEvent = ((DealDetailCompletedEventHandler)(System.Delegate.Combine(this.DealDetailCompletedEvent, value)));
            }
            remove {
                // Matching is by method and target. A fresh delegate made from the same instance
                // method on the same object equals the stored one, so -= with a method group
                // removes what += with that method group added.
                this.DealDetailCompletedEvent = ((DealDetailCompletedEventHandler)(System.Delegate.Remove(this.DealDetailCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event DealListCompletedEventHandler DealListCompleted {
            add {
                // A multicast value is appended whole and in order. For example, combining the
                // list A, B with the value C, D gives A, B, C, D.
                this.DealListCompletedEvent = ((DealListCompletedEventHandler)(System.Delegate.Combine(this.DealListCompletedEvent, value)));
            }
            remove {
                // A multicast value is removed only if its whole invocation list appears as one
                // contiguous run. Removing B, C from A, B, C, D leaves A, D, but removing A, C
                // leaves the list unchanged.
                this.DealListCompletedEvent = ((DealListCompletedEventHandler)(System.Delegate.Remove(this.DealListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event DealItemListCompletedEventHandler DealItemListCompleted {
            add {
                // The value parameter already has the field's handler type, so Combine never
                // receives mismatched delegate types and the cast back to that type always
                // succeeds.
                this.DealItemListCompletedEvent = ((DealItemListCompletedEventHandler)(System.Delegate.Combine(this.DealItemListCompletedEvent, value)));
            }
            remove {
                // Removing one handler keeps all the others in their original relative order.
                this.DealItemListCompletedEvent = ((DealItemListCompletedEventHandler)(System.Delegate.Remove(this.DealItemListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event DealChannelListCompletedEventHandler DealChannelListCompleted {
            add {
                // If the field is null and value is null, Combine returns null, so += null on an
                // event with no handlers leaves the field null.
                this.DealChannelListCompletedEvent = ((DealChannelListCompletedEventHandler)(System.Delegate.Combine(this.DealChannelListCompletedEvent, value)));
            }
            remove {
                // Delegate.Remove(null, value) returns null, so -= before any += leaves the field
                // null without an error.
                this.DealChannelListCompletedEvent = ((DealChannelListCompletedEventHandler)(System.Delegate.Remove(this.DealChannelListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaveDealsCompletedEventHandler SaveDealsCompleted {
            add {
                this.SaveDealsCompletedEvent = ((SaveDealsCompletedEventHandler)(System.Delegate.Combine(this.SaveDealsCompletedEvent, value)));
            }
            remove {
                this.SaveDealsCompletedEvent = ((SaveDealsCompletedEventHandler)(System.Delegate.Remove(this.SaveDealsCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaveDealItemsCompletedEventHandler SaveDealItemsCompleted {
            add {
                // The field is read and rewritten in the same statement, so the new list always
                // starts from the handlers already stored.
                this.SaveDealItemsCompletedEvent = ((SaveDealItemsCompletedEventHandler)(System.Delegate.Combine(this.SaveDealItemsCompletedEvent, value)));
            }
            remove {
                this.SaveDealItemsCompletedEvent = ((SaveDealItemsCompletedEventHandler)(System.Delegate.Remove(this.SaveDealItemsCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaveDealChannelsCompletedEventHandler SaveDealChannelsCompleted {
            add {
                this.SaveDealChannelsCompletedEvent = ((SaveDealChannelsCompletedEventHandler)(System.Delegate.Combine(this.SaveDealChannelsCompletedEvent, value)));
            }
            remove {
                this.SaveDealChannelsCompletedEvent = ((SaveDealChannelsCompletedEventHandler)(System.Delegate.Remove(this.SaveDealChannelsCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event LatestDealList1CompletedEventHandler LatestDealList1Completed {
            add {
                this.LatestDealList1CompletedEvent = ((LatestDealList1CompletedEventHandler)(System.Delegate.Combine(this.LatestDealList1CompletedEvent, value)));
            }
            remove {
                this.LatestDealList1CompletedEvent = ((LatestDealList1CompletedEventHandler)(System.Delegate.Remove(this.LatestDealList1CompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event FulfilmentOrderReferanceValidationCompletedEventHandler FulfilmentOrderReferanceValidationCompleted {
            add {
                // Subscribers must use this event name exactly as spelled, because it is the only
                // route to the private field above.
                this.FulfilmentOrderReferanceValidationCompletedEvent = ((FulfilmentOrderReferanceValidationCompletedEventHandler)(System.Delegate.Combine(this.FulfilmentOrderReferanceValidationCompletedEvent, value)));
            }
            remove {
                this.FulfilmentOrderReferanceValidationCompletedEvent = ((FulfilmentOrderReferanceValidationCompletedEventHandler)(System.Delegate.Remove(this.FulfilmentOrderReferanceValidationCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event FulFilmentListCompletedEventHandler FulFilmentListCompleted {
            add {
                this.FulFilmentListCompletedEvent = ((FulFilmentListCompletedEventHandler)(System.Delegate.Combine(this.FulFilmentListCompletedEvent, value)));
            }
            remove {
                this.FulFilmentListCompletedEvent = ((FulFilmentListCompletedEventHandler)(System.Delegate.Remove(this.FulFilmentListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event FulFilmentListForSeachCompletedEventHandler FulFilmentListForSeachCompleted {
            add {
                // Subscribing the same method to this event and to the dealer-name variant stores
                // two separate delegates, each in its own field.
                this.FulFilmentListForSeachCompletedEvent = ((FulFilmentListForSeachCompletedEventHandler)(System.Delegate.Combine(this.FulFilmentListForSeachCompletedEvent, value)));
            }
            remove {
                // Removal here touches only FulFilmentListForSeachCompletedEvent, so a handler
                // also subscribed to the dealer-name variant stays attached there.
                this.FulFilmentListForSeachCompletedEvent = ((FulFilmentListForSeachCompletedEventHandler)(System.Delegate.Remove(this.FulFilmentListForSeachCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event FulFilmentListForSeachwithDealerNameCompletedEventHandler FulFilmentListForSeachwithDealerNameCompleted {
            add {
                this.FulFilmentListForSeachwithDealerNameCompletedEvent = ((FulFilmentListForSeachwithDealerNameCompletedEventHandler)(System.Delegate.Combine(this.FulFilmentListForSeachwithDealerNameCompletedEvent, value)));
            }
            remove {
                this.FulFilmentListForSeachwithDealerNameCompletedEvent = ((FulFilmentListForSeachwithDealerNameCompletedEventHandler)(System.Delegate.Remove(this.FulFilmentListForSeachwithDealerNameCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event FulFilmentSaveCompletedEventHandler FulFilmentSaveCompleted {
            add {
                this.FulFilmentSaveCompletedEvent = ((FulFilmentSaveCompletedEventHandler)(System.Delegate.Combine(this.FulFilmentSaveCompletedEvent, value)));
            }
            remove {
                this.FulFilmentSaveCompletedEvent = ((FulFilmentSaveCompletedEventHandler)(System.Delegate.Remove(this.FulFilmentSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event FulFilmentSaleOrderListCompletedEventHandler FulFilmentSaleOrderListCompleted {
            add {
                this.FulFilmentSaleOrderListCompletedEvent = ((FulFilmentSaleOrderListCompletedEventHandler)(System.Delegate.Combine(this.FulFilmentSaleOrderListCompletedEvent, value)));
            }
            remove {
                this.FulFilmentSaleOrderListCompletedEvent = ((FulFilmentSaleOrderListCompletedEventHandler)(System.Delegate.Remove(this.FulFilmentSaleOrderListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SelfBillTablesListCompletedEventHandler SelfBillTablesListCompleted {
            add {
                // Combine with a handler whose target is null (a static method) works the same
                // way, and that handler keeps no object alive.
                this.SelfBillTablesListCompletedEvent = ((SelfBillTablesListCompletedEventHandler)(System.Delegate.Combine(this.SelfBillTablesListCompletedEvent, value)));
            }
            remove {
                this.SelfBillTablesListCompletedEvent = ((SelfBillTablesListCompletedEventHandler)(System.Delegate.Remove(this.SelfBillTablesListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SearchSelfInvoicesForPeriodCompletedEventHandler SearchSelfInvoicesForPeriodCompleted {
            add {
                // Handlers added here never enter the list for
                // SearchSelfInvoicesForPeriod1Completed, whose accessors write a different field.
                this.SearchSelfInvoicesForPeriodCompletedEvent = ((SearchSelfInvoicesForPeriodCompletedEventHandler)(System.Delegate.Combine(this.SearchSelfInvoicesForPeriodCompletedEvent, value)));
            }
            remove {
                this.SearchSelfInvoicesForPeriodCompletedEvent = ((SearchSelfInvoicesForPeriodCompletedEventHandler)(System.Delegate.Remove(this.SearchSelfInvoicesForPeriodCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SearchSelfInvoicesForPeriod1CompletedEventHandler SearchSelfInvoicesForPeriod1Completed {
            add {
                this.SearchSelfInvoicesForPeriod1CompletedEvent = ((SearchSelfInvoicesForPeriod1CompletedEventHandler)(System.Delegate.Combine(this.SearchSelfInvoicesForPeriod1CompletedEvent, value)));
            }
            remove {
                this.SearchSelfInvoicesForPeriod1CompletedEvent = ((SearchSelfInvoicesForPeriod1CompletedEventHandler)(System.Delegate.Remove(this.SearchSelfInvoicesForPeriod1CompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SearchSelfInvoicesForFreeTextOnlyCompletedEventHandler SearchSelfInvoicesForFreeTextOnlyCompleted {
            add {
                this.SearchSelfInvoicesForFreeTextOnlyCompletedEvent = ((SearchSelfInvoicesForFreeTextOnlyCompletedEventHandler)(System.Delegate.Combine(this.SearchSelfInvoicesForFreeTextOnlyCompletedEvent, value)));
            }
            remove {
                this.SearchSelfInvoicesForFreeTextOnlyCompletedEvent = ((SearchSelfInvoicesForFreeTextOnlyCompletedEventHandler)(System.Delegate.Remove(this.SearchSelfInvoicesForFreeTextOnlyCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SearchSelfInvoicesForFreeTextOnly1CompletedEventHandler SearchSelfInvoicesForFreeTextOnly1Completed {
            add {
                // Uses the 1-suffixed handler type, so a method must match that delegate's
                // signature before it can be combined into this list.
                this.SearchSelfInvoicesForFreeTextOnly1CompletedEvent = ((SearchSelfInvoicesForFreeTextOnly1CompletedEventHandler)(System.Delegate.Combine(this.SearchSelfInvoicesForFreeTextOnly1CompletedEvent, value)));
            }
            remove {
                this.SearchSelfInvoicesForFreeTextOnly1CompletedEvent = ((SearchSelfInvoicesForFreeTextOnly1CompletedEventHandler)(System.Delegate.Remove(this.SearchSelfInvoicesForFreeTextOnly1CompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaleOrderDataListCompletedEventHandler SaleOrderDataListCompleted {
            add {
                // Each += builds a list whose length is the old count plus the value's count.
                // Three subscriptions of single handlers give three invocations.
                this.SaleOrderDataListCompletedEvent = ((SaleOrderDataListCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderDataListCompletedEvent, value)));
            }
            remove {
                this.SaleOrderDataListCompletedEvent = ((SaleOrderDataListCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderDataListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event InitialisationRetailListCompletedEventHandler InitialisationRetailListCompleted {
            add {
                this.InitialisationRetailListCompletedEvent = ((InitialisationRetailListCompletedEventHandler)(System.Delegate.Combine(this.InitialisationRetailListCompletedEvent, value)));
            }
            remove {
                this.InitialisationRetailListCompletedEvent = ((InitialisationRetailListCompletedEventHandler)(System.Delegate.Remove(this.InitialisationRetailListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event InitialisationRetailPrimaryListCompletedEventHandler InitialisationRetailPrimaryListCompleted {
            add {
                // The field passed to Combine is also the one assigned. Pointing either at another
                // field would copy or split subscriber lists between events.
                this.InitialisationRetailPrimaryListCompletedEvent = ((InitialisationRetailPrimaryListCompletedEventHandler)(System.Delegate.Combine(this.InitialisationRetailPrimaryListCompletedEvent, value)));
            }
            remove {
                this.InitialisationRetailPrimaryListCompletedEvent = ((InitialisationRetailPrimaryListCompletedEventHandler)(System.Delegate.Remove(this.InitialisationRetailPrimaryListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event InitialisationRetailPrimaryByteListCompletedEventHandler InitialisationRetailPrimaryByteListCompleted {
            add {
                // Last event of the set, following the same add pattern. The field's type and the
                // cast must both stay InitialisationRetailPrimaryByteListCompletedEventHandler for
                // the assignment to compile.
                this.InitialisationRetailPrimaryByteListCompletedEvent = ((InitialisationRetailPrimaryByteListCompletedEventHandler)(System.Delegate.Combine(this.InitialisationRetailPrimaryByteListCompletedEvent, value)));
            }
            remove {
                // Removing from this event changes only this field. Handlers on the other two
                // initialisation events are unaffected even when the same method is subscribed to
                // all three.
                this.InitialisationRetailPrimaryByteListCompletedEvent = ((InitialisationRetailPrimaryByteListCompletedEventHandler)(System.Delegate.Remove(this.InitialisationRetailPrimaryByteListCompletedEvent, value)));
            }
        }
    }
}
