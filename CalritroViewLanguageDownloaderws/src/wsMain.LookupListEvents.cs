/*
 * Gives the wsMain SOAP client proxy, built on SoapHttpClientProtocol, twenty-six events, each
 * backed by a private delegate field and given hand-written add and remove accessors in place of
 * the compiler's default ones. Every accessor reads its field, builds a new delegate with
 * System.Delegate.Combine or System.Delegate.Remove, and publishes it with
 * System.Threading.Interlocked.CompareExchange, looping until no other thread changed the field in
 * between. Threads can subscribe and unsubscribe at the same time without a lock and without
 * losing a registration. Delegates are immutable, so a reader that copies a field gets a stable
 * list of handlers even while they are being added or removed.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Invocation list of ListDealerEmailCompleted; null until a handler is added, and set back
        /// to null when Remove empties the list.
        /// </summary>
        private ListDealerEmailCompletedEventHandler ListDealerEmailCompletedEvent;
        
        /// <summary>
        /// Holds the ItemStatusListCompleted handlers as one immutable multicast delegate, which
        /// the accessors replace rather than modify.
        /// </summary>
        private ItemStatusListCompletedEventHandler ItemStatusListCompletedEvent;
        
        /// <summary>
        /// Backing delegate for ChannelCountryCardTypeListCompleted; the accessors write it only
        /// through Interlocked.CompareExchange.
        /// </summary>
        private ChannelCountryCardTypeListCompletedEventHandler ChannelCountryCardTypeListCompletedEvent;
        
        /// <summary>
        /// Subscribers of ReconciliationStatusListCompleted, kept in the order they were added,
        /// which is also the order they run.
        /// </summary>
        private ReconciliationStatusListCompletedEventHandler ReconciliationStatusListCompletedEvent;
        
        /// <summary>
        /// Storage for ReconciliationStatusDisputeListCompleted, separate from the
        /// ReconciliationStatusListCompleted field, so the two events never share handlers.
        /// </summary>
        private ReconciliationStatusDisputeListCompletedEventHandler ReconciliationStatusDisputeListCompletedEvent;
        
        /// <summary>
        /// Handlers for HistoryListCompleted; a removal can turn this null at any moment, so code
        /// that invokes it should read it once into a local and test that local.
        /// </summary>
        private HistoryListCompletedEventHandler HistoryListCompletedEvent;
        
        /// <summary>
        /// Backing list of HistoryListForDisplayCompleted, independent of the HistoryListCompleted
        /// field above.
        /// </summary>
        private HistoryListForDisplayCompletedEventHandler HistoryListForDisplayCompletedEvent;
        
        /// <summary>
        /// Delegate list behind BusinessTypeListCompleted; a handler registered twice appears twice
        /// here.
        /// </summary>
        private BusinessTypeListCompletedEventHandler BusinessTypeListCompletedEvent;
        
        /// <summary>
        /// Handlers of ConnectionTypeListCompleted; with explicit accessors the event name cannot
        /// be invoked, so code in this class must invoke this field instead.
        /// </summary>
        private ConnectionTypeListCompletedEventHandler ConnectionTypeListCompletedEvent;
        
        /// <summary>
        /// Subscribers of ClockInMethodListCompleted, null while none are registered.
        /// </summary>
        private ClockInMethodListCompletedEventHandler ClockInMethodListCompletedEvent;
        
        /// <summary>
        /// Backing field of EmploymentStatusListCompleted; renaming it means updating both
        /// accessors, including the ref arguments.
        /// </summary>
        private EmploymentStatusListCompletedEventHandler EmploymentStatusListCompletedEvent;
        
        /// <summary>
        /// Handlers of EmploymentTypeListCompleted, kept apart from the
        /// EmploymentStatusListCompleted field.
        /// </summary>
        private EmploymentTypeListCompletedEventHandler EmploymentTypeListCompletedEvent;
        
        /// <summary>
        /// Invocation list for TradingTypeListCompleted, replaced wholesale on each successful add
        /// or remove.
        /// </summary>
        private TradingTypeListCompletedEventHandler TradingTypeListCompletedEvent;
        
        /// <summary>
        /// Backing delegate of ResidentialStatusListCompleted.
        /// </summary>
        private ResidentialStatusListCompletedEventHandler ResidentialStatusListCompletedEvent;
        
        /// <summary>
        /// Subscribers of AcceleratorTypeListCompleted; contention on this field never delays any
        /// other event's accessors.
        /// </summary>
        private AcceleratorTypeListCompletedEventHandler AcceleratorTypeListCompletedEvent;
        
        /// <summary>
        /// Handlers of ConcurrencyCheckGetLastUpdateCompleted.
        /// </summary>
        private ConcurrencyCheckGetLastUpdateCompletedEventHandler ConcurrencyCheckGetLastUpdateCompletedEvent;
        
        /// <summary>
        /// Handlers of ConcurrencyCheckUpdateLastUpdateCompleted, a separate list from the
        /// GetLastUpdate field above.
        /// </summary>
        private ConcurrencyCheckUpdateLastUpdateCompletedEventHandler ConcurrencyCheckUpdateLastUpdateCompletedEvent;
        
        /// <summary>
        /// Backing list for SendMethodListCompleted.
        /// </summary>
        private SendMethodListCompletedEventHandler SendMethodListCompletedEvent;
        
        /// <summary>
        /// Subscribers of SelfBillTypeListCompleted, stored in registration order.
        /// </summary>
        private SelfBillTypeListCompletedEventHandler SelfBillTypeListCompletedEvent;
        
        /// <summary>
        /// Invocation list behind LoadLookupListCompleted.
        /// </summary>
        private LoadLookupListCompletedEventHandler LoadLookupListCompletedEvent;
        
        /// <summary>
        /// Backing delegate for CustomerDeliveryStatusTypeListCompleted.
        /// </summary>
        private CustomerDeliveryStatusTypeListCompletedEventHandler CustomerDeliveryStatusTypeListCompletedEvent;
        
        /// <summary>
        /// Handlers of PriceTypeListCompleted.
        /// </summary>
        private PriceTypeListCompletedEventHandler PriceTypeListCompletedEvent;
        
        /// <summary>
        /// Handlers of PriceTypeSaveCompleted, kept apart from the PriceTypeListCompleted list.
        /// </summary>
        private PriceTypeSaveCompletedEventHandler PriceTypeSaveCompletedEvent;
        
        /// <summary>
        /// Backing list of InventoryAuditWithAuditDetailListCompleted.
        /// </summary>
        private InventoryAuditWithAuditDetailListCompletedEventHandler InventoryAuditWithAuditDetailListCompletedEvent;
        
        /// <summary>
        /// Subscribers of InventoryAuditListCompleted.
        /// </summary>
        private InventoryAuditListCompletedEventHandler InventoryAuditListCompletedEvent;
        
        /// <summary>
        /// Subscribers of InventoryAuditDetailListCompleted; as with every field here, it starts
        /// null.
        /// </summary>
        private InventoryAuditDetailListCompletedEventHandler InventoryAuditDetailListCompletedEvent;

        /// <summary>
        /// Keeps ListDealerEmailCompleted subscribers in ListDealerEmailCompletedEvent; both
        /// accessors run the same read, build, compare-and-swap loop, so an add and a remove racing
        /// on this event both take effect.
        /// </summary>
        public event ListDealerEmailCompletedEventHandler ListDealerEmailCompleted {
            // Worked case: the field holds handler A and B is added; previous is A, Dealerdel
            // becomes the list A then B, and CompareExchange stores it only if the field still
            // holds A.
            add {
                // Despite its name this local holds the field's last observed value, not an event
                // sender; a stale read costs only one more pass of the loop.
                ListDealerEmailCompletedEventHandler ListDealerEmailCompletedEventsender = this.ListDealerEmailCompletedEvent;
                ListDealerEmailCompletedEventHandler previous;
                do {
                    previous = ListDealerEmailCompletedEventsender;
                    // Combine returns a new delegate and leaves previous untouched, so threads
                    // still holding the old list keep invoking only its handlers; when previous is
                    // null the result is value itself.
                    ListDealerEmailCompletedEventHandler Dealerdel = ((ListDealerEmailCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // CompareExchange returns what the field held just before the call; that
                    // equals previous exactly when the swap happened, and otherwise it is the
                    // newer value the next pass rebuilds from.
                    ListDealerEmailCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ListDealerEmailCompletedEvent, Dealerdel, previous);
                }
                while (((object)ListDealerEmailCompletedEventsender != (object)previous));
            }
            // Removal uses the same retry loop, so if another thread swapped the field after the
            // read, the removal is recomputed against the newer list and neither change is lost.
            remove {
                ListDealerEmailCompletedEventHandler ListDealerEmailCompletedEventsender = this.ListDealerEmailCompletedEvent;
                ListDealerEmailCompletedEventHandler previous;
                do {
                    previous = ListDealerEmailCompletedEventsender;
                    // Remove drops the last occurrence of value's invocation list; an unregistered
                    // value leaves the list unchanged, and removing the only handler yields null,
                    // which puts the field back to its starting state.
                    ListDealerEmailCompletedEventHandler Dealerdel = ((ListDealerEmailCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ListDealerEmailCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ListDealerEmailCompletedEvent, Dealerdel, previous);
                }
                while (((object)ListDealerEmailCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// Lock-free subscribe and unsubscribe for ItemStatusListCompleted over
        /// ItemStatusListCompletedEvent.
        /// </summary>
        public event ItemStatusListCompletedEventHandler ItemStatusListCompleted {
            add {
                // The initial read is a plain field read; the loop tolerates it being out of date
                // because CompareExchange rechecks the field at the moment of writing.
                ItemStatusListCompletedEventHandler ItemStatusListCompletedEventsender = this.ItemStatusListCompletedEvent;
                ItemStatusListCompletedEventHandler previous;
                do {
                    previous = ItemStatusListCompletedEventsender;
                    // If value is null, Combine hands back previous, so the swap stores the same
                    // reference and the loop exits after one pass with nothing changed.
                    ItemStatusListCompletedEventHandler ItemStatusdel = ((ItemStatusListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The swap is atomic with respect to other CompareExchange calls on this
                    // field, which is why each write in these accessors goes through it rather
                    // than through plain assignment.
                    ItemStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ItemStatusListCompletedEvent, ItemStatusdel, previous);
                }
                while (((object)ItemStatusListCompletedEventsender != (object)previous));
            }
            // Unsubscribing works on the same field with Remove in place of Combine.
            remove {
                ItemStatusListCompletedEventHandler ItemStatusListCompletedEventsender = this.ItemStatusListCompletedEvent;
                ItemStatusListCompletedEventHandler previous;
                do {
                    previous = ItemStatusListCompletedEventsender;
                    // Remove with a null value returns previous, and Remove from a null previous
                    // returns null, so either case leaves the field as it was.
                    ItemStatusListCompletedEventHandler ItemStatusdel = ((ItemStatusListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ItemStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ItemStatusListCompletedEvent, ItemStatusdel, previous);
                }
                while (((object)ItemStatusListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// ChannelCountryCardTypeListCompleted keeps its subscribers in
        /// ChannelCountryCardTypeListCompletedEvent through the same compare-and-swap accessors.
        /// </summary>
        public event ChannelCountryCardTypeListCompletedEventHandler ChannelCountryCardTypeListCompleted {
            add {
                // Each pass of the loop starts from this value, and a failed pass replaces it with
                // whatever CompareExchange found in the field.
                ChannelCountryCardTypeListCompletedEventHandler ChannelCountryCardTypeListCompletedEventsender = this.ChannelCountryCardTypeListCompletedEvent;
                ChannelCountryCardTypeListCompletedEventHandler previous;
                do {
                    previous = ChannelCountryCardTypeListCompletedEventsender;
                    ChannelCountryCardTypeListCompletedEventHandler Channeldel = ((ChannelCountryCardTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The loop test that follows casts both sides to object so that it compares
                    // references; the delegate type's == compares invocation lists, so an equal
                    // but distinct list would end the loop after a failed swap and drop value.
                    ChannelCountryCardTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ChannelCountryCardTypeListCompletedEvent, Channeldel, previous);
                }
                while (((object)ChannelCountryCardTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor for ChannelCountryCardTypeListCompleted, retrying the same way
            // as add.
            remove {
                ChannelCountryCardTypeListCompletedEventHandler ChannelCountryCardTypeListCompletedEventsender = this.ChannelCountryCardTypeListCompletedEvent;
                ChannelCountryCardTypeListCompletedEventHandler previous;
                do {
                    previous = ChannelCountryCardTypeListCompletedEventsender;
                    // Removing a handler that was added twice takes out only one copy, so it is
                    // still called once for each registration that remains.
                    ChannelCountryCardTypeListCompletedEventHandler Channeldel = ((ChannelCountryCardTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ChannelCountryCardTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ChannelCountryCardTypeListCompletedEvent, Channeldel, previous);
                }
                while (((object)ChannelCountryCardTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// Lock-free accessors for ReconciliationStatusListCompleted over
        /// ReconciliationStatusListCompletedEvent.
        /// </summary>
        public event ReconciliationStatusListCompletedEventHandler ReconciliationStatusListCompleted {
            add {
                ReconciliationStatusListCompletedEventHandler ReconciliationStatusListCompletedEventsender = this.ReconciliationStatusListCompletedEvent;
                ReconciliationStatusListCompletedEventHandler previous;
                do {
                    previous = ReconciliationStatusListCompletedEventsender;
                    // Handlers run in the order they were combined, so Reconciliationdel puts
                    // value after every handler already in previous.
                    ReconciliationStatusListCompletedEventHandler Reconciliationdel = ((ReconciliationStatusListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Under contention a thread may loop several times, but a failed pass means
                    // another thread's swap succeeded, so across all threads the field keeps
                    // moving forward.
                    ReconciliationStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ReconciliationStatusListCompletedEvent, Reconciliationdel, previous);
                }
                while (((object)ReconciliationStatusListCompletedEventsender != (object)previous));
            }
            // Unsubscribe path; it never blocks, so calling it from a handler while that handler
            // runs cannot deadlock on this field.
            remove {
                ReconciliationStatusListCompletedEventHandler ReconciliationStatusListCompletedEventsender = this.ReconciliationStatusListCompletedEvent;
                ReconciliationStatusListCompletedEventHandler previous;
                do {
                    previous = ReconciliationStatusListCompletedEventsender;
                    // Worked case: the field holds A, B, A and A is removed; Remove takes the last
                    // A, so Reconciliationdel is A, B.
                    ReconciliationStatusListCompletedEventHandler Reconciliationdel = ((ReconciliationStatusListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ReconciliationStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ReconciliationStatusListCompletedEvent, Reconciliationdel, previous);
                }
                while (((object)ReconciliationStatusListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// ReconciliationStatusDisputeListCompleted uses its own field, so subscribing here never
        /// affects ReconciliationStatusListCompleted.
        /// </summary>
        public event ReconciliationStatusDisputeListCompletedEventHandler ReconciliationStatusDisputeListCompleted {
            // Subscribe accessor; nothing filters duplicates.
            add {
                ReconciliationStatusDisputeListCompletedEventHandler ReconciliationStatusDisputeListCompletedEventsender = this.ReconciliationStatusDisputeListCompletedEvent;
                ReconciliationStatusDisputeListCompletedEventHandler previous;
                do {
                    previous = ReconciliationStatusDisputeListCompletedEventsender;
                    // Adding the same handler twice appends a second copy, and that handler is
                    // then invoked twice per call of the list.
                    ReconciliationStatusDisputeListCompletedEventHandler ReconciliationDisputedel = ((ReconciliationStatusDisputeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Only this CompareExchange publishes the new list; until it succeeds,
                    // ReconciliationDisputedel is visible to no other thread.
                    ReconciliationStatusDisputeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ReconciliationStatusDisputeListCompletedEvent, ReconciliationDisputedel, previous);
                }
                while (((object)ReconciliationStatusDisputeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor with the same retry loop.
            remove {
                ReconciliationStatusDisputeListCompletedEventHandler ReconciliationStatusDisputeListCompletedEventsender = this.ReconciliationStatusDisputeListCompletedEvent;
                ReconciliationStatusDisputeListCompletedEventHandler previous;
                do {
                    previous = ReconciliationStatusDisputeListCompletedEventsender;
                    // Remove returns a new delegate when it changes anything, so a copy of the
                    // field taken earlier by another thread still contains the removed handler.
                    ReconciliationStatusDisputeListCompletedEventHandler ReconciliationDisputedel = ((ReconciliationStatusDisputeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ReconciliationStatusDisputeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ReconciliationStatusDisputeListCompletedEvent, ReconciliationDisputedel, previous);
                }
                while (((object)ReconciliationStatusDisputeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// HistoryListCompleted subscribers are stored in HistoryListCompletedEvent through these
        /// accessors.
        /// </summary>
        public event HistoryListCompletedEventHandler HistoryListCompleted {
            add {
                // Reading the field once before the loop lets the first pass often succeed without
                // an extra read inside the loop.
                HistoryListCompletedEventHandler HistoryListCompletedEventsender = this.HistoryListCompletedEvent;
                HistoryListCompletedEventHandler previous;
                do {
                    previous = HistoryListCompletedEventsender;
                    // Combine requires both operands to share one delegate type; previous and
                    // value are both HistoryListCompletedEventHandler, so the cast back from
                    // Delegate holds.
                    HistoryListCompletedEventHandler Historydel = ((HistoryListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Passing the field by ref gives CompareExchange its storage location, so the
                    // write lands in the field itself and not in a copy.
                    HistoryListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.HistoryListCompletedEvent, Historydel, previous);
                }
                while (((object)HistoryListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor for HistoryListCompleted.
            remove {
                HistoryListCompletedEventHandler HistoryListCompletedEventsender = this.HistoryListCompletedEvent;
                HistoryListCompletedEventHandler previous;
                do {
                    previous = HistoryListCompletedEventsender;
                    // Removing a multicast value takes out its whole list only where it appears as
                    // a contiguous run: from A, B, C, removing B, C leaves A, while removing A, C
                    // leaves all three.
                    HistoryListCompletedEventHandler Historydel = ((HistoryListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    HistoryListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.HistoryListCompletedEvent, Historydel, previous);
                }
                while (((object)HistoryListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// HistoryListForDisplayCompleted has its own field and accessors, separate from
        /// HistoryListCompleted.
        /// </summary>
        public event HistoryListForDisplayCompletedEventHandler HistoryListForDisplayCompleted {
            // Subscribe accessor; HistoryList2del is only a local name for the list being built.
            add {
                HistoryListForDisplayCompletedEventHandler HistoryListForDisplayCompletedEventsender = this.HistoryListForDisplayCompletedEvent;
                HistoryListForDisplayCompletedEventHandler previous;
                do {
                    previous = HistoryListForDisplayCompletedEventsender;
                    // With previous null, which is the case for the first subscriber, the combined
                    // delegate is value, so the field then holds exactly the handler passed in.
                    HistoryListForDisplayCompletedEventHandler HistoryList2del = ((HistoryListForDisplayCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // If another thread changed the field since the read, nothing is written and
                    // the returned value feeds the next pass.
                    HistoryListForDisplayCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.HistoryListForDisplayCompletedEvent, HistoryList2del, previous);
                }
                while (((object)HistoryListForDisplayCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor, retrying until the swap succeeds.
            remove {
                HistoryListForDisplayCompletedEventHandler HistoryListForDisplayCompletedEventsender = this.HistoryListForDisplayCompletedEvent;
                HistoryListForDisplayCompletedEventHandler previous;
                do {
                    previous = HistoryListForDisplayCompletedEventsender;
                    // After the last handler is removed the field becomes null, so code that
                    // raises this event must test for null first.
                    HistoryListForDisplayCompletedEventHandler HistoryList2del = ((HistoryListForDisplayCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    HistoryListForDisplayCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.HistoryListForDisplayCompletedEvent, HistoryList2del, previous);
                }
                while (((object)HistoryListForDisplayCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// BusinessTypeListCompleted uses the same lock-free accessors over
        /// BusinessTypeListCompletedEvent.
        /// </summary>
        public event BusinessTypeListCompletedEventHandler BusinessTypeListCompleted {
            add {
                // This copy and previous are the only places the old list is held during a pass;
                // neither is ever modified, only replaced.
                BusinessTypeListCompletedEventHandler BusinessTypeListCompletedEventsender = this.BusinessTypeListCompletedEvent;
                BusinessTypeListCompletedEventHandler previous;
                do {
                    previous = BusinessTypeListCompletedEventsender;
                    // Worked case: the field is null and handlers A and B are added from two
                    // threads; whichever swap lands first stores its handler, and the other thread
                    // retries from that value, giving A, B or B, A.
                    BusinessTypeListCompletedEventHandler Businessdel = ((BusinessTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    BusinessTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.BusinessTypeListCompletedEvent, Businessdel, previous);
                }
                while (((object)BusinessTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor for BusinessTypeListCompleted.
            remove {
                BusinessTypeListCompletedEventHandler BusinessTypeListCompletedEventsender = this.BusinessTypeListCompletedEvent;
                BusinessTypeListCompletedEventHandler previous;
                do {
                    previous = BusinessTypeListCompletedEventsender;
                    // Removing a handler that was never added returns previous itself, so the swap
                    // rewrites the same reference and the loop ends at once.
                    BusinessTypeListCompletedEventHandler Businessdel = ((BusinessTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    BusinessTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.BusinessTypeListCompletedEvent, Businessdel, previous);
                }
                while (((object)BusinessTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// ConnectionTypeListCompleted subscribers live in ConnectionTypeListCompletedEvent.
        /// </summary>
        public event ConnectionTypeListCompletedEventHandler ConnectionTypeListCompleted {
            // Subscribe accessor using Combine and a compare-and-swap retry.
            add {
                ConnectionTypeListCompletedEventHandler ConnectionTypeListCompletedEventsender = this.ConnectionTypeListCompletedEvent;
                ConnectionTypeListCompletedEventHandler previous;
                do {
                    previous = ConnectionTypeListCompletedEventsender;
                    // Connectiondel is built fresh on every pass, so a retry never reuses a list
                    // derived from an out-of-date previous.
                    ConnectionTypeListCompletedEventHandler Connectiondel = ((ConnectionTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // On success the returned value equals previous and the loop stops; on failure
                    // it is the current field value and the loop continues.
                    ConnectionTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ConnectionTypeListCompletedEvent, Connectiondel, previous);
                }
                while (((object)ConnectionTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor; it changes only ConnectionTypeListCompletedEvent.
            remove {
                ConnectionTypeListCompletedEventHandler ConnectionTypeListCompletedEventsender = this.ConnectionTypeListCompletedEvent;
                ConnectionTypeListCompletedEventHandler previous;
                do {
                    previous = ConnectionTypeListCompletedEventsender;
                    // A handler is matched by its target and method, so a different delegate
                    // instance wrapping the same method and target still removes it.
                    ConnectionTypeListCompletedEventHandler Connectiondel = ((ConnectionTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ConnectionTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ConnectionTypeListCompletedEvent, Connectiondel, previous);
                }
                while (((object)ConnectionTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// Lock-free accessors for ClockInMethodListCompleted.
        /// </summary>
        public event ClockInMethodListCompletedEventHandler ClockInMethodListCompleted {
            add {
                // Reading the field without a lock is fine here because a reference read is atomic
                // and the loop revalidates it.
                ClockInMethodListCompletedEventHandler ClockInMethodListCompletedEventsender = this.ClockInMethodListCompletedEvent;
                ClockInMethodListCompletedEventHandler previous;
                do {
                    previous = ClockInMethodListCompletedEventsender;
                    // Each successful add grows the list by the length of value's own invocation
                    // list, one for a single handler.
                    ClockInMethodListCompletedEventHandler ClockInMethoddel = ((ClockInMethodListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The field changes only when it still equals previous, which keeps two racing
                    // adds from overwriting each other.
                    ClockInMethodListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ClockInMethodListCompletedEvent, ClockInMethoddel, previous);
                }
                while (((object)ClockInMethodListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor for ClockInMethodListCompleted.
            remove {
                ClockInMethodListCompletedEventHandler ClockInMethodListCompletedEventsender = this.ClockInMethodListCompletedEvent;
                ClockInMethodListCompletedEventHandler previous;
                do {
                    previous = ClockInMethodListCompletedEventsender;
                    // Remove works on invocation lists, not just single delegates, and returns
                    // null rather than an empty delegate when nothing is left.
                    ClockInMethodListCompletedEventHandler ClockInMethoddel = ((ClockInMethodListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ClockInMethodListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ClockInMethodListCompletedEvent, ClockInMethoddel, previous);
                }
                while (((object)ClockInMethodListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// EmploymentStatusListCompleted stores its subscribers in
        /// EmploymentStatusListCompletedEvent.
        /// </summary>
        public event EmploymentStatusListCompletedEventHandler EmploymentStatusListCompleted {
            // Subscribe accessor; its handlers are not shared with EmploymentTypeListCompleted.
            add {
                EmploymentStatusListCompletedEventHandler EmploymentStatusListCompletedEventsender = this.EmploymentStatusListCompletedEvent;
                EmploymentStatusListCompletedEventHandler previous;
                do {
                    previous = EmploymentStatusListCompletedEventsender;
                    // Employmentdel includes every handler in previous followed by value's
                    // handlers.
                    EmploymentStatusListCompletedEventHandler Employmentdel = ((EmploymentStatusListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Both the add and remove accessors swap against this one field, so they
                    // serialize each other through the retry loop rather than a lock.
                    EmploymentStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.EmploymentStatusListCompletedEvent, Employmentdel, previous);
                }
                while (((object)EmploymentStatusListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                EmploymentStatusListCompletedEventHandler EmploymentStatusListCompletedEventsender = this.EmploymentStatusListCompletedEvent;
                EmploymentStatusListCompletedEventHandler previous;
                do {
                    previous = EmploymentStatusListCompletedEventsender;
                    // Worked case: the field holds A, B and B is removed; Employmentdel is A, and
                    // the swap publishes it if the field still holds that A, B list.
                    EmploymentStatusListCompletedEventHandler Employmentdel = ((EmploymentStatusListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    EmploymentStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.EmploymentStatusListCompletedEvent, Employmentdel, previous);
                }
                while (((object)EmploymentStatusListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// EmploymentTypeListCompleted has its own backing field and identical accessors.
        /// </summary>
        public event EmploymentTypeListCompletedEventHandler EmploymentTypeListCompleted {
            // Subscribe accessor.
            add {
                EmploymentTypeListCompletedEventHandler EmploymentTypeListCompletedEventsender = this.EmploymentTypeListCompletedEvent;
                EmploymentTypeListCompletedEventHandler previous;
                do {
                    previous = EmploymentTypeListCompletedEventsender;
                    // Employment2del is only the local name for the new list; it is not kept after
                    // the accessor returns unless the swap stored it.
                    EmploymentTypeListCompletedEventHandler Employment2del = ((EmploymentTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // A failed swap discards Employment2del and the next pass rebuilds it from the
                    // value just read.
                    EmploymentTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.EmploymentTypeListCompletedEvent, Employment2del, previous);
                }
                while (((object)EmploymentTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor for EmploymentTypeListCompleted.
            remove {
                EmploymentTypeListCompletedEventHandler EmploymentTypeListCompletedEventsender = this.EmploymentTypeListCompletedEvent;
                EmploymentTypeListCompletedEventHandler previous;
                do {
                    previous = EmploymentTypeListCompletedEventsender;
                    // When value is not present, Remove returns the existing list, so the accessor
                    // completes with no change and no exception.
                    EmploymentTypeListCompletedEventHandler Employment2del = ((EmploymentTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    EmploymentTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.EmploymentTypeListCompletedEvent, Employment2del, previous);
                }
                while (((object)EmploymentTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// TradingTypeListCompleted subscribers are kept in TradingTypeListCompletedEvent.
        /// </summary>
        public event TradingTypeListCompletedEventHandler TradingTypeListCompleted {
            add {
                // Starting snapshot for the first pass of the loop.
                TradingTypeListCompletedEventHandler TradingTypeListCompletedEventsender = this.TradingTypeListCompletedEvent;
                TradingTypeListCompletedEventHandler previous;
                do {
                    previous = TradingTypeListCompletedEventsender;
                    // The original list is left intact, so a raise already in progress on another
                    // thread finishes with the old set of handlers.
                    TradingTypeListCompletedEventHandler Tradingdel = ((TradingTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The write and the check against previous happen as one step, so no other
                    // thread can slip a change in between them.
                    TradingTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.TradingTypeListCompletedEvent, Tradingdel, previous);
                }
                while (((object)TradingTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                TradingTypeListCompletedEventHandler TradingTypeListCompletedEventsender = this.TradingTypeListCompletedEvent;
                TradingTypeListCompletedEventHandler previous;
                do {
                    previous = TradingTypeListCompletedEventsender;
                    // Removing the only handler turns Tradingdel into null, and storing null is
                    // what brings the field back to its empty state.
                    TradingTypeListCompletedEventHandler Tradingdel = ((TradingTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    TradingTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.TradingTypeListCompletedEvent, Tradingdel, previous);
                }
                while (((object)TradingTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// ResidentialStatusListCompleted keeps its handlers in
        /// ResidentialStatusListCompletedEvent.
        /// </summary>
        public event ResidentialStatusListCompletedEventHandler ResidentialStatusListCompleted {
            // Subscribe accessor.
            add {
                ResidentialStatusListCompletedEventHandler ResidentialStatusListCompletedEventsender = this.ResidentialStatusListCompletedEvent;
                ResidentialStatusListCompletedEventHandler previous;
                do {
                    previous = ResidentialStatusListCompletedEventsender;
                    // If value is itself a multicast delegate, all of its handlers are appended in
                    // their order.
                    ResidentialStatusListCompletedEventHandler Residentialdel = ((ResidentialStatusListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Retries happen only when another thread changed this field between the read
                    // and the swap.
                    ResidentialStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ResidentialStatusListCompletedEvent, Residentialdel, previous);
                }
                while (((object)ResidentialStatusListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                ResidentialStatusListCompletedEventHandler ResidentialStatusListCompletedEventsender = this.ResidentialStatusListCompletedEvent;
                ResidentialStatusListCompletedEventHandler previous;
                do {
                    previous = ResidentialStatusListCompletedEventsender;
                    // A removed handler can still be called once by a thread that copied the field
                    // before the swap, so handlers should cope with a late call.
                    ResidentialStatusListCompletedEventHandler Residentialdel = ((ResidentialStatusListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ResidentialStatusListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ResidentialStatusListCompletedEvent, Residentialdel, previous);
                }
                while (((object)ResidentialStatusListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// AcceleratorTypeListCompleted uses the same add and remove loops over its own field.
        /// </summary>
        public event AcceleratorTypeListCompletedEventHandler AcceleratorTypeListCompleted {
            add {
                // Plain read of the current list, rechecked by the swap.
                AcceleratorTypeListCompletedEventHandler AcceleratorTypeListCompletedEventsender = this.AcceleratorTypeListCompletedEvent;
                AcceleratorTypeListCompletedEventHandler previous;
                do {
                    previous = AcceleratorTypeListCompletedEventsender;
                    // Acceleratordel places value after the handlers already registered.
                    AcceleratorTypeListCompletedEventHandler Acceleratordel = ((AcceleratorTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The ref argument must name the same field the snapshot was read from, or the
                    // comparison against previous would be meaningless.
                    AcceleratorTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.AcceleratorTypeListCompletedEvent, Acceleratordel, previous);
                }
                while (((object)AcceleratorTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor for AcceleratorTypeListCompleted.
            remove {
                AcceleratorTypeListCompletedEventHandler AcceleratorTypeListCompletedEventsender = this.AcceleratorTypeListCompletedEvent;
                AcceleratorTypeListCompletedEventHandler previous;
                do {
                    previous = AcceleratorTypeListCompletedEventsender;
                    // Removing a list that is not a contiguous run within previous changes
                    // nothing, and the loop then ends after one pass.
                    AcceleratorTypeListCompletedEventHandler Acceleratordel = ((AcceleratorTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    AcceleratorTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.AcceleratorTypeListCompletedEvent, Acceleratordel, previous);
                }
                while (((object)AcceleratorTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// ConcurrencyCheckGetLastUpdateCompleted subscribers are kept in
        /// ConcurrencyCheckGetLastUpdateCompletedEvent.
        /// </summary>
        public event ConcurrencyCheckGetLastUpdateCompletedEventHandler ConcurrencyCheckGetLastUpdateCompleted {
            // Subscribe accessor.
            add {
                ConcurrencyCheckGetLastUpdateCompletedEventHandler ConcurrencyCheckGetLastUpdateCompletedEventsender = this.ConcurrencyCheckGetLastUpdateCompletedEvent;
                ConcurrencyCheckGetLastUpdateCompletedEventHandler previous;
                do {
                    previous = ConcurrencyCheckGetLastUpdateCompletedEventsender;
                    // Concurrencydel is a new delegate object every time, even when the handlers
                    // are the same as an earlier list.
                    ConcurrencyCheckGetLastUpdateCompletedEventHandler Concurrencydel = ((ConcurrencyCheckGetLastUpdateCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Because that new object is a different reference, only the reference test
                    // after this line can tell whether the swap took place.
                    ConcurrencyCheckGetLastUpdateCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ConcurrencyCheckGetLastUpdateCompletedEvent, Concurrencydel, previous);
                }
                while (((object)ConcurrencyCheckGetLastUpdateCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                ConcurrencyCheckGetLastUpdateCompletedEventHandler ConcurrencyCheckGetLastUpdateCompletedEventsender = this.ConcurrencyCheckGetLastUpdateCompletedEvent;
                ConcurrencyCheckGetLastUpdateCompletedEventHandler previous;
                do {
                    previous = ConcurrencyCheckGetLastUpdateCompletedEventsender;
                    // Worked case: with the field null, Remove returns null, the swap stores null
                    // over null, and the accessor returns with nothing to remove.
                    ConcurrencyCheckGetLastUpdateCompletedEventHandler Concurrencydel = ((ConcurrencyCheckGetLastUpdateCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ConcurrencyCheckGetLastUpdateCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ConcurrencyCheckGetLastUpdateCompletedEvent, Concurrencydel, previous);
                }
                while (((object)ConcurrencyCheckGetLastUpdateCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// ConcurrencyCheckUpdateLastUpdateCompleted has its own field, separate from
        /// ConcurrencyCheckGetLastUpdateCompleted.
        /// </summary>
        public event ConcurrencyCheckUpdateLastUpdateCompletedEventHandler ConcurrencyCheckUpdateLastUpdateCompleted {
            // Subscribe accessor.
            add {
                ConcurrencyCheckUpdateLastUpdateCompletedEventHandler ConcurrencyCheckUpdateLastUpdateCompletedEventsender = this.ConcurrencyCheckUpdateLastUpdateCompletedEvent;
                ConcurrencyCheckUpdateLastUpdateCompletedEventHandler previous;
                do {
                    previous = ConcurrencyCheckUpdateLastUpdateCompletedEventsender;
                    // The local name Concurrencydel matches the one in the GetLastUpdate
                    // accessors, but each is local to its own accessor and they share nothing.
                    ConcurrencyCheckUpdateLastUpdateCompletedEventHandler Concurrencydel = ((ConcurrencyCheckUpdateLastUpdateCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Swaps into ConcurrencyCheckUpdateLastUpdateCompletedEvent only; getting this
                    // ref wrong would put the handler on the other event.
                    ConcurrencyCheckUpdateLastUpdateCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ConcurrencyCheckUpdateLastUpdateCompletedEvent, Concurrencydel, previous);
                }
                while (((object)ConcurrencyCheckUpdateLastUpdateCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                ConcurrencyCheckUpdateLastUpdateCompletedEventHandler ConcurrencyCheckUpdateLastUpdateCompletedEventsender = this.ConcurrencyCheckUpdateLastUpdateCompletedEvent;
                ConcurrencyCheckUpdateLastUpdateCompletedEventHandler previous;
                do {
                    previous = ConcurrencyCheckUpdateLastUpdateCompletedEventsender;
                    // Only one copy of value is removed per call, so a handler added twice needs
                    // two removals to stop being called.
                    ConcurrencyCheckUpdateLastUpdateCompletedEventHandler Concurrencydel = ((ConcurrencyCheckUpdateLastUpdateCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    ConcurrencyCheckUpdateLastUpdateCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.ConcurrencyCheckUpdateLastUpdateCompletedEvent, Concurrencydel, previous);
                }
                while (((object)ConcurrencyCheckUpdateLastUpdateCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// SendMethodListCompleted subscribers are held in SendMethodListCompletedEvent.
        /// </summary>
        public event SendMethodListCompletedEventHandler SendMethodListCompleted {
            add {
                // Snapshot taken before the loop.
                SendMethodListCompletedEventHandler SendMethodListCompletedEventsender = this.SendMethodListCompletedEvent;
                SendMethodListCompletedEventHandler previous;
                do {
                    previous = SendMethodListCompletedEventsender;
                    // SendMethoddel is previous with value appended, or value alone when previous
                    // is null.
                    SendMethodListCompletedEventHandler SendMethoddel = ((SendMethodListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Stores SendMethoddel only if the field still holds previous; otherwise hands
                    // back the newer list for another pass.
                    SendMethodListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.SendMethodListCompletedEvent, SendMethoddel, previous);
                }
                while (((object)SendMethodListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                SendMethodListCompletedEventHandler SendMethodListCompletedEventsender = this.SendMethodListCompletedEvent;
                SendMethodListCompletedEventHandler previous;
                do {
                    previous = SendMethodListCompletedEventsender;
                    // If the removal leaves no handlers the field becomes null.
                    SendMethodListCompletedEventHandler SendMethoddel = ((SendMethodListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    SendMethodListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.SendMethodListCompletedEvent, SendMethoddel, previous);
                }
                while (((object)SendMethodListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// SelfBillTypeListCompleted keeps its handlers in SelfBillTypeListCompletedEvent.
        /// </summary>
        public event SelfBillTypeListCompletedEventHandler SelfBillTypeListCompleted {
            // Subscribe accessor.
            add {
                SelfBillTypeListCompletedEventHandler SelfBillTypeListCompletedEventsender = this.SelfBillTypeListCompletedEvent;
                SelfBillTypeListCompletedEventHandler previous;
                do {
                    previous = SelfBillTypeListCompletedEventsender;
                    // Combining with a null value returns previous, so the field keeps the same
                    // reference.
                    SelfBillTypeListCompletedEventHandler SelfBilldel = ((SelfBillTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // A subscriber only becomes visible to readers once this swap succeeds.
                    SelfBillTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.SelfBillTypeListCompletedEvent, SelfBilldel, previous);
                }
                while (((object)SelfBillTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                SelfBillTypeListCompletedEventHandler SelfBillTypeListCompletedEventsender = this.SelfBillTypeListCompletedEvent;
                SelfBillTypeListCompletedEventHandler previous;
                do {
                    previous = SelfBillTypeListCompletedEventsender;
                    // Matching is by target and method, so removing a delegate for a different
                    // target leaves this list unchanged.
                    SelfBillTypeListCompletedEventHandler SelfBilldel = ((SelfBillTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    SelfBillTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.SelfBillTypeListCompletedEvent, SelfBilldel, previous);
                }
                while (((object)SelfBillTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// LoadLookupListCompleted subscribers are held in LoadLookupListCompletedEvent.
        /// </summary>
        public event LoadLookupListCompletedEventHandler LoadLookupListCompleted {
            // Subscribe accessor.
            add {
                LoadLookupListCompletedEventHandler LoadLookupListCompletedEventsender = this.LoadLookupListCompletedEvent;
                LoadLookupListCompletedEventHandler previous;
                do {
                    previous = LoadLookupListCompletedEventsender;
                    // Lookupdel is built from previous, never from the field directly, so the list
                    // and the swap test refer to the same snapshot.
                    LoadLookupListCompletedEventHandler Lookupdel = ((LoadLookupListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The returned value either confirms the swap or becomes the snapshot for the
                    // next pass.
                    LoadLookupListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.LoadLookupListCompletedEvent, Lookupdel, previous);
                }
                while (((object)LoadLookupListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                LoadLookupListCompletedEventHandler LoadLookupListCompletedEventsender = this.LoadLookupListCompletedEvent;
                LoadLookupListCompletedEventHandler previous;
                do {
                    previous = LoadLookupListCompletedEventsender;
                    // Worked case: the field holds A, B, C and B is removed; Lookupdel is A, C,
                    // with the remaining order kept.
                    LoadLookupListCompletedEventHandler Lookupdel = ((LoadLookupListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    LoadLookupListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.LoadLookupListCompletedEvent, Lookupdel, previous);
                }
                while (((object)LoadLookupListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// CustomerDeliveryStatusTypeListCompleted keeps its handlers in
        /// CustomerDeliveryStatusTypeListCompletedEvent.
        /// </summary>
        public event CustomerDeliveryStatusTypeListCompletedEventHandler CustomerDeliveryStatusTypeListCompleted {
            // Subscribe accessor.
            add {
                CustomerDeliveryStatusTypeListCompletedEventHandler CustomerDeliveryStatusTypeListCompletedEventsender = this.CustomerDeliveryStatusTypeListCompletedEvent;
                CustomerDeliveryStatusTypeListCompletedEventHandler previous;
                do {
                    previous = CustomerDeliveryStatusTypeListCompletedEventsender;
                    // Appends value's handlers after those in previous.
                    CustomerDeliveryStatusTypeListCompletedEventHandler Customerdel = ((CustomerDeliveryStatusTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Publishes Customerdel only when no other thread changed the field since
                    // previous was taken.
                    CustomerDeliveryStatusTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.CustomerDeliveryStatusTypeListCompletedEvent, Customerdel, previous);
                }
                while (((object)CustomerDeliveryStatusTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                CustomerDeliveryStatusTypeListCompletedEventHandler CustomerDeliveryStatusTypeListCompletedEventsender = this.CustomerDeliveryStatusTypeListCompletedEvent;
                CustomerDeliveryStatusTypeListCompletedEventHandler previous;
                do {
                    previous = CustomerDeliveryStatusTypeListCompletedEventsender;
                    // An empty result is null, not an empty delegate, so the field stays
                    // consistent with its initial state.
                    CustomerDeliveryStatusTypeListCompletedEventHandler Customerdel = ((CustomerDeliveryStatusTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    CustomerDeliveryStatusTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.CustomerDeliveryStatusTypeListCompletedEvent, Customerdel, previous);
                }
                while (((object)CustomerDeliveryStatusTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// PriceTypeListCompleted keeps its handlers in PriceTypeListCompletedEvent.
        /// </summary>
        public event PriceTypeListCompletedEventHandler PriceTypeListCompleted {
            // Subscribe accessor.
            add {
                PriceTypeListCompletedEventHandler PriceTypeListCompletedEventsender = this.PriceTypeListCompletedEvent;
                PriceTypeListCompletedEventHandler previous;
                do {
                    previous = PriceTypeListCompletedEventsender;
                    // Pricedel is a new list; other threads holding previous are unaffected.
                    PriceTypeListCompletedEventHandler Pricedel = ((PriceTypeListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Swap target is the PriceTypeListCompleted field, not the
                    // PriceTypeSaveCompleted one.
                    PriceTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.PriceTypeListCompletedEvent, Pricedel, previous);
                }
                while (((object)PriceTypeListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                PriceTypeListCompletedEventHandler PriceTypeListCompletedEventsender = this.PriceTypeListCompletedEvent;
                PriceTypeListCompletedEventHandler previous;
                do {
                    previous = PriceTypeListCompletedEventsender;
                    // An unknown handler leaves Pricedel equal to previous.
                    PriceTypeListCompletedEventHandler Pricedel = ((PriceTypeListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    PriceTypeListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.PriceTypeListCompletedEvent, Pricedel, previous);
                }
                while (((object)PriceTypeListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// PriceTypeSaveCompleted has its own field and accessors, separate from
        /// PriceTypeListCompleted.
        /// </summary>
        public event PriceTypeSaveCompletedEventHandler PriceTypeSaveCompleted {
            // Subscribe accessor.
            add {
                PriceTypeSaveCompletedEventHandler PriceTypeSaveCompletedEventsender = this.PriceTypeSaveCompletedEvent;
                PriceTypeSaveCompletedEventHandler previous;
                do {
                    previous = PriceTypeSaveCompletedEventsender;
                    // Price2del is only the local name for the combined list.
                    PriceTypeSaveCompletedEventHandler Price2del = ((PriceTypeSaveCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Retries until the field still holds previous at the moment of the write.
                    PriceTypeSaveCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.PriceTypeSaveCompletedEvent, Price2del, previous);
                }
                while (((object)PriceTypeSaveCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                PriceTypeSaveCompletedEventHandler PriceTypeSaveCompletedEventsender = this.PriceTypeSaveCompletedEvent;
                PriceTypeSaveCompletedEventHandler previous;
                do {
                    previous = PriceTypeSaveCompletedEventsender;
                    // Removes the last matching occurrence only.
                    PriceTypeSaveCompletedEventHandler Price2del = ((PriceTypeSaveCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    PriceTypeSaveCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.PriceTypeSaveCompletedEvent, Price2del, previous);
                }
                while (((object)PriceTypeSaveCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// InventoryAuditWithAuditDetailListCompleted keeps its handlers in
        /// InventoryAuditWithAuditDetailListCompletedEvent.
        /// </summary>
        public event InventoryAuditWithAuditDetailListCompletedEventHandler InventoryAuditWithAuditDetailListCompleted {
            // Subscribe accessor.
            add {
                InventoryAuditWithAuditDetailListCompletedEventHandler InventoryAuditWithAuditDetailListCompletedEventsender = this.InventoryAuditWithAuditDetailListCompletedEvent;
                InventoryAuditWithAuditDetailListCompletedEventHandler previous;
                do {
                    previous = InventoryAuditWithAuditDetailListCompletedEventsender;
                    // Handlers keep registration order in Inventorydel.
                    InventoryAuditWithAuditDetailListCompletedEventHandler Inventorydel = ((InventoryAuditWithAuditDetailListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // The swap and the check against previous happen in one atomic step.
                    InventoryAuditWithAuditDetailListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.InventoryAuditWithAuditDetailListCompletedEvent, Inventorydel, previous);
                }
                while (((object)InventoryAuditWithAuditDetailListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                InventoryAuditWithAuditDetailListCompletedEventHandler InventoryAuditWithAuditDetailListCompletedEventsender = this.InventoryAuditWithAuditDetailListCompletedEvent;
                InventoryAuditWithAuditDetailListCompletedEventHandler previous;
                do {
                    previous = InventoryAuditWithAuditDetailListCompletedEventsender;
                    // Removing the sole handler resets the field to null.
                    InventoryAuditWithAuditDetailListCompletedEventHandler Inventorydel = ((InventoryAuditWithAuditDetailListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    InventoryAuditWithAuditDetailListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.InventoryAuditWithAuditDetailListCompletedEvent, Inventorydel, previous);
                }
                while (((object)InventoryAuditWithAuditDetailListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// InventoryAuditListCompleted keeps its handlers in its own field, apart from the other
        /// inventory audit events.
        /// </summary>
        public event InventoryAuditListCompletedEventHandler InventoryAuditListCompleted {
            // Subscribe accessor.
            add {
                InventoryAuditListCompletedEventHandler InventoryAuditListCompletedEventsender = this.InventoryAuditListCompletedEvent;
                InventoryAuditListCompletedEventHandler previous;
                do {
                    previous = InventoryAuditListCompletedEventsender;
                    // Inventory2del is previous plus value.
                    InventoryAuditListCompletedEventHandler Inventory2del = ((InventoryAuditListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // A changed field sends the loop around once more, starting from the new
                    // value.
                    InventoryAuditListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.InventoryAuditListCompletedEvent, Inventory2del, previous);
                }
                while (((object)InventoryAuditListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                InventoryAuditListCompletedEventHandler InventoryAuditListCompletedEventsender = this.InventoryAuditListCompletedEvent;
                InventoryAuditListCompletedEventHandler previous;
                do {
                    previous = InventoryAuditListCompletedEventsender;
                    // A null value leaves the list as it is.
                    InventoryAuditListCompletedEventHandler Inventory2del = ((InventoryAuditListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    InventoryAuditListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.InventoryAuditListCompletedEvent, Inventory2del, previous);
                }
                while (((object)InventoryAuditListCompletedEventsender != (object)previous));
            }
        }
        
        /// <summary>
        /// InventoryAuditDetailListCompleted keeps its handlers in
        /// InventoryAuditDetailListCompletedEvent with the same accessors.
        /// </summary>
        public event InventoryAuditDetailListCompletedEventHandler InventoryAuditDetailListCompleted {
            // Subscribe accessor.
            add {
                InventoryAuditDetailListCompletedEventHandler InventoryAuditDetailListCompletedEventsender = this.InventoryAuditDetailListCompletedEvent;
                InventoryAuditDetailListCompletedEventHandler previous;
                do {
                    previous = InventoryAuditDetailListCompletedEventsender;
                    // With previous null, Inventory3del is value alone.
                    InventoryAuditDetailListCompletedEventHandler Inventory3del = ((InventoryAuditDetailListCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // Stored only if the field still equals previous.
                    InventoryAuditDetailListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.InventoryAuditDetailListCompletedEvent, Inventory3del, previous);
                }
                while (((object)InventoryAuditDetailListCompletedEventsender != (object)previous));
            }
            // Unsubscribe accessor.
            remove {
                InventoryAuditDetailListCompletedEventHandler InventoryAuditDetailListCompletedEventsender = this.InventoryAuditDetailListCompletedEvent;
                InventoryAuditDetailListCompletedEventHandler previous;
                do {
                    previous = InventoryAuditDetailListCompletedEventsender;
                    // Remove from a null field yields null, so unsubscribing before anyone
                    // subscribed changes nothing.
                    InventoryAuditDetailListCompletedEventHandler Inventory3del = ((InventoryAuditDetailListCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    InventoryAuditDetailListCompletedEventsender = System.Threading.Interlocked.CompareExchange(ref this.InventoryAuditDetailListCompletedEvent, Inventory3del, previous);
                }
                while (((object)InventoryAuditDetailListCompletedEventsender != (object)previous));
            }
        }
    }
}
