/*
 * Declares more completion events on the same partial wsMain SOAP client class, each backed by a
 * private delegate field. In WorkstationAndSaleOrderStatusEvents.cs the accessors assign the
 * result of Combine or Remove straight back. Here, every add and remove publishes its new delegate
 * through Interlocked.CompareExchange and retries from the returned value if another thread
 * changed the field first. Each event's accessors touch only its own field, so events share no
 * state and activity on one event never makes another retry. Subscribers can add and remove in any
 * order.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each event below keeps its handlers in a private delegate field of the same name plus
        /// "Event". The public event accessors are the only code shown that writes these fields,
        /// and they replace the whole delegate rather than mutating it, because delegates are
        /// immutable. A null field means no handler is attached.
        /// </summary>
        private GetSupplierSiteCodeCompletedEventHandler GetSupplierSiteCodeCompletedEvent;
        
        /// <summary>
        /// This field is passed by ref to CompareExchange, which needs a writable field. It cannot
        /// be made readonly or replaced by a property without changing the accessors.
        /// </summary>
        private ImportAndSaveANSFileCompletedEventHandler ImportAndSaveANSFileCompletedEvent;
        
        /// <summary>
        /// Like every field here it has no initializer, so it starts null and becomes non-null only
        /// through a successful add.
        /// </summary>
        private ExistingCustomerCompletedEventHandler ExistingCustomerCompletedEvent;
        
        private GetSystemSettingsOnLoginCompletedEventHandler GetSystemSettingsOnLoginCompletedEvent;
        
        /// <summary>
        /// Only the two accessors of EmployeeLoginWithLockingCompleted write this field, so an add
        /// or remove on any other event never causes a retry here.
        /// </summary>
        private EmployeeLoginWithLockingCompletedEventHandler EmployeeLoginWithLockingCompletedEvent;
        
        private InitDataByteListOptimizedCompletedEventHandler InitDataByteListOptimizedCompletedEvent;
        
        private SiteListNewCompletedEventHandler SiteListNewCompletedEvent;
        
        private GetCustomersforAccManagerCompletedEventHandler GetCustomersforAccManagerCompletedEvent;
        
        private CustomerListForSaleWithAddressListCompletedEventHandler CustomerListForSaleWithAddressListCompletedEvent;
        
        /// <summary>
        /// The field type is a delegate, which is a class, so it satisfies the reference-type
        /// constraint of the generic Interlocked.CompareExchange&lt;T&gt; that the accessors call.
        /// </summary>
        private GetCv2AvsCheckLookUpCompletedEventHandler GetCv2AvsCheckLookUpCompletedEvent;
        
        private StockActualCostSummaryWithGrnCompletedEventHandler StockActualCostSummaryWithGrnCompletedEvent;
        
        private StockActualCostDetailWithLocationCompletedEventHandler StockActualCostDetailWithLocationCompletedEvent;
        
        private StockActualCostTrackableLevelDetailCompletedEventHandler StockActualCostTrackableLevelDetailCompletedEvent;
        
        /// <summary>
        /// Any code that reads one of these fields must allow for null, which is the value every
        /// field holds while no handler is attached.
        /// </summary>
        private ProductSearchForChannelsLookUpCompletedEventHandler ProductSearchForChannelsLookUpCompletedEvent;
        
        private CustomerProofNOtherDataLoadCompletedEventHandler CustomerProofNOtherDataLoadCompletedEvent;
        
        private CustomerB2BOtherDataLoadCompletedEventHandler CustomerB2BOtherDataLoadCompletedEvent;
        
        private LanguageListForGridBindingCompletedEventHandler LanguageListForGridBindingCompletedEvent;
        
        private LanguageListForRESXFileCompletedEventHandler LanguageListForRESXFileCompletedEvent;
        
        /// <summary>
        /// CallBackStatusSummaryCompletedEvent and GetDetailedCallBackStatusCompletedEvent are
        /// separate fields, so a handler attached to one event is never in the other's list.
        /// </summary>
        private CallBackStatusSummaryCompletedEventHandler CallBackStatusSummaryCompletedEvent;
        
        private GetDetailedCallBackStatusCompletedEventHandler GetDetailedCallBackStatusCompletedEvent;
        
        private CallSaveCompletedEventHandler CallSaveCompletedEvent;
        
        private SetLeadAsCustomerCompletedEventHandler SetLeadAsCustomerCompletedEvent;
        
        /// <summary>
        /// ListCallsWithOutAudiosCompleted and ListCallsWithOutAudiosByteCompleted likewise keep
        /// independent handler lists.
        /// </summary>
        private ListCallsWithOutAudiosCompletedEventHandler ListCallsWithOutAudiosCompletedEvent;
        
        private ListCallsWithOutAudiosByteCompletedEventHandler ListCallsWithOutAudiosByteCompletedEvent;
        
        /// <summary>
        /// This is the last field, used by CallResultSaveCompleted, the final accessor pair below.
        /// </summary>
        private CallResultSaveCompletedEventHandler CallResultSaveCompletedEvent;
        
        /// <summary>
        /// Adding a handler is a lock-free compare-and-swap loop. It reads the current delegate,
        /// builds a new combined delegate from it, and stores the new one only if the field still
        /// holds the value that was read. If another thread changed the field in between,
        /// CompareExchange returns that newer value, the loop retries with it, and neither
        /// subscription is lost.
        /// </summary>
        public event GetSupplierSiteCodeCompletedEventHandler GetSupplierSiteCodeCompleted {
            // Contention trace: the field holds null, and threads A and B each add a handler, so
            // both read null. B's CompareExchange stores hB and returns null, so B exits. A's call
            // then finds hB and returns it. Because hB is not A's previousValue of null, A
            // retries, combines hB with hA and stores hB,hA.
            add {
                // This is a single read of the field. Every later attempt works from the value
                // CompareExchange returned instead of re-reading the field, so each retry starts
                // from what was actually in the field at the moment the swap failed.
                GetSupplierSiteCodeCompletedEventHandler inValue = this.GetSupplierSiteCodeCompletedEvent;
                // Declared outside the do block because the while condition lies outside the loop
                // body and could not see a variable declared inside it.
                GetSupplierSiteCodeCompletedEventHandler previousValue;
                // With no other writer, the body runs once: one Combine and one successful
                // CompareExchange.
                do {
                    // Refreshed on every pass so the condition compares CompareExchange's result
                    // with the value this attempt was built from. Comparing with the first read
                    // instead would misjudge every retry.
                    previousValue = inValue;
                    // Delegate.Combine returns the other operand when one side is null. Adding the
                    // first handler to an empty field therefore stores that handler itself, and
                    // adding a null value leaves the field as it was. Combining the same handler
                    // twice keeps both copies, so it will be invoked twice.
                    GetSupplierSiteCodeCompletedEventHandler newValue = ((GetSupplierSiteCodeCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    // CompareExchange returns the value the field held before the call. If that
                    // equals previousValue, the swap happened. If not, the field was left
                    // untouched and the loop tries again.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetSupplierSiteCodeCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Removal follows the same compare-and-swap pattern as add, so a concurrent add and
            // remove cannot overwrite each other's result.
            remove {
                // A stale first read costs only a retry. CompareExchange finds a different value
                // and returns it, and the next pass removes value from that.
                GetSupplierSiteCodeCompletedEventHandler inValue = this.GetSupplierSiteCodeCompletedEvent;
                GetSupplierSiteCodeCompletedEventHandler previousValue;
                // Mixed trace: the field holds h1,h2, A removes h1 and B adds h3. If B swaps
                // first, the field is h1,h2,h3. A's swap fails and returns it, and A retries and
                // stores h2,h3, so B's subscription survives.
                do {
                    previousValue = inValue;
                    // Delegate.Remove takes out only the last occurrence of value's invocation
                    // list. A handler added twice must be removed twice. Removing a handler that
                    // is not attached, or removing from a null field, returns the list unchanged
                    // and the loop completes on its first pass. Removing the only handler leaves
                    // null.
                    GetSupplierSiteCodeCompletedEventHandler newValue = ((GetSupplierSiteCodeCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    // The delegate built by a failed attempt is dropped. Only the one passed to a
                    // successful CompareExchange ever becomes visible in the field.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetSupplierSiteCodeCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This accessor pair repeats the same add and remove compare-and-swap loop as
        /// GetSupplierSiteCodeCompleted, applied to its own backing field.
        /// </summary>
        public event ImportAndSaveANSFileCompletedEventHandler ImportAndSaveANSFileCompleted {
            // Adding a multicast value appends its whole invocation list. With h1 attached, adding
            // a delegate holding h2,h3 stores h1,h2,h3.
            add {
                // This is a plain read. CompareExchange acts as a full memory fence, so every
                // retry works from the value the field held at the failed swap.
                ImportAndSaveANSFileCompletedEventHandler inValue = this.ImportAndSaveANSFileCompletedEvent;
                ImportAndSaveANSFileCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    // Combine places value after the existing list, so handlers keep subscription
                    // order: adding h1 and then h2 gives h1 before h2.
                    ImportAndSaveANSFileCompletedEventHandler newValue = ((ImportAndSaveANSFileCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    // The generic overload is inferred from the field's type, and the swap
                    // compares object references, not delegate contents.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ImportAndSaveANSFileCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // A multicast value is removed only where its list appears as a contiguous run. From
            // h1,h2,h3, removing h2,h3 leaves h1, while removing h1,h3 leaves all three.
            remove {
                ImportAndSaveANSFileCompletedEventHandler inValue = this.ImportAndSaveANSFileCompletedEvent;
                ImportAndSaveANSFileCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    // Remove matches by delegate equality, meaning the same method and the same
                    // target. Unsubscribing with a newly created delegate for the method that was
                    // added still removes it.
                    ImportAndSaveANSFileCompletedEventHandler newValue = ((ImportAndSaveANSFileCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ImportAndSaveANSFileCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the ExistingCustomerCompletedEvent
        /// field.
        /// </summary>
        public event ExistingCustomerCompletedEventHandler ExistingCustomerCompleted {
            // If two threads add the same handler at once, both copies are kept. The thread whose
            // swap fails retries on top of the other's result, giving h,h.
            add {
                ExistingCustomerCompletedEventHandler inValue = this.ExistingCustomerCompletedEvent;
                ExistingCustomerCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    // Combine returns System.Delegate, so the cast restores the handler type. It
                    // cannot fail because both operands already have that type, and a null result
                    // casts to null.
                    ExistingCustomerCompletedEventHandler newValue = ((ExistingCustomerCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    // ReferenceEquals matters in the loop condition. Delegate == compares
                    // invocation lists by value, so if another thread stored an equal but distinct
                    // instance, == would report success even though this swap did not happen, and
                    // the add would be lost.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ExistingCustomerCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // From h1,h2,h1, removing h1 takes out the later copy only, leaving h1,h2. A handler
            // added three times needs three removals.
            remove {
                ExistingCustomerCompletedEventHandler inValue = this.ExistingCustomerCompletedEvent;
                ExistingCustomerCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ExistingCustomerCompletedEventHandler newValue = ((ExistingCustomerCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ExistingCustomerCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// GetSystemSettingsOnLoginCompletedEvent field.
        /// </summary>
        public event GetSystemSettingsOnLoginCompletedEventHandler GetSystemSettingsOnLoginCompleted {
            // A retry costs one more Combine and one more CompareExchange. No half-built list is
            // ever stored, because the field changes only in a single atomic swap.
            add {
                GetSystemSettingsOnLoginCompletedEventHandler inValue = this.GetSystemSettingsOnLoginCompletedEvent;
                GetSystemSettingsOnLoginCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetSystemSettingsOnLoginCompletedEventHandler newValue = ((GetSystemSettingsOnLoginCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    // CompareExchange writes newValue only if the field still references
                    // previousValue. Otherwise the field is left as another thread set it.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetSystemSettingsOnLoginCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Sequence example: add h1 stores h1, then remove h1 stores null. A later add of h2
            // stores h2 alone, with nothing left from the first subscription.
            remove {
                GetSystemSettingsOnLoginCompletedEventHandler inValue = this.GetSystemSettingsOnLoginCompletedEvent;
                GetSystemSettingsOnLoginCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetSystemSettingsOnLoginCompletedEventHandler newValue = ((GetSystemSettingsOnLoginCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetSystemSettingsOnLoginCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// EmployeeLoginWithLockingCompletedEvent field.
        /// </summary>
        public event EmployeeLoginWithLockingCompletedEventHandler EmployeeLoginWithLockingCompleted {
            // The loop repeats only while other threads keep changing this field between the read
            // and the swap. No lock is taken, so an add never waits for one.
            add {
                EmployeeLoginWithLockingCompletedEventHandler inValue = this.EmployeeLoginWithLockingCompletedEvent;
                EmployeeLoginWithLockingCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    EmployeeLoginWithLockingCompletedEventHandler newValue = ((EmployeeLoginWithLockingCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.EmployeeLoginWithLockingCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Add against remove: the field holds h1, A adds h2 and B removes h1, and both read
            // h1. If A swaps first, the field is h1,h2, B's swap fails, and B retries and stores
            // h2. If B swaps first, the field is null, and A retries and stores h2. Both orders
            // end with h2.
            remove {
                EmployeeLoginWithLockingCompletedEventHandler inValue = this.EmployeeLoginWithLockingCompletedEvent;
                EmployeeLoginWithLockingCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    EmployeeLoginWithLockingCompletedEventHandler newValue = ((EmployeeLoginWithLockingCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.EmployeeLoginWithLockingCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// InitDataByteListOptimizedCompletedEvent field.
        /// </summary>
        public event InitDataByteListOptimizedCompletedEventHandler InitDataByteListOptimizedCompleted {
            // When add returns, the field holds a delegate containing value, unless another thread
            // has removed it since.
            add {
                InitDataByteListOptimizedCompletedEventHandler inValue = this.InitDataByteListOptimizedCompletedEvent;
                InitDataByteListOptimizedCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    InitDataByteListOptimizedCompletedEventHandler newValue = ((InitDataByteListOptimizedCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.InitDataByteListOptimizedCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // When remove returns, one occurrence of value is gone from the delegate this call
            // stored. A concurrent add of the same handler can put it back afterwards.
            remove {
                InitDataByteListOptimizedCompletedEventHandler inValue = this.InitDataByteListOptimizedCompletedEvent;
                InitDataByteListOptimizedCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    InitDataByteListOptimizedCompletedEventHandler newValue = ((InitDataByteListOptimizedCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.InitDataByteListOptimizedCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the SiteListNewCompletedEvent
        /// field.
        /// </summary>
        public event SiteListNewCompletedEventHandler SiteListNewCompleted {
            // Handlers added here are stored in SiteListNewCompletedEvent alone. The events in the
            // other wsMain file use different fields, so this loop never contends with them.
            add {
                SiteListNewCompletedEventHandler inValue = this.SiteListNewCompletedEvent;
                SiteListNewCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    SiteListNewCompletedEventHandler newValue = ((SiteListNewCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.SiteListNewCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Unsubscribing needs the same target object as well as the same method. A delegate
            // for that method on a different instance is not equal and leaves the list unchanged.
            remove {
                SiteListNewCompletedEventHandler inValue = this.SiteListNewCompletedEvent;
                SiteListNewCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    SiteListNewCompletedEventHandler newValue = ((SiteListNewCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.SiteListNewCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// GetCustomersforAccManagerCompletedEvent field.
        /// </summary>
        public event GetCustomersforAccManagerCompletedEventHandler GetCustomersforAccManagerCompleted {
            // Count example: three threads add h1, h2 and h3 at once and nothing else writes. All
            // three end up in the list in the order their swaps succeeded. The slowest thread
            // retries at most twice, once per other thread's success.
            add {
                GetCustomersforAccManagerCompletedEventHandler inValue = this.GetCustomersforAccManagerCompletedEvent;
                GetCustomersforAccManagerCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetCustomersforAccManagerCompletedEventHandler newValue = ((GetCustomersforAccManagerCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetCustomersforAccManagerCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Remove shares the field with add, so a remove and an add on this event can each make
            // the other retry, but neither result is lost.
            remove {
                GetCustomersforAccManagerCompletedEventHandler inValue = this.GetCustomersforAccManagerCompletedEvent;
                GetCustomersforAccManagerCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetCustomersforAccManagerCompletedEventHandler newValue = ((GetCustomersforAccManagerCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetCustomersforAccManagerCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// CustomerListForSaleWithAddressListCompletedEvent field.
        /// </summary>
        public event CustomerListForSaleWithAddressListCompletedEventHandler CustomerListForSaleWithAddressListCompleted {
            add {
                CustomerListForSaleWithAddressListCompletedEventHandler inValue = this.CustomerListForSaleWithAddressListCompletedEvent;
                CustomerListForSaleWithAddressListCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    // Combine never changes previousValue; it returns a new delegate. That is why
                    // a reference comparison afterwards tells whether the field still holds the
                    // exact object this attempt read.
                    CustomerListForSaleWithAddressListCompletedEventHandler newValue = ((CustomerListForSaleWithAddressListCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CustomerListForSaleWithAddressListCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Removing a whole list at once works when it matches exactly. Removing a delegate
            // holding h1,h2 from h1,h2 stores null.
            remove {
                CustomerListForSaleWithAddressListCompletedEventHandler inValue = this.CustomerListForSaleWithAddressListCompletedEvent;
                CustomerListForSaleWithAddressListCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CustomerListForSaleWithAddressListCompletedEventHandler newValue = ((CustomerListForSaleWithAddressListCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CustomerListForSaleWithAddressListCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// GetCv2AvsCheckLookUpCompletedEvent field.
        /// </summary>
        public event GetCv2AvsCheckLookUpCompletedEventHandler GetCv2AvsCheckLookUpCompleted {
            // Adding the field's own current value doubles it: if the field holds h and h is added
            // again, the result is h,h.
            add {
                GetCv2AvsCheckLookUpCompletedEventHandler inValue = this.GetCv2AvsCheckLookUpCompletedEvent;
                GetCv2AvsCheckLookUpCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetCv2AvsCheckLookUpCompletedEventHandler newValue = ((GetCv2AvsCheckLookUpCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    // A failed swap returns the newer value into inValue, and the next pass copies
                    // it into previousValue before combining again.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetCv2AvsCheckLookUpCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // One call takes out one occurrence, not every copy, so h,h,h minus h leaves h,h.
            remove {
                GetCv2AvsCheckLookUpCompletedEventHandler inValue = this.GetCv2AvsCheckLookUpCompletedEvent;
                GetCv2AvsCheckLookUpCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetCv2AvsCheckLookUpCompletedEventHandler newValue = ((GetCv2AvsCheckLookUpCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetCv2AvsCheckLookUpCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// StockActualCostSummaryWithGrnCompletedEvent field.
        /// </summary>
        public event StockActualCostSummaryWithGrnCompletedEventHandler StockActualCostSummaryWithGrnCompleted {
            // Delegates are immutable, so a reference to the list taken before this add keeps its
            // old handlers. Only later reads of the field see the new one.
            add {
                StockActualCostSummaryWithGrnCompletedEventHandler inValue = this.StockActualCostSummaryWithGrnCompletedEvent;
                StockActualCostSummaryWithGrnCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    StockActualCostSummaryWithGrnCompletedEventHandler newValue = ((StockActualCostSummaryWithGrnCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.StockActualCostSummaryWithGrnCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Likewise, a reference taken before a remove still contains the removed handler. The
            // removal affects only later reads of the field.
            remove {
                StockActualCostSummaryWithGrnCompletedEventHandler inValue = this.StockActualCostSummaryWithGrnCompletedEvent;
                StockActualCostSummaryWithGrnCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    StockActualCostSummaryWithGrnCompletedEventHandler newValue = ((StockActualCostSummaryWithGrnCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.StockActualCostSummaryWithGrnCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// StockActualCostDetailWithLocationCompletedEvent field.
        /// </summary>
        public event StockActualCostDetailWithLocationCompletedEventHandler StockActualCostDetailWithLocationCompleted {
            // Uncontended example: adding h3 onto h1,h2 reads h1,h2, combines to h1,h2,h3 and
            // stores it in one pass.
            add {
                StockActualCostDetailWithLocationCompletedEventHandler inValue = this.StockActualCostDetailWithLocationCompletedEvent;
                StockActualCostDetailWithLocationCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    StockActualCostDetailWithLocationCompletedEventHandler newValue = ((StockActualCostDetailWithLocationCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.StockActualCostDetailWithLocationCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            remove {
                StockActualCostDetailWithLocationCompletedEventHandler inValue = this.StockActualCostDetailWithLocationCompletedEvent;
                StockActualCostDetailWithLocationCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    StockActualCostDetailWithLocationCompletedEventHandler newValue = ((StockActualCostDetailWithLocationCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.StockActualCostDetailWithLocationCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// StockActualCostTrackableLevelDetailCompletedEvent field.
        /// </summary>
        public event StockActualCostTrackableLevelDetailCompletedEventHandler StockActualCostTrackableLevelDetailCompleted {
            // Every retry starts from the field's value at the failed swap. The number of passes
            // is at most one plus the number of other writes that landed in between.
            add {
                StockActualCostTrackableLevelDetailCompletedEventHandler inValue = this.StockActualCostTrackableLevelDetailCompletedEvent;
                StockActualCostTrackableLevelDetailCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    StockActualCostTrackableLevelDetailCompletedEventHandler newValue = ((StockActualCostTrackableLevelDetailCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.StockActualCostTrackableLevelDetailCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // The condition compares references, so any swap by another thread forces a fresh
            // pass, even if that thread stored an equal list.
            remove {
                StockActualCostTrackableLevelDetailCompletedEventHandler inValue = this.StockActualCostTrackableLevelDetailCompletedEvent;
                StockActualCostTrackableLevelDetailCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    StockActualCostTrackableLevelDetailCompletedEventHandler newValue = ((StockActualCostTrackableLevelDetailCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.StockActualCostTrackableLevelDetailCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// ProductSearchForChannelsLookUpCompletedEvent field.
        /// </summary>
        public event ProductSearchForChannelsLookUpCompletedEventHandler ProductSearchForChannelsLookUpCompleted {
            // Each accessor works on the locals inValue, previousValue and newValue. The field
            // itself is touched only by the first read and by CompareExchange.
            add {
                ProductSearchForChannelsLookUpCompletedEventHandler inValue = this.ProductSearchForChannelsLookUpCompletedEvent;
                ProductSearchForChannelsLookUpCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ProductSearchForChannelsLookUpCompletedEventHandler newValue = ((ProductSearchForChannelsLookUpCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ProductSearchForChannelsLookUpCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // The field is touched only by that first read and by CompareExchange. So this remove
            // cannot store a list built from a value that was replaced in between.
            remove {
                ProductSearchForChannelsLookUpCompletedEventHandler inValue = this.ProductSearchForChannelsLookUpCompletedEvent;
                ProductSearchForChannelsLookUpCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ProductSearchForChannelsLookUpCompletedEventHandler newValue = ((ProductSearchForChannelsLookUpCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ProductSearchForChannelsLookUpCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// CustomerProofNOtherDataLoadCompletedEvent field.
        /// </summary>
        public event CustomerProofNOtherDataLoadCompletedEventHandler CustomerProofNOtherDataLoadCompleted {
            // Removing a handler from the middle keeps the others' order, so h1,h2,h3 minus h2
            // gives h1,h3.
            add {
                CustomerProofNOtherDataLoadCompletedEventHandler inValue = this.CustomerProofNOtherDataLoadCompletedEvent;
                CustomerProofNOtherDataLoadCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CustomerProofNOtherDataLoadCompletedEventHandler newValue = ((CustomerProofNOtherDataLoadCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CustomerProofNOtherDataLoadCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            remove {
                CustomerProofNOtherDataLoadCompletedEventHandler inValue = this.CustomerProofNOtherDataLoadCompletedEvent;
                CustomerProofNOtherDataLoadCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CustomerProofNOtherDataLoadCompletedEventHandler newValue = ((CustomerProofNOtherDataLoadCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CustomerProofNOtherDataLoadCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// CustomerB2BOtherDataLoadCompletedEvent field.
        /// </summary>
        public event CustomerB2BOtherDataLoadCompletedEventHandler CustomerB2BOtherDataLoadCompleted {
            // These accessors run on the subscribing caller's thread, and nothing here marshals to
            // another thread. The only cross-thread coordination is the CompareExchange.
            add {
                CustomerB2BOtherDataLoadCompletedEventHandler inValue = this.CustomerB2BOtherDataLoadCompletedEvent;
                CustomerB2BOtherDataLoadCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CustomerB2BOtherDataLoadCompletedEventHandler newValue = ((CustomerB2BOtherDataLoadCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CustomerB2BOtherDataLoadCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // An exception inside Combine or Remove, such as running out of memory, occurs before
            // the swap, so the field is left as it was.
            remove {
                CustomerB2BOtherDataLoadCompletedEventHandler inValue = this.CustomerB2BOtherDataLoadCompletedEvent;
                CustomerB2BOtherDataLoadCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CustomerB2BOtherDataLoadCompletedEventHandler newValue = ((CustomerB2BOtherDataLoadCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CustomerB2BOtherDataLoadCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// LanguageListForGridBindingCompletedEvent field.
        /// </summary>
        public event LanguageListForGridBindingCompletedEventHandler LanguageListForGridBindingCompleted {
            // An add that has returned is never undone by a concurrent add. Any thread that loses
            // the race rebuilds its list from a value that already includes this one.
            add {
                LanguageListForGridBindingCompletedEventHandler inValue = this.LanguageListForGridBindingCompletedEvent;
                LanguageListForGridBindingCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    LanguageListForGridBindingCompletedEventHandler newValue = ((LanguageListForGridBindingCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.LanguageListForGridBindingCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // A remove that has returned is never undone by a concurrent remove of a different
            // handler. The losing thread rebuilds from the stored result.
            remove {
                LanguageListForGridBindingCompletedEventHandler inValue = this.LanguageListForGridBindingCompletedEvent;
                LanguageListForGridBindingCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    LanguageListForGridBindingCompletedEventHandler newValue = ((LanguageListForGridBindingCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.LanguageListForGridBindingCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// LanguageListForRESXFileCompletedEvent field.
        /// </summary>
        public event LanguageListForRESXFileCompletedEventHandler LanguageListForRESXFileCompleted {
            // The loop variables are locals, so two threads running this accessor at once each
            // have their own inValue and previousValue. Only the field is shared.
            add {
                LanguageListForRESXFileCompletedEventHandler inValue = this.LanguageListForRESXFileCompletedEvent;
                LanguageListForRESXFileCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    LanguageListForRESXFileCompletedEventHandler newValue = ((LanguageListForRESXFileCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.LanguageListForRESXFileCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            remove {
                LanguageListForRESXFileCompletedEventHandler inValue = this.LanguageListForRESXFileCompletedEvent;
                LanguageListForRESXFileCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    LanguageListForRESXFileCompletedEventHandler newValue = ((LanguageListForRESXFileCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.LanguageListForRESXFileCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// CallBackStatusSummaryCompletedEvent field.
        /// </summary>
        public event CallBackStatusSummaryCompletedEventHandler CallBackStatusSummaryCompleted {
            // Subscribing the same handler to this event and to GetDetailedCallBackStatusCompleted
            // puts one copy in each field. Removing it from one event leaves it attached to the
            // other.
            add {
                CallBackStatusSummaryCompletedEventHandler inValue = this.CallBackStatusSummaryCompletedEvent;
                CallBackStatusSummaryCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CallBackStatusSummaryCompletedEventHandler newValue = ((CallBackStatusSummaryCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CallBackStatusSummaryCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            remove {
                CallBackStatusSummaryCompletedEventHandler inValue = this.CallBackStatusSummaryCompletedEvent;
                CallBackStatusSummaryCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CallBackStatusSummaryCompletedEventHandler newValue = ((CallBackStatusSummaryCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CallBackStatusSummaryCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// GetDetailedCallBackStatusCompletedEvent field.
        /// </summary>
        public event GetDetailedCallBackStatusCompletedEventHandler GetDetailedCallBackStatusCompleted {
            add {
                GetDetailedCallBackStatusCompletedEventHandler inValue = this.GetDetailedCallBackStatusCompletedEvent;
                GetDetailedCallBackStatusCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetDetailedCallBackStatusCompletedEventHandler newValue = ((GetDetailedCallBackStatusCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetDetailedCallBackStatusCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            remove {
                GetDetailedCallBackStatusCompletedEventHandler inValue = this.GetDetailedCallBackStatusCompletedEvent;
                GetDetailedCallBackStatusCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    GetDetailedCallBackStatusCompletedEventHandler newValue = ((GetDetailedCallBackStatusCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.GetDetailedCallBackStatusCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the CallSaveCompletedEvent field.
        /// </summary>
        public event CallSaveCompletedEventHandler CallSaveCompleted {
            // Example: with h1 attached and no contention, add h2 reads h1 and Combine yields
            // h1,h2. CompareExchange finds h1, stores h1,h2 and returns h1, and the condition ends
            // the loop.
            add {
                CallSaveCompletedEventHandler inValue = this.CallSaveCompletedEvent;
                CallSaveCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CallSaveCompletedEventHandler newValue = ((CallSaveCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CallSaveCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Example: with h1,h2 attached and no contention, remove h1 reads h1,h2 and Remove
            // yields h2. CompareExchange stores h2 and returns h1,h2, which matches previousValue,
            // so the loop ends.
            remove {
                CallSaveCompletedEventHandler inValue = this.CallSaveCompletedEvent;
                CallSaveCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CallSaveCompletedEventHandler newValue = ((CallSaveCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CallSaveCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// SetLeadAsCustomerCompletedEvent field.
        /// </summary>
        public event SetLeadAsCustomerCompletedEventHandler SetLeadAsCustomerCompleted {
            add {
                SetLeadAsCustomerCompletedEventHandler inValue = this.SetLeadAsCustomerCompletedEvent;
                SetLeadAsCustomerCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    SetLeadAsCustomerCompletedEventHandler newValue = ((SetLeadAsCustomerCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.SetLeadAsCustomerCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // A remove racing an add of the same handler can land before or after it. If it lands
            // before, nothing is removed, the add still lands, and the handler stays attached.
            remove {
                SetLeadAsCustomerCompletedEventHandler inValue = this.SetLeadAsCustomerCompletedEvent;
                SetLeadAsCustomerCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    SetLeadAsCustomerCompletedEventHandler newValue = ((SetLeadAsCustomerCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.SetLeadAsCustomerCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// ListCallsWithOutAudiosCompletedEvent field.
        /// </summary>
        public event ListCallsWithOutAudiosCompletedEventHandler ListCallsWithOutAudiosCompleted {
            // The add and remove of this event and of ListCallsWithOutAudiosByteCompleted below
            // are independent, and each loop retries only on writes to its own field.
            add {
                ListCallsWithOutAudiosCompletedEventHandler inValue = this.ListCallsWithOutAudiosCompletedEvent;
                ListCallsWithOutAudiosCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ListCallsWithOutAudiosCompletedEventHandler newValue = ((ListCallsWithOutAudiosCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ListCallsWithOutAudiosCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            remove {
                ListCallsWithOutAudiosCompletedEventHandler inValue = this.ListCallsWithOutAudiosCompletedEvent;
                ListCallsWithOutAudiosCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ListCallsWithOutAudiosCompletedEventHandler newValue = ((ListCallsWithOutAudiosCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ListCallsWithOutAudiosCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the
        /// ListCallsWithOutAudiosByteCompletedEvent field.
        /// </summary>
        public event ListCallsWithOutAudiosByteCompletedEventHandler ListCallsWithOutAudiosByteCompleted {
            add {
                ListCallsWithOutAudiosByteCompletedEventHandler inValue = this.ListCallsWithOutAudiosByteCompletedEvent;
                ListCallsWithOutAudiosByteCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ListCallsWithOutAudiosByteCompletedEventHandler newValue = ((ListCallsWithOutAudiosByteCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ListCallsWithOutAudiosByteCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // Trace with two removers: the field holds h1,h2, A removes h1 and B removes h2. If A
            // swaps first, the field is h2, B's swap fails, and B retries from h2 and stores null.
            // Either order ends with no handlers.
            remove {
                ListCallsWithOutAudiosByteCompletedEventHandler inValue = this.ListCallsWithOutAudiosByteCompletedEvent;
                ListCallsWithOutAudiosByteCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    ListCallsWithOutAudiosByteCompletedEventHandler newValue = ((ListCallsWithOutAudiosByteCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.ListCallsWithOutAudiosByteCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
        
        /// <summary>
        /// This is the same lock-free add and remove pattern, on the CallResultSaveCompletedEvent
        /// field. When adding a new event, copy this shape and change the delegate type and the
        /// field in all four places in both accessors, so that each loop reads and swaps the same
        /// field.
        /// </summary>
        public event CallResultSaveCompletedEventHandler CallResultSaveCompleted {
            add {
                CallResultSaveCompletedEventHandler inValue = this.CallResultSaveCompletedEvent;
                CallResultSaveCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CallResultSaveCompletedEventHandler newValue = ((CallResultSaveCompletedEventHandler)(System.Delegate.Combine(previousValue, value)));
                    // After a successful swap, another thread may already have replaced the stored
                    // newValue. The accessor does not read the field again, so nothing here
                    // depends on that.
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CallResultSaveCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
            // A remove that overlaps a concurrent add either sees that add's result or retries
            // against it. The handler it takes out comes from the list that was current at its
            // successful swap.
            remove {
                CallResultSaveCompletedEventHandler inValue = this.CallResultSaveCompletedEvent;
                CallResultSaveCompletedEventHandler previousValue;
                do {
                    previousValue = inValue;
                    CallResultSaveCompletedEventHandler newValue = ((CallResultSaveCompletedEventHandler)(System.Delegate.Remove(previousValue, value)));
                    inValue = System.Threading.Interlocked.CompareExchange(ref this.CallResultSaveCompletedEvent, newValue, previousValue);
                }
                while ((object.ReferenceEquals(inValue, previousValue) != true));
            }
        }
    }
}
