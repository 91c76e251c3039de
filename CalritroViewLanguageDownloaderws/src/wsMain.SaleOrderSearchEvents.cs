/*
 * Stores the subscribers for twenty-three completion events of the wsMain SOAP client, one private
 * delegate field per event, and exposes each field through an event with explicit add and remove
 * accessors. Subscribing combines the handler into its field's invocation list, and unsubscribing
 * takes it out, so the field holds the full list of handlers and is null while the list is empty.
 * Because wsMain is partial, every part of the class can read these private fields. Outside the
 * class, code can only subscribe or unsubscribe; it cannot read, replace or invoke the list.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Holds the combined invocation list for
        /// SaleHandsetTariffMatrixByteListWithSupplierCompleted. It starts as null and is null
        /// again after the last handler is removed, so any invocation through this field must check
        /// for null first or it throws NullReferenceException.
        /// </summary>
        private SaleHandsetTariffMatrixByteListWithSupplierCompletedEventHandler SaleHandsetTariffMatrixByteListWithSupplierCompletedEvent;
        
        private HandsetTariffPriceCommissionCashBackListCompletedEventHandler HandsetTariffPriceCommissionCashBackListCompletedEvent;
        
        private HandsetTariffPriceCommissionCashBackListRetailCompletedEventHandler HandsetTariffPriceCommissionCashBackListRetailCompletedEvent;
        
        private SaleHandsetTariffServiceProviderListCompletedEventHandler SaleHandsetTariffServiceProviderListCompletedEvent;
        
        /// <summary>
        /// Like every field here, this one is reached from outside only through its event's
        /// accessors. Nothing outside the class can assign the field or clear it.
        /// </summary>
        private CheckSaleOrderAvailabilityCompletedEventHandler CheckSaleOrderAvailabilityCompletedEvent;
        
        private SaleOrderSearchCompletedEventHandler SaleOrderSearchCompletedEvent;
        
        private SaleOrderSearchAltCompletedEventHandler SaleOrderSearchAltCompletedEvent;
        
        private SaleOrderSearchRetailCompletedEventHandler SaleOrderSearchRetailCompletedEvent;
        
        private SaleOrderSearchForManagerCompletedEventHandler SaleOrderSearchForManagerCompletedEvent;
        
        private ReturnRejectItemsForManagerCompletedEventHandler ReturnRejectItemsForManagerCompletedEvent;
        
        private SaleOrderSearchForManagerByteCompletedEventHandler SaleOrderSearchForManagerByteCompletedEvent;
        
        private SaleOrderSearchForManagerWithTypeCompletedEventHandler SaleOrderSearchForManagerWithTypeCompletedEvent;
        
        private SaleOrderSearchForManagerByteWithTypeCompletedEventHandler SaleOrderSearchForManagerByteWithTypeCompletedEvent;
        
        private SaleOrderSearchForManagerImprovedCompletedEventHandler SaleOrderSearchForManagerImprovedCompletedEvent;
        
        private SaleOrderSearchForManagerImprovedByteCompletedEventHandler SaleOrderSearchForManagerImprovedByteCompletedEvent;
        
        private SingleInvoiceSaleOrderSearchCompletedEventHandler SingleInvoiceSaleOrderSearchCompletedEvent;
        
        private SaleOrderSearchByteCompletedEventHandler SaleOrderSearchByteCompletedEvent;
        
        private SaleOrderSearchByteRetailCompletedEventHandler SaleOrderSearchByteRetailCompletedEvent;
        
        private ReturnSaleOrderSearchByteRetailCompletedEventHandler ReturnSaleOrderSearchByteRetailCompletedEvent;
        
        private SaleOrderSearchForCustomerCompletedEventHandler SaleOrderSearchForCustomerCompletedEvent;
        
        private SaleOrderSearchForCustomer1CompletedEventHandler SaleOrderSearchForCustomer1CompletedEvent;
        
        private SaleOrderSearchForChannelCompletedEventHandler SaleOrderSearchForChannelCompletedEvent;
        
        /// <summary>
        /// Each field pairs with the event of the same name below. A new event needs both a field
        /// and accessors that name that same field. If the accessors pointed at another event's
        /// field, the two events would share one subscriber list and raise each other's handlers.
        /// </summary>
        private SaleOrderSearchForCustomerWithNoteCompletedEventHandler SaleOrderSearchForCustomerWithNoteCompletedEvent;

        /// <summary>
        /// These events declare add and remove accessors instead of a field-like event. As a
        /// result, the event name cannot be invoked inside the class, and raising it has to go
        /// through the backing field.
        /// </summary>
        public event SaleHandsetTariffMatrixByteListWithSupplierCompletedEventHandler SaleHandsetTariffMatrixByteListWithSupplierCompleted {
            add {
                // Delegate.Combine returns value itself when the field is null, and returns the
                // field unchanged when value is null, so subscribing null does nothing. Duplicates
                // are appended. For example, adding h1, then h2, then h1 again gives the list [h1,
                // h2, h1], and h1 runs twice.
                this.SaleHandsetTariffMatrixByteListWithSupplierCompletedEvent = ((SaleHandsetTariffMatrixByteListWithSupplierCompletedEventHandler)(System.Delegate.Combine(this.SaleHandsetTariffMatrixByteListWithSupplierCompletedEvent, value)));
            }
            remove {
                // Delegate.Remove takes out the last occurrence of value. From [h1, h2, h1],
                // removing h1 gives [h1, h2]. If value is not in the list, the field is returned
                // unchanged and no exception is thrown. Removing the only handler gives null.
                this.SaleHandsetTariffMatrixByteListWithSupplierCompletedEvent = ((SaleHandsetTariffMatrixByteListWithSupplierCompletedEventHandler)(System.Delegate.Remove(this.SaleHandsetTariffMatrixByteListWithSupplierCompletedEvent, value)));
            }
        }
        
        public event HandsetTariffPriceCommissionCashBackListCompletedEventHandler HandsetTariffPriceCommissionCashBackListCompleted {
            add {
                // Combine and Remove return the base Delegate type, so the result is cast back.
                // The cast always succeeds here because both operands have the event's own handler
                // type.
                this.HandsetTariffPriceCommissionCashBackListCompletedEvent = ((HandsetTariffPriceCommissionCashBackListCompletedEventHandler)(System.Delegate.Combine(this.HandsetTariffPriceCommissionCashBackListCompletedEvent, value)));
            }
            remove {
                this.HandsetTariffPriceCommissionCashBackListCompletedEvent = ((HandsetTariffPriceCommissionCashBackListCompletedEventHandler)(System.Delegate.Remove(this.HandsetTariffPriceCommissionCashBackListCompletedEvent, value)));
            }
        }
        
        public event HandsetTariffPriceCommissionCashBackListRetailCompletedEventHandler HandsetTariffPriceCommissionCashBackListRetailCompleted {
            add {
                this.HandsetTariffPriceCommissionCashBackListRetailCompletedEvent = ((HandsetTariffPriceCommissionCashBackListRetailCompletedEventHandler)(System.Delegate.Combine(this.HandsetTariffPriceCommissionCashBackListRetailCompletedEvent, value)));
            }
            remove {
                this.HandsetTariffPriceCommissionCashBackListRetailCompletedEvent = ((HandsetTariffPriceCommissionCashBackListRetailCompletedEventHandler)(System.Delegate.Remove(this.HandsetTariffPriceCommissionCashBackListRetailCompletedEvent, value)));
            }
        }
        
        public event SaleHandsetTariffServiceProviderListCompletedEventHandler SaleHandsetTariffServiceProviderListCompleted {
            add {
                this.SaleHandsetTariffServiceProviderListCompletedEvent = ((SaleHandsetTariffServiceProviderListCompletedEventHandler)(System.Delegate.Combine(this.SaleHandsetTariffServiceProviderListCompletedEvent, value)));
            }
            remove {
                this.SaleHandsetTariffServiceProviderListCompletedEvent = ((SaleHandsetTariffServiceProviderListCompletedEventHandler)(System.Delegate.Remove(this.SaleHandsetTariffServiceProviderListCompletedEvent, value)));
            }
        }
        
        public event CheckSaleOrderAvailabilityCompletedEventHandler CheckSaleOrderAvailabilityCompleted {
            add {
                // The read, the Combine and the store are separate steps with no lock or
                // interlocked exchange. Code that subscribes from more than one thread at a time
                // must synchronize those calls itself.
                this.CheckSaleOrderAvailabilityCompletedEvent = ((CheckSaleOrderAvailabilityCompletedEventHandler)(System.Delegate.Combine(this.CheckSaleOrderAvailabilityCompletedEvent, value)));
            }
            remove {
                // Remove shares the same read-then-store sequence as add, so the same rule applies
                // to unsubscribing from several threads.
                this.CheckSaleOrderAvailabilityCompletedEvent = ((CheckSaleOrderAvailabilityCompletedEventHandler)(System.Delegate.Remove(this.CheckSaleOrderAvailabilityCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchCompletedEventHandler SaleOrderSearchCompleted {
            add {
                // A multicast delegate runs its handlers in the order they were added. If one
                // handler throws, the handlers after it in the list do not run for that
                // invocation.
                this.SaleOrderSearchCompletedEvent = ((SaleOrderSearchCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchCompletedEvent, value)));
            }
            remove {
                // Remove matches handlers by method and target. A new delegate built from the same
                // method on the same object removes the earlier one, but a separately written
                // anonymous method is a different method and does not match.
                this.SaleOrderSearchCompletedEvent = ((SaleOrderSearchCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchAltCompletedEventHandler SaleOrderSearchAltCompleted {
            add {
                this.SaleOrderSearchAltCompletedEvent = ((SaleOrderSearchAltCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchAltCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchAltCompletedEvent = ((SaleOrderSearchAltCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchAltCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchRetailCompletedEventHandler SaleOrderSearchRetailCompleted {
            add {
                this.SaleOrderSearchRetailCompletedEvent = ((SaleOrderSearchRetailCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchRetailCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchRetailCompletedEvent = ((SaleOrderSearchRetailCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchRetailCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForManagerCompletedEventHandler SaleOrderSearchForManagerCompleted {
            add {
                // Delegates are immutable, and each Combine or Remove stores a new instance. A
                // copy of the field taken before a change keeps the old list, which lets raising
                // code copy the field, test the copy for null and then invoke it.
                this.SaleOrderSearchForManagerCompletedEvent = ((SaleOrderSearchForManagerCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForManagerCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForManagerCompletedEvent = ((SaleOrderSearchForManagerCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForManagerCompletedEvent, value)));
            }
        }
        
        public event ReturnRejectItemsForManagerCompletedEventHandler ReturnRejectItemsForManagerCompleted {
            add {
                // The stored delegate keeps a reference to each handler's target object. A
                // subscriber, such as a form, therefore stays reachable for as long as this client
                // does, unless it unsubscribes.
                this.ReturnRejectItemsForManagerCompletedEvent = ((ReturnRejectItemsForManagerCompletedEventHandler)(System.Delegate.Combine(this.ReturnRejectItemsForManagerCompletedEvent, value)));
            }
            remove {
                this.ReturnRejectItemsForManagerCompletedEvent = ((ReturnRejectItemsForManagerCompletedEventHandler)(System.Delegate.Remove(this.ReturnRejectItemsForManagerCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForManagerByteCompletedEventHandler SaleOrderSearchForManagerByteCompleted {
            add {
                this.SaleOrderSearchForManagerByteCompletedEvent = ((SaleOrderSearchForManagerByteCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForManagerByteCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForManagerByteCompletedEvent = ((SaleOrderSearchForManagerByteCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForManagerByteCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForManagerWithTypeCompletedEventHandler SaleOrderSearchForManagerWithTypeCompleted {
            add {
                this.SaleOrderSearchForManagerWithTypeCompletedEvent = ((SaleOrderSearchForManagerWithTypeCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForManagerWithTypeCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForManagerWithTypeCompletedEvent = ((SaleOrderSearchForManagerWithTypeCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForManagerWithTypeCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForManagerByteWithTypeCompletedEventHandler SaleOrderSearchForManagerByteWithTypeCompleted {
            add {
                // Each add stores a single reference, the newly combined delegate. The previous
                // delegate is not changed, so a copy taken earlier keeps working as before.
                this.SaleOrderSearchForManagerByteWithTypeCompletedEvent = ((SaleOrderSearchForManagerByteWithTypeCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForManagerByteWithTypeCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForManagerByteWithTypeCompletedEvent = ((SaleOrderSearchForManagerByteWithTypeCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForManagerByteWithTypeCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForManagerImprovedCompletedEventHandler SaleOrderSearchForManagerImprovedCompleted {
            add {
                this.SaleOrderSearchForManagerImprovedCompletedEvent = ((SaleOrderSearchForManagerImprovedCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForManagerImprovedCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForManagerImprovedCompletedEvent = ((SaleOrderSearchForManagerImprovedCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForManagerImprovedCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForManagerImprovedByteCompletedEventHandler SaleOrderSearchForManagerImprovedByteCompleted {
            add {
                // If value is itself a multicast delegate, Combine appends all of its entries, in
                // their own order, after the existing list.
                this.SaleOrderSearchForManagerImprovedByteCompletedEvent = ((SaleOrderSearchForManagerImprovedByteCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForManagerImprovedByteCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForManagerImprovedByteCompletedEvent = ((SaleOrderSearchForManagerImprovedByteCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForManagerImprovedByteCompletedEvent, value)));
            }
        }
        
        public event SingleInvoiceSaleOrderSearchCompletedEventHandler SingleInvoiceSaleOrderSearchCompleted {
            add {
                // Calling Remove while the field is null returns null, so unsubscribing from an
                // event that has no handlers leaves the field null and does not throw.
                this.SingleInvoiceSaleOrderSearchCompletedEvent = ((SingleInvoiceSaleOrderSearchCompletedEventHandler)(System.Delegate.Combine(this.SingleInvoiceSaleOrderSearchCompletedEvent, value)));
            }
            remove {
                this.SingleInvoiceSaleOrderSearchCompletedEvent = ((SingleInvoiceSaleOrderSearchCompletedEventHandler)(System.Delegate.Remove(this.SingleInvoiceSaleOrderSearchCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchByteCompletedEventHandler SaleOrderSearchByteCompleted {
            add {
                this.SaleOrderSearchByteCompletedEvent = ((SaleOrderSearchByteCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchByteCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchByteCompletedEvent = ((SaleOrderSearchByteCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchByteCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchByteRetailCompletedEventHandler SaleOrderSearchByteRetailCompleted {
            add {
                // Combine only ever adds to the list; nothing here limits how many handlers may
                // subscribe. Subscribing the same handler on every search would make it run once
                // more on each later completion.
                this.SaleOrderSearchByteRetailCompletedEvent = ((SaleOrderSearchByteRetailCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchByteRetailCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchByteRetailCompletedEvent = ((SaleOrderSearchByteRetailCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchByteRetailCompletedEvent, value)));
            }
        }
        
        public event ReturnSaleOrderSearchByteRetailCompletedEventHandler ReturnSaleOrderSearchByteRetailCompleted {
            add {
                // Removing a multicast value takes out its entries only when they appear together
                // and in the same order in this list. Otherwise the list is left unchanged.
                this.ReturnSaleOrderSearchByteRetailCompletedEvent = ((ReturnSaleOrderSearchByteRetailCompletedEventHandler)(System.Delegate.Combine(this.ReturnSaleOrderSearchByteRetailCompletedEvent, value)));
            }
            remove {
                this.ReturnSaleOrderSearchByteRetailCompletedEvent = ((ReturnSaleOrderSearchByteRetailCompletedEventHandler)(System.Delegate.Remove(this.ReturnSaleOrderSearchByteRetailCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForCustomerCompletedEventHandler SaleOrderSearchForCustomerCompleted {
            add {
                this.SaleOrderSearchForCustomerCompletedEvent = ((SaleOrderSearchForCustomerCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForCustomerCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForCustomerCompletedEvent = ((SaleOrderSearchForCustomerCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForCustomerCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForCustomer1CompletedEventHandler SaleOrderSearchForCustomer1Completed {
            add {
                // Each accessor touches only its own field, so subscribers to one event are not
                // affected by subscribing to or unsubscribing from any other event.
                this.SaleOrderSearchForCustomer1CompletedEvent = ((SaleOrderSearchForCustomer1CompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForCustomer1CompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForCustomer1CompletedEvent = ((SaleOrderSearchForCustomer1CompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForCustomer1CompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForChannelCompletedEventHandler SaleOrderSearchForChannelCompleted {
            add {
                this.SaleOrderSearchForChannelCompletedEvent = ((SaleOrderSearchForChannelCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForChannelCompletedEvent, value)));
            }
            remove {
                // Unsubscribing inside a handler while the list is running does not change the
                // current invocation, because that invocation already holds the earlier delegate
                // instance. The change applies from the next raise.
                this.SaleOrderSearchForChannelCompletedEvent = ((SaleOrderSearchForChannelCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForChannelCompletedEvent, value)));
            }
        }
        
        public event SaleOrderSearchForCustomerWithNoteCompletedEventHandler SaleOrderSearchForCustomerWithNoteCompleted {
            add {
                // This is the last of the twenty-three events, and it follows the same pattern.
                // After the final handler is removed, the field is null and the event has no
                // subscribers.
                this.SaleOrderSearchForCustomerWithNoteCompletedEvent = ((SaleOrderSearchForCustomerWithNoteCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderSearchForCustomerWithNoteCompletedEvent, value)));
            }
            remove {
                this.SaleOrderSearchForCustomerWithNoteCompletedEvent = ((SaleOrderSearchForCustomerWithNoteCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderSearchForCustomerWithNoteCompletedEvent, value)));
            }
        }
    }
}
