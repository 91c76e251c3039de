/*
 * Declares a set of completion events on the partial wsMain class, which derives from
 * SoapHttpClientProtocol. Each public event is backed by a private delegate field named after the
 * event with "Event" appended. Its add and remove accessors rebuild that field with
 * Delegate.Combine or Delegate.Remove, cast the result to the handler type and assign it straight
 * back. The accessors are the only shown code that writes these fields, so each field holds
 * exactly the handlers its accessors have built. Each pair of accessors touches only its own
 * field, so events share no state.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Serialization;
using System.Web.Services;
using System.Xml.Serialization;
using System.Web.Services.Protocols;
using System.Windows.Forms;

namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Holds the handlers of AddressSaveCompleted. It has no initializer, so it starts null,
        /// holds a single delegate after one add, and holds a multicast delegate after several.
        /// </summary>
        private AddressSaveCompletedEventHandler AddressSaveCompletedEvent;
        
        /// <summary>
        /// This field is kept apart from AddressSaveCompletedEvent. A handler added to
        /// AddressSaveWithOutCompleted is never part of the AddressSaveCompleted list, and the
        /// reverse also holds.
        /// </summary>
        private AddressSaveWithOutCompletedEventHandler AddressSaveWithOutCompletedEvent;
        
        private AddressTypeListCompletedEventHandler AddressTypeListCompletedEvent;
        
        private AddressTypeSaveCompletedEventHandler AddressTypeSaveCompletedEvent;
       
        private CustomerReturnPolicyListCompletedEventHandler CustomerReturnPolicyListCompletedEvent;
        
        private CustomerReturnPolicyUpdateCompletedEventHandler CustomerReturnPolicyUpdateCompletedEvent;
        
        /// <summary>
        /// Each backing field is named in its declaration, in the add body and in the remove body
        /// of its event. A rename has to change all three together.
        /// </summary>
        private WorkstationListByIDCompletedEventHandler WorkstationListByIDCompletedEvent;
        
        private WorkstationListCompletedEventHandler WorkstationListCompletedEvent;
        
        private WorkstationListBySiteCompletedEventHandler WorkstationListBySiteCompletedEvent;
        
        /// <summary>
        /// WorkstationSaveCompleted and SaveWorkstationCompleted are two distinct events with
        /// distinct fields and delegate types. Subscribing to one does not subscribe to the other.
        /// </summary>
        private WorkstationSaveCompletedEventHandler WorkstationSaveCompletedEvent;
        
        private SaveWorkstationCompletedEventHandler SaveWorkstationCompletedEvent;
        
        private WorkStationLabelPrinterSaveCompletedEventHandler WorkStationLabelPrinterSaveCompletedEvent;
        
        private WorkStationLabelPrinterListCompletedEventHandler WorkStationLabelPrinterListCompletedEvent;
        
        private ManufacturerListCompletedEventHandler ManufacturerListCompletedEvent;
        
        private ManufacturerSaveCompletedEventHandler ManufacturerSaveCompletedEvent;
        
        /// <summary>
        /// As with every field in this file, a null value here means no handler is attached to the
        /// matching event.
        /// </summary>
        private SiteLisenceListCompletedEventHandler SiteLisenceListCompletedEvent;
        
        private SiteLisenceSaveCompletedEventHandler SiteLisenceSaveCompletedEvent;
        
        private LatestLisenceInfoCompletedEventHandler LatestLisenceInfoCompletedEvent;
        
        private DiscountCategoryListCompletedEventHandler DiscountCategoryListCompletedEvent;

        private DiscountCategorySaveCompletedEventHandler DiscountCategorySaveCompletedEvent;
        
        /// <summary>
        /// The four sale order status fields that follow each serve one event, and no accessor
        /// reads a field other than its own.
        /// </summary>
        private SaleOrderStatusTypeListCompletedEventHandler SaleOrderStatusTypeListCompletedEvent;
        
        private SaleOrderStatusListCompletedEventHandler SaleOrderStatusListCompletedEvent;
        
        private SaleOrderStatusByCountrySelectCompletedEventHandler SaleOrderStatusByCountrySelectCompletedEvent;
        
        private SaleOrderStatusByCountryUpdateCompletedEventHandler SaleOrderStatusByCountryUpdateCompletedEvent;
        
        private SupplierContactListCompletedEventHandler SupplierContactListCompletedEvent;
        
        /// <summary>
        /// The delegate type of each field matches its event exactly, which is what lets the casts
        /// in the accessors succeed.
        /// </summary>
        private SupplierListForeBusinessProcessCompletedEventHandler SupplierListForeBusinessProcessCompletedEvent;

        /// <remarks/>
        public event AddressSaveCompletedEventHandler AddressSaveCompleted {
            // With no handler attached yet, Combine(null, h) returns h itself, so the first
            // subscription stores the handler unwrapped. A second one produces a two-entry
            // multicast delegate.
            add {
                // Combine returns System.Delegate, so the result is cast back to the handler type.
                // Both operands already have that type, so the cast cannot fail, and a null result
                // casts to null.
                this.AddressSaveCompletedEvent = ((AddressSaveCompletedEventHandler)(System.Delegate.Combine(this.AddressSaveCompletedEvent, value)));
            }
            // Delegate.Remove takes out only the last occurrence of value, so a handler added
            // twice is still attached once after one removal. For example, h1,h2,h1 minus h1
            // leaves h1,h2.
            remove {
                // Removing the only handler stores null. Removing one that is not attached returns
                // the current delegate, so the assignment writes back the value the field already
                // held.
                this.AddressSaveCompletedEvent = ((AddressSaveCompletedEventHandler)(System.Delegate.Remove(this.AddressSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event AddressSaveWithOutCompletedEventHandler AddressSaveWithOutCompleted {
            // Adding the same handler again appends a second copy, so after two adds of h the
            // field's invocation list is h,h.
            add {
                // Reading the field, combining and writing back all happen within this one
                // assignment statement, with no Interlocked call. The field ends up holding
                // whatever the last assignment to it stored.
                this.AddressSaveWithOutCompletedEvent = ((AddressSaveWithOutCompletedEventHandler)(System.Delegate.Combine(this.AddressSaveWithOutCompletedEvent, value)));
            }
            // Removal matches by delegate equality, meaning the same method and the same target.
            // Unsubscribing with a newly created delegate for the method that was added still
            // removes the earlier one.
            remove {
                this.AddressSaveWithOutCompletedEvent = ((AddressSaveWithOutCompletedEventHandler)(System.Delegate.Remove(this.AddressSaveWithOutCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event AddressTypeListCompletedEventHandler AddressTypeListCompleted {
            // Combine appends value after the existing list, so with h1 attached, adding h2 gives
            // the invocation order h1 then h2.
            add {
                this.AddressTypeListCompletedEvent = ((AddressTypeListCompletedEventHandler)(System.Delegate.Combine(this.AddressTypeListCompletedEvent, value)));
            }
            // Passing null leaves the field unchanged, since Remove(source, null) returns source.
            remove {
                this.AddressTypeListCompletedEvent = ((AddressTypeListCompletedEventHandler)(System.Delegate.Remove(this.AddressTypeListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event AddressTypeSaveCompletedEventHandler AddressTypeSaveCompleted {
            // Adding a multicast value appends its whole list, so h1 plus a delegate holding h2,h3
            // gives h1,h2,h3.
            add {
                this.AddressTypeSaveCompletedEvent = ((AddressTypeSaveCompletedEventHandler)(System.Delegate.Combine(this.AddressTypeSaveCompletedEvent, value)));
            }
            // A multicast value is removed only where its list appears as a contiguous run. From
            // h1,h2,h3, removing h2,h3 leaves h1, but removing h1,h3 changes nothing.
            remove {
                this.AddressTypeSaveCompletedEvent = ((AddressTypeSaveCompletedEventHandler)(System.Delegate.Remove(this.AddressTypeSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event CustomerReturnPolicyListCompletedEventHandler CustomerReturnPolicyListCompleted {
            // Adding null is a no-op, because Combine(current, null) returns current.
            add {
                this.CustomerReturnPolicyListCompletedEvent = ((CustomerReturnPolicyListCompletedEventHandler)(System.Delegate.Combine(this.CustomerReturnPolicyListCompletedEvent, value)));
            }
            remove {
                // Removing a delegate whose list equals the whole field leaves null. For example,
                // removing h1,h2 from h1,h2 gives null.
                this.CustomerReturnPolicyListCompletedEvent = ((CustomerReturnPolicyListCompletedEventHandler)(System.Delegate.Remove(this.CustomerReturnPolicyListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event CustomerReturnPolicyUpdateCompletedEventHandler CustomerReturnPolicyUpdateCompleted {
            add {
                this.CustomerReturnPolicyUpdateCompletedEvent = ((CustomerReturnPolicyUpdateCompletedEventHandler)(System.Delegate.Combine(this.CustomerReturnPolicyUpdateCompletedEvent, value)));
            }
            remove {
                this.CustomerReturnPolicyUpdateCompletedEvent = ((CustomerReturnPolicyUpdateCompletedEventHandler)(System.Delegate.Remove(this.CustomerReturnPolicyUpdateCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event WorkstationListByIDCompletedEventHandler WorkstationListByIDCompleted {
            // Delegates are immutable, so each add builds a new delegate and replaces the field. A
            // reference to the old delegate taken earlier keeps the old handler list.
            add {
                this.WorkstationListByIDCompletedEvent = ((WorkstationListByIDCompletedEventHandler)(System.Delegate.Combine(this.WorkstationListByIDCompletedEvent, value)));
            }
            remove {
                // One removal takes out one copy, so a handler added three times needs three
                // removals before it is gone.
                this.WorkstationListByIDCompletedEvent = ((WorkstationListByIDCompletedEventHandler)(System.Delegate.Remove(this.WorkstationListByIDCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event WorkstationListCompletedEventHandler WorkstationListCompleted {
            add {
                this.WorkstationListCompletedEvent = ((WorkstationListCompletedEventHandler)(System.Delegate.Combine(this.WorkstationListCompletedEvent, value)));
            }
            remove {
                this.WorkstationListCompletedEvent = ((WorkstationListCompletedEventHandler)(System.Delegate.Remove(this.WorkstationListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event WorkstationListBySiteCompletedEventHandler WorkstationListBySiteCompleted {
            // Combine and Remove throw ArgumentException when the operands' delegate types differ.
            // Here both are WorkstationListBySiteCompletedEventHandler, so that case cannot arise.
            add {
                this.WorkstationListBySiteCompletedEvent = ((WorkstationListBySiteCompletedEventHandler)(System.Delegate.Combine(this.WorkstationListBySiteCompletedEvent, value)));
            }
            remove {
                this.WorkstationListBySiteCompletedEvent = ((WorkstationListBySiteCompletedEventHandler)(System.Delegate.Remove(this.WorkstationListBySiteCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event WorkstationSaveCompletedEventHandler WorkstationSaveCompleted {
            // Every event in this file repeats this add and remove shape. A new event copies it
            // with the delegate type and the field name changed everywhere they appear.
            add {
                this.WorkstationSaveCompletedEvent = ((WorkstationSaveCompletedEventHandler)(System.Delegate.Combine(this.WorkstationSaveCompletedEvent, value)));
            }
            remove {
                this.WorkstationSaveCompletedEvent = ((WorkstationSaveCompletedEventHandler)(System.Delegate.Remove(this.WorkstationSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaveWorkstationCompletedEventHandler SaveWorkstationCompleted {
            // These accessors write SaveWorkstationCompletedEvent, not
            // WorkstationSaveCompletedEvent. The two similar names must stay paired with their own
            // events when edited.
            add {
                this.SaveWorkstationCompletedEvent = ((SaveWorkstationCompletedEventHandler)(System.Delegate.Combine(this.SaveWorkstationCompletedEvent, value)));
            }
            remove {
                this.SaveWorkstationCompletedEvent = ((SaveWorkstationCompletedEventHandler)(System.Delegate.Remove(this.SaveWorkstationCompletedEvent, value)));
            }
        }

        /// <remarks/>
        public event WorkStationLabelPrinterSaveCompletedEventHandler WorkStationLabelPrinterSaveCompleted {
            add {
                this.WorkStationLabelPrinterSaveCompletedEvent = ((WorkStationLabelPrinterSaveCompletedEventHandler)(System.Delegate.Combine(this.WorkStationLabelPrinterSaveCompletedEvent, value)));
            }
            remove {
                this.WorkStationLabelPrinterSaveCompletedEvent = ((WorkStationLabelPrinterSaveCompletedEventHandler)(System.Delegate.Remove(this.WorkStationLabelPrinterSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event WorkStationLabelPrinterListCompletedEventHandler WorkStationLabelPrinterListCompleted {
            // Handlers sit in the list in the order their subscriptions were combined. Removing
            // one from the middle, such as h2 from h1,h2,h3, keeps h1 before h3.
            add {
                this.WorkStationLabelPrinterListCompletedEvent = ((WorkStationLabelPrinterListCompletedEventHandler)(System.Delegate.Combine(this.WorkStationLabelPrinterListCompletedEvent, value)));
            }
            remove {
                this.WorkStationLabelPrinterListCompletedEvent = ((WorkStationLabelPrinterListCompletedEventHandler)(System.Delegate.Remove(this.WorkStationLabelPrinterListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event ManufacturerListCompletedEventHandler ManufacturerListCompleted {
            add {
                this.ManufacturerListCompletedEvent = ((ManufacturerListCompletedEventHandler)(System.Delegate.Combine(this.ManufacturerListCompletedEvent, value)));
            }
            remove {
                this.ManufacturerListCompletedEvent = ((ManufacturerListCompletedEventHandler)(System.Delegate.Remove(this.ManufacturerListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event ManufacturerSaveCompletedEventHandler ManufacturerSaveCompleted {
            add {
                this.ManufacturerSaveCompletedEvent = ((ManufacturerSaveCompletedEventHandler)(System.Delegate.Combine(this.ManufacturerSaveCompletedEvent, value)));
            }
            remove {
                this.ManufacturerSaveCompletedEvent = ((ManufacturerSaveCompletedEventHandler)(System.Delegate.Remove(this.ManufacturerSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SiteLisenceListCompletedEventHandler SiteLisenceListCompleted {
            add {
                this.SiteLisenceListCompletedEvent = ((SiteLisenceListCompletedEventHandler)(System.Delegate.Combine(this.SiteLisenceListCompletedEvent, value)));
            }
            remove {
                this.SiteLisenceListCompletedEvent = ((SiteLisenceListCompletedEventHandler)(System.Delegate.Remove(this.SiteLisenceListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SiteLisenceSaveCompletedEventHandler SiteLisenceSaveCompleted {
            add {
                this.SiteLisenceSaveCompletedEvent = ((SiteLisenceSaveCompletedEventHandler)(System.Delegate.Combine(this.SiteLisenceSaveCompletedEvent, value)));
            }
            remove {
                this.SiteLisenceSaveCompletedEvent = ((SiteLisenceSaveCompletedEventHandler)(System.Delegate.Remove(this.SiteLisenceSaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event LatestLisenceInfoCompletedEventHandler LatestLisenceInfoCompleted {
            // The field is replaced even when nothing changes, because the assignment always runs.
            // Adding null stores the same reference again.
            add {
                this.LatestLisenceInfoCompletedEvent = ((LatestLisenceInfoCompletedEventHandler)(System.Delegate.Combine(this.LatestLisenceInfoCompletedEvent, value)));
            }
            remove {
                this.LatestLisenceInfoCompletedEvent = ((LatestLisenceInfoCompletedEventHandler)(System.Delegate.Remove(this.LatestLisenceInfoCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event DiscountCategoryListCompletedEventHandler DiscountCategoryListCompleted {
            add {
                this.DiscountCategoryListCompletedEvent = ((DiscountCategoryListCompletedEventHandler)(System.Delegate.Combine(this.DiscountCategoryListCompletedEvent, value)));
            }
            remove {
                this.DiscountCategoryListCompletedEvent = ((DiscountCategoryListCompletedEventHandler)(System.Delegate.Remove(this.DiscountCategoryListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event DiscountCategorySaveCompletedEventHandler DiscountCategorySaveCompleted {
            add {
                this.DiscountCategorySaveCompletedEvent = ((DiscountCategorySaveCompletedEventHandler)(System.Delegate.Combine(this.DiscountCategorySaveCompletedEvent, value)));
            }
            remove {
                this.DiscountCategorySaveCompletedEvent = ((DiscountCategorySaveCompletedEventHandler)(System.Delegate.Remove(this.DiscountCategorySaveCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaleOrderStatusTypeListCompletedEventHandler SaleOrderStatusTypeListCompleted {
            add {
                this.SaleOrderStatusTypeListCompletedEvent = ((SaleOrderStatusTypeListCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderStatusTypeListCompletedEvent, value)));
            }
            remove {
                this.SaleOrderStatusTypeListCompletedEvent = ((SaleOrderStatusTypeListCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderStatusTypeListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaleOrderStatusListCompletedEventHandler SaleOrderStatusListCompleted {
            add {
                this.SaleOrderStatusListCompletedEvent = ((SaleOrderStatusListCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderStatusListCompletedEvent, value)));
            }
            remove {
                this.SaleOrderStatusListCompletedEvent = ((SaleOrderStatusListCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderStatusListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaleOrderStatusByCountrySelectCompletedEventHandler SaleOrderStatusByCountrySelectCompleted {
            // SaleOrderStatusByCountrySelectCompleted and SaleOrderStatusByCountryUpdateCompleted
            // have separate fields, so a handler must be attached to each event it should receive.
            add {
                this.SaleOrderStatusByCountrySelectCompletedEvent = ((SaleOrderStatusByCountrySelectCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderStatusByCountrySelectCompletedEvent, value)));
            }
            remove {
                this.SaleOrderStatusByCountrySelectCompletedEvent = ((SaleOrderStatusByCountrySelectCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderStatusByCountrySelectCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SaleOrderStatusByCountryUpdateCompletedEventHandler SaleOrderStatusByCountryUpdateCompleted {
            add {
                this.SaleOrderStatusByCountryUpdateCompletedEvent = ((SaleOrderStatusByCountryUpdateCompletedEventHandler)(System.Delegate.Combine(this.SaleOrderStatusByCountryUpdateCompletedEvent, value)));
            }
            remove {
                this.SaleOrderStatusByCountryUpdateCompletedEvent = ((SaleOrderStatusByCountryUpdateCompletedEventHandler)(System.Delegate.Remove(this.SaleOrderStatusByCountryUpdateCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SupplierContactListCompletedEventHandler SupplierContactListCompleted {
            add {
                this.SupplierContactListCompletedEvent = ((SupplierContactListCompletedEventHandler)(System.Delegate.Combine(this.SupplierContactListCompletedEvent, value)));
            }
            remove {
                this.SupplierContactListCompletedEvent = ((SupplierContactListCompletedEventHandler)(System.Delegate.Remove(this.SupplierContactListCompletedEvent, value)));
            }
        }
        
        /// <remarks/>
        public event SupplierListForeBusinessProcessCompletedEventHandler SupplierListForeBusinessProcessCompleted {
            // The last event in this file follows the same pattern, combining into and assigning
            // to SupplierListForeBusinessProcessCompletedEvent.
            add {
                this.SupplierListForeBusinessProcessCompletedEvent = ((SupplierListForeBusinessProcessCompletedEventHandler)(System.Delegate.Combine(this.SupplierListForeBusinessProcessCompletedEvent, value)));
            }
            remove {
                // Removing from a null field does nothing, because Remove(null, value) returns
                // null and the field stays null.
                this.SupplierListForeBusinessProcessCompletedEvent = ((SupplierListForeBusinessProcessCompletedEventHandler)(System.Delegate.Remove(this.SupplierListForeBusinessProcessCompletedEvent, value)));
            }
        }
    }
}
#pragma warning restore 1591
