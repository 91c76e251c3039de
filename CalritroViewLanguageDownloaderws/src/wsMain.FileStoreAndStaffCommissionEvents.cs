/*
 * Keeps, for each of twenty-five completion notifications of a SOAP web service client (the class
 * derives from SoapHttpClientProtocol), a private multicast delegate field and a public event
 * whose add and remove accessors edit that field by hand. Subscribing combines the caller's
 * handler into the field's invocation list, and unsubscribing removes it. Each change stores a new
 * delegate, because delegates are immutable. The fields start out null and return to null once
 * every handler is removed, so any code that raises one of these events has to check for null
 * first.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Each backing field below holds the whole invocation list for the event with the matching
        /// name, or null while nobody is subscribed. The fields are private, so outside code
        /// changes them only through the event accessors further down.
        /// </summary>
        private FulfilmentSaleRuleDatailInsertCompletedEventHandler FulfilmentSaleRuleDatailInsertCompletedEvent;
        private FulfilmentSaleRuleActiveListCompletedEventHandler FulfilmentSaleRuleActiveListCompletedEvent;
        private URUProfileRuleListCompletedEventHandler URUProfileRuleListCompletedEvent;
        private URUConnectionTypeListCompletedEventHandler URUConnectionTypeListCompletedEvent;
        private URUProfileRuleSetupSaveCompletedEventHandler URUProfileRuleSetupSaveCompletedEvent;
        private CommissionAccountableReportCompletedEventHandler CommissionAccountableReportCompletedEvent;
        private CheckCardNumberExistencyCompletedEventHandler CheckCardNumberExistencyCompletedEvent;
        private SaveCardNumberAccessLogCompletedEventHandler SaveCardNumberAccessLogCompletedEvent;
        private CreditCardAccessLogListCompletedEventHandler CreditCardAccessLogListCompletedEvent;
        private ReturnsDetailListCompletedEventHandler ReturnsDetailListCompletedEvent;
        private CustomerSearchAllCompletedEventHandler CustomerSearchAllCompletedEvent;
        private PaymentAllocationSaveCompletedEventHandler PaymentAllocationSaveCompletedEvent;
        private CheckCalriTroFileStoreExistsCompletedEventHandler CheckCalriTroFileStoreExistsCompletedEvent;
        private FileStoreSettingsListCompletedEventHandler FileStoreSettingsListCompletedEvent;
        private SaveCustomerCommunicationHistoryFileStoreJobCompletedEventHandler SaveCustomerCommunicationHistoryFileStoreJobCompletedEvent;
        private FileStoreSettingsSaveCompletedEventHandler FileStoreSettingsSaveCompletedEvent;
        private ProductStaffCommissionListCompletedEventHandler ProductStaffCommissionListCompletedEvent;
        private ProductStaffCommissionSaveCompletedEventHandler ProductStaffCommissionSaveCompletedEvent;
        private HandsetTariffStaffCommissionListCompletedEventHandler HandsetTariffStaffCommissionListCompletedEvent;
        private HandsetTariffStaffCommissionDetailListCompletedEventHandler HandsetTariffStaffCommissionDetailListCompletedEvent;
        private HandsetTariffStaffCommissionSaveCompletedEventHandler HandsetTariffStaffCommissionSaveCompletedEvent;
        private StaffCommissionDetailListCompletedEventHandler StaffCommissionDetailListCompletedEvent;
        private StaffCommissionDetailSaveCompletedEventHandler StaffCommissionDetailSaveCompletedEvent;
        private StaffCommissionGPBreakDownReportCompletedEventHandler StaffCommissionGPBreakDownReportCompletedEvent;
        private CalculateSaleOrderStaffCommissionCompletedEventHandler CalculateSaleOrderStaffCommissionCompletedEvent;
        /// <summary>
        /// Delegate.Combine returns Delegate, so the result is cast back to the handler type before
        /// it is assigned. Combining into a null field just yields the new handler, so the first
        /// subscription needs no special case.
        /// </summary>
        public event FulfilmentSaleRuleDatailInsertCompletedEventHandler FulfilmentSaleRuleDatailInsertCompleted {
            add {
                // Example: after handlers A and then B are added, the field holds the list [A, B].
                // Adding A again gives [A, B, A], and A then runs twice per raise.
                this.FulfilmentSaleRuleDatailInsertCompletedEvent = ((FulfilmentSaleRuleDatailInsertCompletedEventHandler)(System.Delegate.Combine(this.FulfilmentSaleRuleDatailInsertCompletedEvent, value)));
            }
            remove {
                // Delegate.Remove takes out the last matching occurrence, so removing A from [A,
                // B, A] leaves [A, B]. Removing a handler that was never added returns the field
                // unchanged.
                this.FulfilmentSaleRuleDatailInsertCompletedEvent = ((FulfilmentSaleRuleDatailInsertCompletedEventHandler)(System.Delegate.Remove(this.FulfilmentSaleRuleDatailInsertCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Each event is tied to its own field, and handlers on different events never share a
        /// list, so subscribing here does not affect FulfilmentSaleRuleDatailInsertCompleted.
        /// </summary>
        public event FulfilmentSaleRuleActiveListCompletedEventHandler FulfilmentSaleRuleActiveListCompleted {
            add {
                this.FulfilmentSaleRuleActiveListCompletedEvent = ((FulfilmentSaleRuleActiveListCompletedEventHandler)(System.Delegate.Combine(this.FulfilmentSaleRuleActiveListCompletedEvent, value)));
            }
            remove {
                // Removing the only remaining handler makes Delegate.Remove return null, which
                // puts the field back to its unsubscribed state.
                this.FulfilmentSaleRuleActiveListCompletedEvent = ((FulfilmentSaleRuleActiveListCompletedEventHandler)(System.Delegate.Remove(this.FulfilmentSaleRuleActiveListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Passing a null handler to add leaves the list as it was, because Combine with a null
        /// second argument returns the first argument.
        /// </summary>
        public event URUProfileRuleListCompletedEventHandler URUProfileRuleListCompleted {
            add {
                this.URUProfileRuleListCompletedEvent = ((URUProfileRuleListCompletedEventHandler)(System.Delegate.Combine(this.URUProfileRuleListCompletedEvent, value)));
            }
            remove {
                // A null handler passed to remove likewise changes nothing, because Remove returns
                // the source list when the value is null.
                this.URUProfileRuleListCompletedEvent = ((URUProfileRuleListCompletedEventHandler)(System.Delegate.Remove(this.URUProfileRuleListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Each add replaces the field with a newly built delegate rather than changing it, so a
        /// copy of the old list taken earlier keeps its old handlers.
        /// </summary>
        public event URUConnectionTypeListCompletedEventHandler URUConnectionTypeListCompleted {
            add {
                this.URUConnectionTypeListCompletedEvent = ((URUConnectionTypeListCompletedEventHandler)(System.Delegate.Combine(this.URUConnectionTypeListCompletedEvent, value)));
            }
            remove {
                // If the field is already null, Remove returns null and casting null to the
                // handler type succeeds, so unsubscribing with no subscribers does not throw.
                this.URUConnectionTypeListCompletedEvent = ((URUConnectionTypeListCompletedEventHandler)(System.Delegate.Remove(this.URUConnectionTypeListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Removal matches by delegate equality, meaning the same target object and method. An
        /// anonymous method written out again at the unsubscribe site is a different delegate and
        /// removes nothing.
        /// </summary>
        public event URUProfileRuleSetupSaveCompletedEventHandler URUProfileRuleSetupSaveCompleted {
            add {
                this.URUProfileRuleSetupSaveCompletedEvent = ((URUProfileRuleSetupSaveCompletedEventHandler)(System.Delegate.Combine(this.URUProfileRuleSetupSaveCompletedEvent, value)));
            }
            remove {
                this.URUProfileRuleSetupSaveCompletedEvent = ((URUProfileRuleSetupSaveCompletedEventHandler)(System.Delegate.Remove(this.URUProfileRuleSetupSaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Combine accepts a value that is itself multicast and appends its whole list in order.
        /// For example, field [A] plus value [B, C] becomes [A, B, C].
        /// </summary>
        public event CommissionAccountableReportCompletedEventHandler CommissionAccountableReportCompleted {
            add {
                this.CommissionAccountableReportCompletedEvent = ((CommissionAccountableReportCompletedEventHandler)(System.Delegate.Combine(this.CommissionAccountableReportCompletedEvent, value)));
            }
            remove {
                // Removing a multicast value [B, C] only matches a contiguous run of B then C in
                // the field. From [A, B, C] that leaves [A], but from [B, A, C] nothing is
                // removed.
                this.CommissionAccountableReportCompletedEvent = ((CommissionAccountableReportCompletedEventHandler)(System.Delegate.Remove(this.CommissionAccountableReportCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The field and the value are always of the same handler type here, so the
        /// ArgumentException that Combine raises for mismatched delegate types cannot occur.
        /// </summary>
        public event CheckCardNumberExistencyCompletedEventHandler CheckCardNumberExistencyCompleted {
            add {
                this.CheckCardNumberExistencyCompletedEvent = ((CheckCardNumberExistencyCompletedEventHandler)(System.Delegate.Combine(this.CheckCardNumberExistencyCompletedEvent, value)));
            }
            remove {
                this.CheckCardNumberExistencyCompletedEvent = ((CheckCardNumberExistencyCompletedEventHandler)(System.Delegate.Remove(this.CheckCardNumberExistencyCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// When the list is invoked, handlers run in the order they were added, so a handler added
        /// here later runs after the earlier ones.
        /// </summary>
        public event SaveCardNumberAccessLogCompletedEventHandler SaveCardNumberAccessLogCompleted {
            add {
                this.SaveCardNumberAccessLogCompletedEvent = ((SaveCardNumberAccessLogCompletedEventHandler)(System.Delegate.Combine(this.SaveCardNumberAccessLogCompletedEvent, value)));
            }
            remove {
                this.SaveCardNumberAccessLogCompletedEvent = ((SaveCardNumberAccessLogCompletedEventHandler)(System.Delegate.Remove(this.SaveCardNumberAccessLogCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Outside code sees only add and remove; from another class, the stored list cannot be
        /// read or invoked through the event name.
        /// </summary>
        public event CreditCardAccessLogListCompletedEventHandler CreditCardAccessLogListCompleted {
            add {
                this.CreditCardAccessLogListCompletedEvent = ((CreditCardAccessLogListCompletedEventHandler)(System.Delegate.Combine(this.CreditCardAccessLogListCompletedEvent, value)));
            }
            remove {
                this.CreditCardAccessLogListCompletedEvent = ((CreditCardAccessLogListCompletedEventHandler)(System.Delegate.Remove(this.CreditCardAccessLogListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// If a handler throws while the list is being invoked, the handlers after it do not run.
        /// Subscription order therefore matters when a handler may fail.
        /// </summary>
        public event ReturnsDetailListCompletedEventHandler ReturnsDetailListCompleted {
            add {
                this.ReturnsDetailListCompletedEvent = ((ReturnsDetailListCompletedEventHandler)(System.Delegate.Combine(this.ReturnsDetailListCompletedEvent, value)));
            }
            remove {
                this.ReturnsDetailListCompletedEvent = ((ReturnsDetailListCompletedEventHandler)(System.Delegate.Remove(this.ReturnsDetailListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Subscribing the same instance method of two different objects adds two separate entries,
        /// because delegate equality compares the target object as well as the method.
        /// </summary>
        public event CustomerSearchAllCompletedEventHandler CustomerSearchAllCompleted {
            add {
                this.CustomerSearchAllCompletedEvent = ((CustomerSearchAllCompletedEventHandler)(System.Delegate.Combine(this.CustomerSearchAllCompletedEvent, value)));
            }
            remove {
                this.CustomerSearchAllCompletedEvent = ((CustomerSearchAllCompletedEventHandler)(System.Delegate.Remove(this.CustomerSearchAllCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers that are static methods compare equal whenever they name the same method, so
        /// each remove with that method undoes one earlier add of it.
        /// </summary>
        public event PaymentAllocationSaveCompletedEventHandler PaymentAllocationSaveCompleted {
            add {
                this.PaymentAllocationSaveCompletedEvent = ((PaymentAllocationSaveCompletedEventHandler)(System.Delegate.Combine(this.PaymentAllocationSaveCompletedEvent, value)));
            }
            remove {
                this.PaymentAllocationSaveCompletedEvent = ((PaymentAllocationSaveCompletedEventHandler)(System.Delegate.Remove(this.PaymentAllocationSaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Renaming this public event breaks subscribers that refer to it by name, while the
        /// private backing field can be renamed freely as long as both accessors follow.
        /// </summary>
        public event CheckCalriTroFileStoreExistsCompletedEventHandler CheckCalriTroFileStoreExistsCompleted {
            add {
                this.CheckCalriTroFileStoreExistsCompletedEvent = ((CheckCalriTroFileStoreExistsCompletedEventHandler)(System.Delegate.Combine(this.CheckCalriTroFileStoreExistsCompletedEvent, value)));
            }
            remove {
                this.CheckCalriTroFileStoreExistsCompletedEvent = ((CheckCalriTroFileStoreExistsCompletedEventHandler)(System.Delegate.Remove(this.CheckCalriTroFileStoreExistsCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The field holds its subscribers strongly, so an object whose handler is still in the
        /// list stays reachable for as long as this client object does, until it unsubscribes.
        /// </summary>
        public event FileStoreSettingsListCompletedEventHandler FileStoreSettingsListCompleted {
            add {
                this.FileStoreSettingsListCompletedEvent = ((FileStoreSettingsListCompletedEventHandler)(System.Delegate.Combine(this.FileStoreSettingsListCompletedEvent, value)));
            }
            remove {
                this.FileStoreSettingsListCompletedEvent = ((FileStoreSettingsListCompletedEventHandler)(System.Delegate.Remove(this.FileStoreSettingsListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The same accessor body is repeated for every event with no shared helper, so changing
        /// how subscription behaves means editing every add and remove block alike.
        /// </summary>
        public event SaveCustomerCommunicationHistoryFileStoreJobCompletedEventHandler SaveCustomerCommunicationHistoryFileStoreJobCompleted {
            add {
                this.SaveCustomerCommunicationHistoryFileStoreJobCompletedEvent = ((SaveCustomerCommunicationHistoryFileStoreJobCompletedEventHandler)(System.Delegate.Combine(this.SaveCustomerCommunicationHistoryFileStoreJobCompletedEvent, value)));
            }
            remove {
                this.SaveCustomerCommunicationHistoryFileStoreJobCompletedEvent = ((SaveCustomerCommunicationHistoryFileStoreJobCompletedEventHandler)(System.Delegate.Remove(this.SaveCustomerCommunicationHistoryFileStoreJobCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Assigning the result back is what makes add take effect. Calling Combine without storing
        /// its return value would change nothing, since the existing delegate is never modified.
        /// </summary>
        public event FileStoreSettingsSaveCompletedEventHandler FileStoreSettingsSaveCompleted {
            add {
                this.FileStoreSettingsSaveCompletedEvent = ((FileStoreSettingsSaveCompletedEventHandler)(System.Delegate.Combine(this.FileStoreSettingsSaveCompletedEvent, value)));
            }
            remove {
                this.FileStoreSettingsSaveCompletedEvent = ((FileStoreSettingsSaveCompletedEventHandler)(System.Delegate.Remove(this.FileStoreSettingsSaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Each add is a single read of this one field, a combine, and a write back to the same
        /// field, with nothing else done in between.
        /// </summary>
        public event ProductStaffCommissionListCompletedEventHandler ProductStaffCommissionListCompleted {
            add {
                this.ProductStaffCommissionListCompletedEvent = ((ProductStaffCommissionListCompletedEventHandler)(System.Delegate.Combine(this.ProductStaffCommissionListCompletedEvent, value)));
            }
            remove {
                this.ProductStaffCommissionListCompletedEvent = ((ProductStaffCommissionListCompletedEventHandler)(System.Delegate.Remove(this.ProductStaffCommissionListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Removing a handler while the list is being invoked does not alter the list already
        /// running. It only affects the next raise, since a new delegate is stored.
        /// </summary>
        public event ProductStaffCommissionSaveCompletedEventHandler ProductStaffCommissionSaveCompleted {
            add {
                this.ProductStaffCommissionSaveCompletedEvent = ((ProductStaffCommissionSaveCompletedEventHandler)(System.Delegate.Combine(this.ProductStaffCommissionSaveCompletedEvent, value)));
            }
            remove {
                this.ProductStaffCommissionSaveCompletedEvent = ((ProductStaffCommissionSaveCompletedEventHandler)(System.Delegate.Remove(this.ProductStaffCommissionSaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Duplicates are kept rather than merged, so code that subscribes repeatedly without
        /// unsubscribing gets one more call per raise for each extra add.
        /// </summary>
        public event HandsetTariffStaffCommissionListCompletedEventHandler HandsetTariffStaffCommissionListCompleted {
            add {
                this.HandsetTariffStaffCommissionListCompletedEvent = ((HandsetTariffStaffCommissionListCompletedEventHandler)(System.Delegate.Combine(this.HandsetTariffStaffCommissionListCompletedEvent, value)));
            }
            remove {
                this.HandsetTariffStaffCommissionListCompletedEvent = ((HandsetTariffStaffCommissionListCompletedEventHandler)(System.Delegate.Remove(this.HandsetTariffStaffCommissionListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The detail list and plain list events have separate fields, so a handler waiting for
        /// HandsetTariffStaffCommissionListCompleted is not called for this one.
        /// </summary>
        public event HandsetTariffStaffCommissionDetailListCompletedEventHandler HandsetTariffStaffCommissionDetailListCompleted {
            add {
                this.HandsetTariffStaffCommissionDetailListCompletedEvent = ((HandsetTariffStaffCommissionDetailListCompletedEventHandler)(System.Delegate.Combine(this.HandsetTariffStaffCommissionDetailListCompletedEvent, value)));
            }
            remove {
                this.HandsetTariffStaffCommissionDetailListCompletedEvent = ((HandsetTariffStaffCommissionDetailListCompletedEventHandler)(System.Delegate.Remove(this.HandsetTariffStaffCommissionDetailListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Removing a handler that appears once leaves the other handlers in their original order.
        /// For example, [A, B, C] minus B gives [A, C].
        /// </summary>
        public event HandsetTariffStaffCommissionSaveCompletedEventHandler HandsetTariffStaffCommissionSaveCompleted {
            add {
                this.HandsetTariffStaffCommissionSaveCompletedEvent = ((HandsetTariffStaffCommissionSaveCompletedEventHandler)(System.Delegate.Combine(this.HandsetTariffStaffCommissionSaveCompletedEvent, value)));
            }
            remove {
                this.HandsetTariffStaffCommissionSaveCompletedEvent = ((HandsetTariffStaffCommissionSaveCompletedEventHandler)(System.Delegate.Remove(this.HandsetTariffStaffCommissionSaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The handler types differ between events, so a handler built for
        /// StaffCommissionDetailSaveCompleted cannot be attached here without a compile error.
        /// </summary>
        public event StaffCommissionDetailListCompletedEventHandler StaffCommissionDetailListCompleted {
            add {
                this.StaffCommissionDetailListCompletedEvent = ((StaffCommissionDetailListCompletedEventHandler)(System.Delegate.Combine(this.StaffCommissionDetailListCompletedEvent, value)));
            }
            remove {
                this.StaffCommissionDetailListCompletedEvent = ((StaffCommissionDetailListCompletedEventHandler)(System.Delegate.Remove(this.StaffCommissionDetailListCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// A field that removals have cleared back to null can be subscribed to again normally,
        /// because Combine treats the null as an empty list.
        /// </summary>
        public event StaffCommissionDetailSaveCompletedEventHandler StaffCommissionDetailSaveCompleted {
            add {
                this.StaffCommissionDetailSaveCompletedEvent = ((StaffCommissionDetailSaveCompletedEventHandler)(System.Delegate.Combine(this.StaffCommissionDetailSaveCompletedEvent, value)));
            }
            remove {
                this.StaffCommissionDetailSaveCompletedEvent = ((StaffCommissionDetailSaveCompletedEventHandler)(System.Delegate.Remove(this.StaffCommissionDetailSaveCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// Code raising this event can read the field once into a local and invoke that. The raise
        /// then stays consistent even if handlers are added or removed meanwhile, because a stored
        /// list never changes.
        /// </summary>
        public event StaffCommissionGPBreakDownReportCompletedEventHandler StaffCommissionGPBreakDownReportCompleted {
            add {
                this.StaffCommissionGPBreakDownReportCompletedEvent = ((StaffCommissionGPBreakDownReportCompletedEventHandler)(System.Delegate.Combine(this.StaffCommissionGPBreakDownReportCompletedEvent, value)));
            }
            remove {
                this.StaffCommissionGPBreakDownReportCompletedEvent = ((StaffCommissionGPBreakDownReportCompletedEventHandler)(System.Delegate.Remove(this.StaffCommissionGPBreakDownReportCompletedEvent, value)));
            }
        }
        
        /// <summary>
        /// The last event in the group follows the same rules: add appends to the list, remove
        /// drops the last matching entry, and a null field means there are no subscribers.
        /// </summary>
        public event CalculateSaleOrderStaffCommissionCompletedEventHandler CalculateSaleOrderStaffCommissionCompleted {
            add {
                this.CalculateSaleOrderStaffCommissionCompletedEvent = ((CalculateSaleOrderStaffCommissionCompletedEventHandler)(System.Delegate.Combine(this.CalculateSaleOrderStaffCommissionCompletedEvent, value)));
            }
            remove {
                this.CalculateSaleOrderStaffCommissionCompletedEvent = ((CalculateSaleOrderStaffCommissionCompletedEventHandler)(System.Delegate.Remove(this.CalculateSaleOrderStaffCommissionCompletedEvent, value)));
            }
        }
    }
}
