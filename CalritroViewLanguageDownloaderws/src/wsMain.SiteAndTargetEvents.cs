#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Backing store for SiteCategorySaveCompleted. It is null while no handler is subscribed;
        /// otherwise it is a multicast delegate whose invocation list holds every added handler in
        /// the order it was added. Each field below follows the same rule for its own event.
        /// </summary>
        private SiteCategorySaveCompletedEventHandler SiteCategorySaveCompletedEvent;
        
        private ActiveSiteListCompletedEventHandler ActiveSiteListCompletedEvent;
        
        private SiteListCompletedEventHandler SiteListCompletedEvent;
        
        private SiteIntegrationListCompletedEventHandler SiteIntegrationListCompletedEvent;
        
        private SiteDefultListCompletedEventHandler SiteDefultListCompletedEvent;
        
        private SiteChannelListCompletedEventHandler SiteChannelListCompletedEvent;
        
        /// <summary>
        /// Kept apart from SiteChannelListCompletedEvent, so subscribing to one of the two events
        /// leaves the other field untouched. A caller that wants both notifications must attach a
        /// handler to each event.
        /// </summary>
        private SiteChannelList1CompletedEventHandler SiteChannelList1CompletedEvent;
        
        private SiteChannelSaveCompletedEventHandler SiteChannelSaveCompletedEvent;
        
        private CheckSiteNameCompletedEventHandler CheckSiteNameCompletedEvent;
        
        private SiteDataCompletedEventHandler SiteDataCompletedEvent;
        
        private SiteSaveCompletedEventHandler SiteSaveCompletedEvent;
        
        private SiteDetailSaveCompletedEventHandler SiteDetailSaveCompletedEvent;
        
        /// <summary>
        /// Typed with its own handler delegate, so the accessors accept only a
        /// LocationDeleteValidateCompletedEventHandler. A handler built for any other completion
        /// event is rejected by the compiler at the += site rather than stored here.
        /// </summary>
        private LocationDeleteValidateCompletedEventHandler LocationDeleteValidateCompletedEvent;
        
        private SiteTypeCompletedEventHandler SiteTypeCompletedEvent;
        
        private SiteSearchCompletedEventHandler SiteSearchCompletedEvent;
        
        private SiteLocationListCompletedEventHandler SiteLocationListCompletedEvent;
        
        /// <summary>
        /// Separate from SiteLocationListCompletedEvent in the same way as the two site channel
        /// list fields. Each of the pair has its own subscriber list.
        /// </summary>
        private SiteLocationList1CompletedEventHandler SiteLocationList1CompletedEvent;
        
        private SiteLocationSaveCompletedEventHandler SiteLocationSaveCompletedEvent;
        
        private SiteVatRegistrationNumberCompletedEventHandler SiteVatRegistrationNumberCompletedEvent;
        
        private SiteChannelTargetListCompletedEventHandler SiteChannelTargetListCompletedEvent;
        
        private SiteChannelTargetListWithSiteNamesCompletedEventHandler SiteChannelTargetListWithSiteNamesCompletedEvent;
        
        private SiteChannelTargetSaveCompletedEventHandler SiteChannelTargetSaveCompletedEvent;
        
        private SiteTargetListCompletedEventHandler SiteTargetListCompletedEvent;
        
        private SiteTargetSaveCompletedEventHandler SiteTargetSaveCompletedEvent;
        
        private WorkigDayListCompletedEventHandler WorkigDayListCompletedEvent;
        
        private TargetSaveCompletedEventHandler TargetSaveCompletedEvent;
        
        private DashBoardListCompletedEventHandler DashBoardListCompletedEvent;
        
        /// <summary>
        /// None of these fields has an initializer, so each one starts as null until the first
        /// handler is added to its event.
        /// </summary>
        private EmployeePerformanceCompletedEventHandler EmployeePerformanceCompletedEvent;
        
        /// <summary>
        /// The explicit add and remove accessors make this field the only holder of subscribers.
        /// Code outside the class can use only += and -= on the event and can neither read nor
        /// invoke the list.
        /// </summary>
        public event SiteCategorySaveCompletedEventHandler SiteCategorySaveCompleted {
            add {
                // Worked case: with the field null and handler A, Combine returns A. Adding B
                // gives the list A, B. Adding A again gives A, B, A, so A runs twice each time the
                // list is invoked. Combining with a null value returns the field unchanged.
                this.SiteCategorySaveCompletedEvent = ((SiteCategorySaveCompletedEventHandler)(System.Delegate.Combine(this.SiteCategorySaveCompletedEvent, value)));
            }
            remove {
                // Remove drops the last occurrence of the value's invocation list. From A, B, A,
                // removing A leaves A, B. Removing a handler that is not present returns the list
                // unchanged. Removing the only handler returns null, which puts the field back in
                // its empty state. A null value also leaves the field as it was.
                this.SiteCategorySaveCompletedEvent = ((SiteCategorySaveCompletedEventHandler)(System.Delegate.Remove(this.SiteCategorySaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The cast back to ActiveSiteListCompletedEventHandler is needed because Combine and
        /// Remove return System.Delegate. It cannot fail, because both operands have the one
        /// handler type the accessor accepts.
        /// </summary>
        public event ActiveSiteListCompletedEventHandler ActiveSiteListCompleted {
            add {
                this.ActiveSiteListCompletedEvent = ((ActiveSiteListCompletedEventHandler)(System.Delegate.Combine(this.ActiveSiteListCompletedEvent, value)));
            }
            remove {
                this.ActiveSiteListCompletedEvent = ((ActiveSiteListCompletedEventHandler)(System.Delegate.Remove(this.ActiveSiteListCompletedEvent, value)));
            }
        }
        
        public event SiteListCompletedEventHandler SiteListCompleted {
            add {
                this.SiteListCompletedEvent = ((SiteListCompletedEventHandler)(System.Delegate.Combine(this.SiteListCompletedEvent, value)));
            }
            remove {
                this.SiteListCompletedEvent = ((SiteListCompletedEventHandler)(System.Delegate.Remove(this.SiteListCompletedEvent, value)));
            }
        }
        
        public event SiteIntegrationListCompletedEventHandler SiteIntegrationListCompleted {
            add {
                // Delegates are immutable, so Combine builds a new instance rather than changing
                // the old one. Any copy of the field taken before this assignment keeps its
                // earlier invocation list.
                this.SiteIntegrationListCompletedEvent = ((SiteIntegrationListCompletedEventHandler)(System.Delegate.Combine(this.SiteIntegrationListCompletedEvent, value)));
            }
            remove {
                this.SiteIntegrationListCompletedEvent = ((SiteIntegrationListCompletedEventHandler)(System.Delegate.Remove(this.SiteIntegrationListCompletedEvent, value)));
            }
        }
        
        public event SiteDefultListCompletedEventHandler SiteDefultListCompleted {
            add {
                this.SiteDefultListCompletedEvent = ((SiteDefultListCompletedEventHandler)(System.Delegate.Combine(this.SiteDefultListCompletedEvent, value)));
            }
            remove {
                // Remove matches by equality: two delegates are equal when they have the same
                // method and the same target object. A fresh delegate made from the same method on
                // the same instance therefore unsubscribes the earlier one. A separately written
                // lambda with the same body is not equal to it and removes nothing.
                this.SiteDefultListCompletedEvent = ((SiteDefultListCompletedEventHandler)(System.Delegate.Remove(this.SiteDefultListCompletedEvent, value)));
            }
        }
        
        public event SiteChannelListCompletedEventHandler SiteChannelListCompleted {
            add {
                this.SiteChannelListCompletedEvent = ((SiteChannelListCompletedEventHandler)(System.Delegate.Combine(this.SiteChannelListCompletedEvent, value)));
            }
            remove {
                this.SiteChannelListCompletedEvent = ((SiteChannelListCompletedEventHandler)(System.Delegate.Remove(this.SiteChannelListCompletedEvent, value)));
            }
        }
        
        public event SiteChannelList1CompletedEventHandler SiteChannelList1Completed {
            add {
                this.SiteChannelList1CompletedEvent = ((SiteChannelList1CompletedEventHandler)(System.Delegate.Combine(this.SiteChannelList1CompletedEvent, value)));
            }
            remove {
                // When the value passed to -= is itself a multicast delegate, Remove looks for its
                // whole list as one contiguous run. Removing A+B from A, B, C leaves C. Removing
                // it from A, C, B changes nothing, because A and B are not adjacent there.
                this.SiteChannelList1CompletedEvent = ((SiteChannelList1CompletedEventHandler)(System.Delegate.Remove(this.SiteChannelList1CompletedEvent, value)));
            }
        }
        
        public event SiteChannelSaveCompletedEventHandler SiteChannelSaveCompleted {
            add {
                this.SiteChannelSaveCompletedEvent = ((SiteChannelSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteChannelSaveCompletedEvent, value)));
            }
            remove {
                this.SiteChannelSaveCompletedEvent = ((SiteChannelSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteChannelSaveCompletedEvent, value)));
            }
        }
        
        public event CheckSiteNameCompletedEventHandler CheckSiteNameCompleted {
            add {
                // The list being invoked is an immutable delegate instance. A handler that adds or
                // removes subscriptions while it runs changes only the field, not the invocation
                // already in progress.
                this.CheckSiteNameCompletedEvent = ((CheckSiteNameCompletedEventHandler)(System.Delegate.Combine(this.CheckSiteNameCompletedEvent, value)));
            }
            remove {
                this.CheckSiteNameCompletedEvent = ((CheckSiteNameCompletedEventHandler)(System.Delegate.Remove(this.CheckSiteNameCompletedEvent, value)));
            }
        }
        
        public event SiteDataCompletedEventHandler SiteDataCompleted {
            add {
                this.SiteDataCompletedEvent = ((SiteDataCompletedEventHandler)(System.Delegate.Combine(this.SiteDataCompletedEvent, value)));
            }
            remove {
                this.SiteDataCompletedEvent = ((SiteDataCompletedEventHandler)(System.Delegate.Remove(this.SiteDataCompletedEvent, value)));
            }
        }
        
        public event SiteSaveCompletedEventHandler SiteSaveCompleted {
            add {
                // Each call to this accessor replaces the whole field, so the subscriber list
                // after a += is exactly the old list followed by the new handler.
                this.SiteSaveCompletedEvent = ((SiteSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteSaveCompletedEvent, value)));
            }
            remove {
                this.SiteSaveCompletedEvent = ((SiteSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteSaveCompletedEvent, value)));
            }
        }
        
        public event SiteDetailSaveCompletedEventHandler SiteDetailSaveCompleted {
            add {
                this.SiteDetailSaveCompletedEvent = ((SiteDetailSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteDetailSaveCompletedEvent, value)));
            }
            remove {
                this.SiteDetailSaveCompletedEvent = ((SiteDetailSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteDetailSaveCompletedEvent, value)));
            }
        }
        
        public event LocationDeleteValidateCompletedEventHandler LocationDeleteValidateCompleted {
            add {
                this.LocationDeleteValidateCompletedEvent = ((LocationDeleteValidateCompletedEventHandler)(System.Delegate.Combine(this.LocationDeleteValidateCompletedEvent, value)));
            }
            remove {
                this.LocationDeleteValidateCompletedEvent = ((LocationDeleteValidateCompletedEventHandler)(System.Delegate.Remove(this.LocationDeleteValidateCompletedEvent, value)));
            }
        }
        
        public event SiteTypeCompletedEventHandler SiteTypeCompleted {
            add {
                // If the value is already the field's whole list, Combine simply appends it again,
                // giving every handler in it a second entry.
                this.SiteTypeCompletedEvent = ((SiteTypeCompletedEventHandler)(System.Delegate.Combine(this.SiteTypeCompletedEvent, value)));
            }
            remove {
                this.SiteTypeCompletedEvent = ((SiteTypeCompletedEventHandler)(System.Delegate.Remove(this.SiteTypeCompletedEvent, value)));
            }
        }
        
        public event SiteSearchCompletedEventHandler SiteSearchCompleted {
            add {
                this.SiteSearchCompletedEvent = ((SiteSearchCompletedEventHandler)(System.Delegate.Combine(this.SiteSearchCompletedEvent, value)));
            }
            remove {
                this.SiteSearchCompletedEvent = ((SiteSearchCompletedEventHandler)(System.Delegate.Remove(this.SiteSearchCompletedEvent, value)));
            }
        }
        
        public event SiteLocationListCompletedEventHandler SiteLocationListCompleted {
            add {
                // Unsubscribing needs the same delegate type as subscribing. Each -= goes through
                // this accessor and compares against the SiteLocationListCompletedEvent list
                // alone.
                this.SiteLocationListCompletedEvent = ((SiteLocationListCompletedEventHandler)(System.Delegate.Combine(this.SiteLocationListCompletedEvent, value)));
            }
            remove {
                this.SiteLocationListCompletedEvent = ((SiteLocationListCompletedEventHandler)(System.Delegate.Remove(this.SiteLocationListCompletedEvent, value)));
            }
        }
        
        public event SiteLocationList1CompletedEventHandler SiteLocationList1Completed {
            add {
                this.SiteLocationList1CompletedEvent = ((SiteLocationList1CompletedEventHandler)(System.Delegate.Combine(this.SiteLocationList1CompletedEvent, value)));
            }
            remove {
                this.SiteLocationList1CompletedEvent = ((SiteLocationList1CompletedEventHandler)(System.Delegate.Remove(this.SiteLocationList1CompletedEvent, value)));
            }
        }
        
        public event SiteLocationSaveCompletedEventHandler SiteLocationSaveCompleted {
            add {
                this.SiteLocationSaveCompletedEvent = ((SiteLocationSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteLocationSaveCompletedEvent, value)));
            }
            remove {
                this.SiteLocationSaveCompletedEvent = ((SiteLocationSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteLocationSaveCompletedEvent, value)));
            }
        }
        
        public event SiteVatRegistrationNumberCompletedEventHandler SiteVatRegistrationNumberCompleted {
            add {
                this.SiteVatRegistrationNumberCompletedEvent = ((SiteVatRegistrationNumberCompletedEventHandler)(System.Delegate.Combine(this.SiteVatRegistrationNumberCompletedEvent, value)));
            }
            remove {
                this.SiteVatRegistrationNumberCompletedEvent = ((SiteVatRegistrationNumberCompletedEventHandler)(System.Delegate.Remove(this.SiteVatRegistrationNumberCompletedEvent, value)));
            }
        }
        
        public event SiteChannelTargetListCompletedEventHandler SiteChannelTargetListCompleted {
            add {
                // Adding a multicast value here appends its whole list, in order, after the
                // existing handlers.
                this.SiteChannelTargetListCompletedEvent = ((SiteChannelTargetListCompletedEventHandler)(System.Delegate.Combine(this.SiteChannelTargetListCompletedEvent, value)));
            }
            remove {
                this.SiteChannelTargetListCompletedEvent = ((SiteChannelTargetListCompletedEventHandler)(System.Delegate.Remove(this.SiteChannelTargetListCompletedEvent, value)));
            }
        }
        
        public event SiteChannelTargetListWithSiteNamesCompletedEventHandler SiteChannelTargetListWithSiteNamesCompleted {
            add {
                // The longer event name is carried through unchanged into its backing field and
                // handler type. Renaming any one of the three means renaming the other two
                // references in this accessor pair to match.
                this.SiteChannelTargetListWithSiteNamesCompletedEvent = ((SiteChannelTargetListWithSiteNamesCompletedEventHandler)(System.Delegate.Combine(this.SiteChannelTargetListWithSiteNamesCompletedEvent, value)));
            }
            remove {
                this.SiteChannelTargetListWithSiteNamesCompletedEvent = ((SiteChannelTargetListWithSiteNamesCompletedEventHandler)(System.Delegate.Remove(this.SiteChannelTargetListWithSiteNamesCompletedEvent, value)));
            }
        }
        
        public event SiteChannelTargetSaveCompletedEventHandler SiteChannelTargetSaveCompleted {
            add {
                this.SiteChannelTargetSaveCompletedEvent = ((SiteChannelTargetSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteChannelTargetSaveCompletedEvent, value)));
            }
            remove {
                // A -= with a handler that was never added is harmless here, because Remove
                // returns the current list unchanged and the field keeps its subscribers.
                this.SiteChannelTargetSaveCompletedEvent = ((SiteChannelTargetSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteChannelTargetSaveCompletedEvent, value)));
            }
        }
        
        public event SiteTargetListCompletedEventHandler SiteTargetListCompleted {
            add {
                this.SiteTargetListCompletedEvent = ((SiteTargetListCompletedEventHandler)(System.Delegate.Combine(this.SiteTargetListCompletedEvent, value)));
            }
            remove {
                this.SiteTargetListCompletedEvent = ((SiteTargetListCompletedEventHandler)(System.Delegate.Remove(this.SiteTargetListCompletedEvent, value)));
            }
        }
        
        public event SiteTargetSaveCompletedEventHandler SiteTargetSaveCompleted {
            add {
                this.SiteTargetSaveCompletedEvent = ((SiteTargetSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteTargetSaveCompletedEvent, value)));
            }
            remove {
                this.SiteTargetSaveCompletedEvent = ((SiteTargetSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteTargetSaveCompletedEvent, value)));
            }
        }
        
        public event WorkigDayListCompletedEventHandler WorkigDayListCompleted {
            add {
                // Declared with the WorkigDayList spelling for the event, its field and its
                // handler type. Subscribers must use that exact name.
                this.WorkigDayListCompletedEvent = ((WorkigDayListCompletedEventHandler)(System.Delegate.Combine(this.WorkigDayListCompletedEvent, value)));
            }
            remove {
                this.WorkigDayListCompletedEvent = ((WorkigDayListCompletedEventHandler)(System.Delegate.Remove(this.WorkigDayListCompletedEvent, value)));
            }
        }
        
        public event TargetSaveCompletedEventHandler TargetSaveCompleted {
            add {
                this.TargetSaveCompletedEvent = ((TargetSaveCompletedEventHandler)(System.Delegate.Combine(this.TargetSaveCompletedEvent, value)));
            }
            remove {
                // After the last TargetSave handler is removed, the field returns to null, the
                // same state it had before any subscription.
                this.TargetSaveCompletedEvent = ((TargetSaveCompletedEventHandler)(System.Delegate.Remove(this.TargetSaveCompletedEvent, value)));
            }
        }
        
        public event DashBoardListCompletedEventHandler DashBoardListCompleted {
            add {
                this.DashBoardListCompletedEvent = ((DashBoardListCompletedEventHandler)(System.Delegate.Combine(this.DashBoardListCompletedEvent, value)));
            }
            remove {
                this.DashBoardListCompletedEvent = ((DashBoardListCompletedEventHandler)(System.Delegate.Remove(this.DashBoardListCompletedEvent, value)));
            }
        }
        
        public event EmployeePerformanceCompletedEventHandler EmployeePerformanceCompleted {
            // Same accessor pattern as every event above: the add side appends the value to
            // EmployeePerformanceCompletedEvent and the remove side drops its last occurrence.
            add {
                this.EmployeePerformanceCompletedEvent = ((EmployeePerformanceCompletedEventHandler)(System.Delegate.Combine(this.EmployeePerformanceCompletedEvent, value)));
            }
            remove {
                this.EmployeePerformanceCompletedEvent = ((EmployeePerformanceCompletedEventHandler)(System.Delegate.Remove(this.EmployeePerformanceCompletedEvent, value)));
            }
        }
    }
}

#pragma warning restore 1591
