/*
 * Stores the subscriber lists for the asynchronous completion events of the wsMain SOAP client
 * proxy, one per remote call. Each call has a private delegate field and a public event whose add
 * and remove accessors only combine handlers into that field or take them out of it. Subscribers
 * attach through the public event, while code inside the class can read the private field directly
 * to invoke them. Every field starts null and stays null until a handler is added, so code that
 * invokes one must check for null first. Nothing here starts a call or raises an event.
 */
namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Backing delegate for AccountBalanceCompleted, filled only by the accessors below. It is
        /// null when no handler is attached and otherwise holds the combined invocation list.
        /// </summary>
        private AccountBalanceCompletedEventHandler AccountBalanceCompletedEvent;
        
        private CustomerListCompletedEventHandler CustomerListCompletedEvent;
        
        /// <summary>
        /// Separate from CustomerListCompletedEvent, with its own handler type. A handler attached
        /// to CustomerList1Completed is never stored in the CustomerList field, and the reverse
        /// holds as well.
        /// </summary>
        private CustomerList1CompletedEventHandler CustomerList1CompletedEvent;
        
        private CustomerListHeaderOnlyCompletedEventHandler CustomerListHeaderOnlyCompletedEvent;
        
        private CustomerSaveCompletedEventHandler CustomerSaveCompletedEvent;
        
        private CustomerSavewithTransectionCompletedEventHandler CustomerSavewithTransectionCompletedEvent;
        
        private RetailCustomerSaveCompletedEventHandler RetailCustomerSaveCompletedEvent;
        
        private RetailCustomerSaveOnceCompletedEventHandler RetailCustomerSaveOnceCompletedEvent;
        
        private CustomerSearchCompletedEventHandler CustomerSearchCompletedEvent;
        
        private SiteAddressListwithDefualtCompletedEventHandler SiteAddressListwithDefualtCompletedEvent;
        
        /// <summary>
        /// The blank line after this field carries no meaning. The fields stay one per event, in
        /// the same order as the events declared below.
        /// </summary>
        private AgedDebtorReportSelectWithFCCompletedEventHandler AgedDebtorReportSelectWithFCCompletedEvent;

        private CustomerAddressListCompletedEventHandler CustomerAddressListCompletedEvent;
        
        private CustomerAddressListCompressedCompletedEventHandler CustomerAddressListCompressedCompletedEvent;
        
        private CustomerAddressByteListCompletedEventHandler CustomerAddressByteListCompletedEvent;
        
        private CustomerAddressByteListForSaleCompletedEventHandler CustomerAddressByteListForSaleCompletedEvent;

        private CustomerTypeListCompletedEventHandler CustomerTypeListCompletedEvent;
        
        private CustomerContactListCompletedEventHandler CustomerContactListCompletedEvent;
        
        private CustomerContactListCompressedCompletedEventHandler CustomerContactListCompressedCompletedEvent;
        
        private CustomerSearchSaleCompletedEventHandler CustomerSearchSaleCompletedEvent;
        
        private DealerListForSaleCompletedEventHandler DealerListForSaleCompletedEvent;
        
        private DealerListForSale1CompletedEventHandler DealerListForSale1CompletedEvent;
        
        private DealerSearchForDisplayCompletedEventHandler DealerSearchForDisplayCompletedEvent;

        private DealerSearchWithVatNumberForDistributionCompletedEventHandler DealerSearchWithVatNumberForDistributionCompletedEvent;

        private DealerSearchWithVatNumberForDisplayCompletedEventHandler DealerSearchWithVatNumberForDisplayCompletedEvent;
        
        private CustomerSearchForDisplayCompletedEventHandler CustomerSearchForDisplayCompletedEvent;

        /// <summary>
        /// Last backing field. It pairs with CustomerListForSaleCompleted at the end of the class,
        /// making the same one-field-per-event pairing as every entry above.
        /// </summary>
        private CustomerListForSaleCompletedEventHandler CustomerListForSaleCompletedEvent;
        
        /// <remarks/>
        public event AccountBalanceCompletedEventHandler AccountBalanceCompleted {
            // The += operator goes through Delegate.Combine and appends to the list. Adding the
            // same handler twice leaves two entries, so that handler would run twice each time the
            // field is invoked.
            add { AccountBalanceCompletedEvent += value; }
            // The -= operator removes only the last matching entry. For example, after adding A,
            // B, A, removing A leaves A, B. Removing a handler that was never added leaves the
            // field unchanged, and removing the only handler sets the field back to null.
            remove { AccountBalanceCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerListCompletedEventHandler CustomerListCompleted {
            add { CustomerListCompletedEvent += value; }
            remove { CustomerListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerList1CompletedEventHandler CustomerList1Completed {
            // Same add pattern as the other events. Because the field is private, outside code can
            // only subscribe or unsubscribe and cannot invoke or clear the list.
            add { CustomerList1CompletedEvent += value; }
            remove { CustomerList1CompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerListHeaderOnlyCompletedEventHandler CustomerListHeaderOnlyCompleted {
            add { CustomerListHeaderOnlyCompletedEvent += value; }
            remove { CustomerListHeaderOnlyCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerSaveCompletedEventHandler CustomerSaveCompleted {
            // CustomerSaveCompleted and CustomerSavewithTransectionCompleted below use different
            // fields. A subscriber waiting on one save variant is not called when the other one's
            // field is invoked.
            add { CustomerSaveCompletedEvent += value; }
            remove { CustomerSaveCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerSavewithTransectionCompletedEventHandler CustomerSavewithTransectionCompleted {
            add { CustomerSavewithTransectionCompletedEvent += value; }
            remove { CustomerSavewithTransectionCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event RetailCustomerSaveCompletedEventHandler RetailCustomerSaveCompleted {
            add { RetailCustomerSaveCompletedEvent += value; }
            remove { RetailCustomerSaveCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event RetailCustomerSaveOnceCompletedEventHandler RetailCustomerSaveOnceCompleted {
            // Removal goes through Delegate.Remove, which matches by target and method. A new
            // lambda that looks identical to the one that was added does not match, so the stored
            // handler stays attached.
            add { RetailCustomerSaveOnceCompletedEvent += value; }
            remove { RetailCustomerSaveOnceCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerSearchCompletedEventHandler CustomerSearchCompleted {
            add { CustomerSearchCompletedEvent += value; }
            remove { CustomerSearchCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event SiteAddressListwithDefualtCompletedEventHandler SiteAddressListwithDefualtCompleted {
            // The event name is the public member subscribers attach to. Renaming it here, or
            // renaming its handler type, changes that contract for every caller.
            add { SiteAddressListwithDefualtCompletedEvent += value; }
            remove { SiteAddressListwithDefualtCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event AgedDebtorReportSelectWithFCCompletedEventHandler AgedDebtorReportSelectWithFCCompleted {
            add { AgedDebtorReportSelectWithFCCompletedEvent += value; }
            remove { AgedDebtorReportSelectWithFCCompletedEvent -= value; }
        }

        /// <remarks/>
        public event CustomerAddressListCompletedEventHandler CustomerAddressListCompleted {
            // Address, compressed-address and byte-list address events each keep their own field.
            // A handler must be attached to the specific event whose field the matching call
            // invokes.
            add { CustomerAddressListCompletedEvent += value; }
            remove { CustomerAddressListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerAddressListCompressedCompletedEventHandler CustomerAddressListCompressedCompleted {
            add { CustomerAddressListCompressedCompletedEvent += value; }
            remove { CustomerAddressListCompressedCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerAddressByteListCompletedEventHandler CustomerAddressByteListCompleted {
            add { CustomerAddressByteListCompletedEvent += value; }
            remove { CustomerAddressByteListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerAddressByteListForSaleCompletedEventHandler CustomerAddressByteListForSaleCompleted {
            // Accessors only mutate the field. Neither add nor remove invokes handlers, so
            // subscribing after a completion has already been delivered does not replay it.
            add { CustomerAddressByteListForSaleCompletedEvent += value; }
            remove { CustomerAddressByteListForSaleCompletedEvent -= value; }
        }

        /// <remarks/>
        public event CustomerTypeListCompletedEventHandler CustomerTypeListCompleted {
            // A null value can be passed to add or remove. Delegate.Combine and Delegate.Remove
            // treat null as empty, so the field keeps its current value.
            add { CustomerTypeListCompletedEvent += value; }
            remove { CustomerTypeListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerContactListCompletedEventHandler CustomerContactListCompleted {
            add { CustomerContactListCompletedEvent += value; }
            remove { CustomerContactListCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerContactListCompressedCompletedEventHandler CustomerContactListCompressedCompleted {
            add { CustomerContactListCompressedCompletedEvent += value; }
            remove { CustomerContactListCompressedCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerSearchSaleCompletedEventHandler CustomerSearchSaleCompleted {
            // Handlers run in the order they were added when the combined delegate is invoked. If
            // a handler throws, the ones added after it do not run for that invocation.
            add { CustomerSearchSaleCompletedEvent += value; }
            remove { CustomerSearchSaleCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DealerListForSaleCompletedEventHandler DealerListForSaleCompleted {
            add { DealerListForSaleCompletedEvent += value; }
            remove { DealerListForSaleCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DealerListForSale1CompletedEventHandler DealerListForSale1Completed {
            // DealerListForSale1Completed is distinct from DealerListForSaleCompleted above. Each
            // keeps its own invocation list and handler type.
            add { DealerListForSale1CompletedEvent += value; }
            remove { DealerListForSale1CompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event DealerSearchForDisplayCompletedEventHandler DealerSearchForDisplayCompleted {
            add { DealerSearchForDisplayCompletedEvent += value; }
            remove { DealerSearchForDisplayCompletedEvent -= value; }
        }

        /// <remarks/>
        public event DealerSearchWithVatNumberForDistributionCompletedEventHandler DealerSearchWithVatNumberForDistributionCompleted {
            // The VAT-number distribution and display searches use two separate events. A handler
            // registered on one is not stored in the other's field.
            add { DealerSearchWithVatNumberForDistributionCompletedEvent += value; }
            remove { DealerSearchWithVatNumberForDistributionCompletedEvent -= value; }
        }

        /// <remarks/>
        public event DealerSearchWithVatNumberForDisplayCompletedEventHandler DealerSearchWithVatNumberForDisplayCompleted {
            add { DealerSearchWithVatNumberForDisplayCompletedEvent += value; }
            remove { DealerSearchWithVatNumberForDisplayCompletedEvent -= value; }
        }
        
        /// <remarks/>
        public event CustomerSearchForDisplayCompletedEventHandler CustomerSearchForDisplayCompleted {
            // Unsubscribing with -= is the only way to drop a handler. A handler still attached
            // keeps its target object reachable for as long as this proxy instance is alive.
            add { CustomerSearchForDisplayCompletedEvent += value; }
            remove { CustomerSearchForDisplayCompletedEvent -= value; }
        }

        /// <remarks/>
        public event CustomerListForSaleCompletedEventHandler CustomerListForSaleCompleted {
            // Final accessor pair. It follows the same combine-on-add, remove-last-match rule as
            // every other event in the class.
            add { CustomerListForSaleCompletedEvent += value; }
            remove { CustomerListForSaleCompletedEvent -= value; }
        }
    }
}
