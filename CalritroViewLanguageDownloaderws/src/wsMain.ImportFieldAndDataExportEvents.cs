#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Invocation list behind UserAuthenticateCompleted; it is null while no handler is
        /// subscribed and returns to null when the last one is removed.
        /// </summary>
        private UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEvent;
        
        /// <summary>
        /// Backing delegate for GPbyTariffCategoryReportCompleted, replaced as a whole on every
        /// change because delegate instances cannot be edited in place.
        /// </summary>
        private GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEvent;
        
        /// <summary>
        /// Handlers for ImportFieldListCompleted in subscription order; a handler subscribed twice
        /// is held twice.
        /// </summary>
        private ImportFieldListCompletedEventHandler ImportFieldListCompletedEvent;
        
        /// <summary>
        /// Changed only by reference swaps through CompareExchange in the
        /// ImportFieldConfigurationListCompleted accessors, never by plain assignment.
        /// </summary>
        private ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEvent;
        
        /// <summary>
        /// Backing store for ImportFieldMappingGetCompleted; its value is whatever the last
        /// successful exchange in the accessors published.
        /// </summary>
        private ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEvent;
        
        /// <summary>
        /// Shared across threads for ImportFieldMappingSaveCompleted; concurrent += and -= calls
        /// are ordered by the retry loops that swap this single reference.
        /// </summary>
        private ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEvent;
        
        /// <summary>
        /// Null-or-multicast delegate for ImportFieldAuditSaveCompleted; Delegate.Combine treats a
        /// null snapshot as an empty list.
        /// </summary>
        private ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEvent;
        
        /// <summary>
        /// Invocation list for ImportAndSaveCustmorAddressCompleted, kept private so outside code
        /// reaches it only through the event's add and remove.
        /// </summary>
        private ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEvent;
        
        /// <summary>
        /// DepartmentListCompleted handlers; each add grows this list by the invocation count of
        /// value, and each matching remove shrinks it.
        /// </summary>
        private DepartmentListCompletedEventHandler DepartmentListCompletedEvent;
        
        /// <summary>
        /// Backing delegate of ProductCategoryListByProductTypeCompleted, compared by reference,
        /// not by content, in the accessor loops.
        /// </summary>
        private ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEvent;
        
        /// <summary>
        /// ExportDataCommandListCompleted handler list; unsubscribing a handler that is not in it
        /// leaves this reference unchanged.
        /// </summary>
        private ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEvent;
        
        /// <summary>
        /// Backing delegate for ExportDataParamListCompleted; it starts null because it has no
        /// initializer.
        /// </summary>
        private ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEvent;
        
        /// <summary>
        /// Current subscribers of ExportDataParamSelectCompleted, published by a single reference
        /// write, so a reader sees either the old list or the new one, never a partial one.
        /// </summary>
        private ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEvent;
        
        /// <summary>
        /// Backing field of ExportDataParamTypeListCompleted, typed as the delegate the event
        /// exposes, so the Combine and Remove results only need a cast back.
        /// </summary>
        private ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEvent;
        
        /// <summary>
        /// ExportDataCommandSaveCompleted subscribers; their order here is the order in which they
        /// would run when the delegate is invoked.
        /// </summary>
        private ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEvent;
        
        /// <summary>
        /// Holds the ExportDataAuditDetailSaveCompleted list; a null value means no subscribers.
        /// </summary>
        private ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEvent;
        
        /// <summary>
        /// GetExportedDataCompleted handler list, swapped atomically by the accessors below.
        /// </summary>
        private GetExportedDataCompletedEventHandler GetExportedDataCompletedEvent;
        
        /// <summary>
        /// Backing delegate of GetExportedDataCompressedCompleted; any code that invokes it has to
        /// check for null first.
        /// </summary>
        private GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEvent;
        
        /// <summary>
        /// ExportDataLookupsListCompleted subscribers, rebuilt as a new delegate on each add or
        /// remove.
        /// </summary>
        private ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEvent;
        
        /// <summary>
        /// Invocation list for NetworkIntegrationLogSaveCompleted; duplicate subscriptions remain
        /// as separate entries.
        /// </summary>
        private NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEvent;
        
        /// <summary>
        /// Backing field for EPaymentIntegrationLogSaveCompleted, written only through the
        /// compare-and-swap loops.
        /// </summary>
        private EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEvent;
        
        /// <summary>
        /// EPaymentIntegrationSaveCompleted handlers; the field returns to null when the last one
        /// is removed.
        /// </summary>
        private EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEvent;
        
        /// <summary>
        /// Backing delegate for EPaymentIntegrationGetCompleted, with one reference shared by every
        /// thread that subscribes.
        /// </summary>
        private EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEvent;
        
        /// <summary>
        /// DespatchDetailBySaleOrderIDCompleted handler list, replaced atomically on each change.
        /// </summary>
        private DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEvent;
        
        /// <summary>
        /// Backing delegate for ChangePasswordCompleted; it is null until the first handler is
        /// added.
        /// </summary>
        private ChangePasswordCompletedEventHandler ChangePasswordCompletedEvent;
        
        /// <summary>
        /// Invocation list for GetNetworkIntegratePasswordCompleted, the last of the backing fields
        /// and updated the same way as the others.
        /// </summary>
        private GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEvent;
        /// <remarks/>
        public event UserAuthenticateCompletedEventHandler UserAuthenticateCompleted {
            // Appends value with an optimistic retry loop: snapshot the field, build the combined
            // delegate, and swap it in only if the field still holds the snapshot. With no
            // contention the loop body runs once.
            add {
                // This first read of the shared field is the comparand for the first
                // CompareExchange attempt.
                UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEventHandler1 = UserAuthenticateCompletedEvent;
                UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEventHandler2;
                do {
                    UserAuthenticateCompletedEventHandler2 = UserAuthenticateCompletedEventHandler1;
                    UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEventHandler3 = ((UserAuthenticateCompletedEventHandler)(System.Delegate.Combine(UserAuthenticateCompletedEventHandler2, value)));
                    // CompareExchange stores the new list only if the field still equals the
                    // snapshot, and it always returns what the field held, which becomes the next
                    // snapshot if the loop runs again.
                    UserAuthenticateCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<UserAuthenticateCompletedEventHandler>(ref UserAuthenticateCompletedEvent, UserAuthenticateCompletedEventHandler3, UserAuthenticateCompletedEventHandler2);
                }
                    while ((object)UserAuthenticateCompletedEventHandler1 != (object)UserAuthenticateCompletedEventHandler2);
            }
            // Works like the add accessor but uses Delegate.Remove, so a subscribe that another
            // thread publishes at the same moment is not overwritten by this unsubscribe.
            remove {
                UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEventHandler1 = UserAuthenticateCompletedEvent;
                UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEventHandler2;
                do {
                    UserAuthenticateCompletedEventHandler2 = UserAuthenticateCompletedEventHandler1;
                    // Delegate.Remove drops the last occurrence of the invocation list of value;
                    // if that leaves nothing it returns null, which resets the field to its
                    // starting state.
                    UserAuthenticateCompletedEventHandler UserAuthenticateCompletedEventHandler3 = ((UserAuthenticateCompletedEventHandler)(System.Delegate.Remove(UserAuthenticateCompletedEventHandler2, value)));
                    UserAuthenticateCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<UserAuthenticateCompletedEventHandler>(ref UserAuthenticateCompletedEvent, UserAuthenticateCompletedEventHandler3, UserAuthenticateCompletedEventHandler2);
                }
                    while ((object)UserAuthenticateCompletedEventHandler1 != (object)UserAuthenticateCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompleted {
            // Worked case: the list holds [A, B] and this call adds C. If another thread publishes
            // [A, B, D] first, CompareExchange returns [A, B, D], which differs from the snapshot
            // [A, B], so the loop repeats and finally stores [A, B, D, C].
            add {
                GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEventHandler1 = GPbyTariffCategoryReportCompletedEvent;
                GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEventHandler2;
                do {
                    GPbyTariffCategoryReportCompletedEventHandler2 = GPbyTariffCategoryReportCompletedEventHandler1;
                    // Combine builds a fresh delegate; with a null snapshot it returns value
                    // itself, so the first subscriber becomes the whole list.
                    GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEventHandler3 = ((GPbyTariffCategoryReportCompletedEventHandler)(System.Delegate.Combine(GPbyTariffCategoryReportCompletedEventHandler2, value)));
                    GPbyTariffCategoryReportCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GPbyTariffCategoryReportCompletedEventHandler>(ref GPbyTariffCategoryReportCompletedEvent, GPbyTariffCategoryReportCompletedEventHandler3, GPbyTariffCategoryReportCompletedEventHandler2);
                }
                    while ((object)GPbyTariffCategoryReportCompletedEventHandler1 != (object)GPbyTariffCategoryReportCompletedEventHandler2);
            }
            // Removing a handler that was never added makes Delegate.Remove return the snapshot
            // unchanged; CompareExchange writes back the same reference and the loop ends after
            // one pass.
            remove {
                GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEventHandler1 = GPbyTariffCategoryReportCompletedEvent;
                GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEventHandler2;
                do {
                    GPbyTariffCategoryReportCompletedEventHandler2 = GPbyTariffCategoryReportCompletedEventHandler1;
                    GPbyTariffCategoryReportCompletedEventHandler GPbyTariffCategoryReportCompletedEventHandler3 = ((GPbyTariffCategoryReportCompletedEventHandler)(System.Delegate.Remove(GPbyTariffCategoryReportCompletedEventHandler2, value)));
                    GPbyTariffCategoryReportCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GPbyTariffCategoryReportCompletedEventHandler>(ref GPbyTariffCategoryReportCompletedEvent, GPbyTariffCategoryReportCompletedEventHandler3, GPbyTariffCategoryReportCompletedEventHandler2);
                }
                    while ((object)GPbyTariffCategoryReportCompletedEventHandler1 != (object)GPbyTariffCategoryReportCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ImportFieldListCompletedEventHandler ImportFieldListCompleted {
            // The loop test casts both sides to object to compare references. CompareExchange
            // decides by reference, and the delegate equality operator compares contents, so a
            // failed exchange against a list with equal content would otherwise end the loop
            // without storing value.
            add {
                ImportFieldListCompletedEventHandler ImportFieldListCompletedEventHandler1 = ImportFieldListCompletedEvent;
                ImportFieldListCompletedEventHandler ImportFieldListCompletedEventHandler2;
                do {
                    ImportFieldListCompletedEventHandler2 = ImportFieldListCompletedEventHandler1;
                    // If value is null, Combine returns the snapshot itself, so the exchange
                    // stores the same reference and the list is unchanged.
                    ImportFieldListCompletedEventHandler ImportFieldListCompletedEventHandler3 = ((ImportFieldListCompletedEventHandler)(System.Delegate.Combine(ImportFieldListCompletedEventHandler2, value)));
                    ImportFieldListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldListCompletedEventHandler>(ref ImportFieldListCompletedEvent, ImportFieldListCompletedEventHandler3, ImportFieldListCompletedEventHandler2);
                }
                    while ((object)ImportFieldListCompletedEventHandler1 != (object)ImportFieldListCompletedEventHandler2);
            }
            // If one thread unsubscribes while another subscribes, each retries against the list
            // the other published, so both changes survive whichever exchange wins first.
            remove {
                ImportFieldListCompletedEventHandler ImportFieldListCompletedEventHandler1 = ImportFieldListCompletedEvent;
                ImportFieldListCompletedEventHandler ImportFieldListCompletedEventHandler2;
                do {
                    ImportFieldListCompletedEventHandler2 = ImportFieldListCompletedEventHandler1;
                    ImportFieldListCompletedEventHandler ImportFieldListCompletedEventHandler3 = ((ImportFieldListCompletedEventHandler)(System.Delegate.Remove(ImportFieldListCompletedEventHandler2, value)));
                    ImportFieldListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldListCompletedEventHandler>(ref ImportFieldListCompletedEvent, ImportFieldListCompletedEventHandler3, ImportFieldListCompletedEventHandler2);
                }
                    while ((object)ImportFieldListCompletedEventHandler1 != (object)ImportFieldListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompleted {
            // Subscribing the same handler twice adds it twice; Combine appends at the end, so the
            // list keeps the order of the add calls.
            add {
                // A stale first read only costs an extra pass, because CompareExchange compares
                // against the live field and hands back its current value.
                ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEventHandler1 = ImportFieldConfigurationListCompletedEvent;
                ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEventHandler2;
                do {
                    ImportFieldConfigurationListCompletedEventHandler2 = ImportFieldConfigurationListCompletedEventHandler1;
                    ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEventHandler3 = ((ImportFieldConfigurationListCompletedEventHandler)(System.Delegate.Combine(ImportFieldConfigurationListCompletedEventHandler2, value)));
                    // The generic CompareExchange<T> accepts this delegate type because delegates
                    // are reference types, which meets its class constraint.
                    ImportFieldConfigurationListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldConfigurationListCompletedEventHandler>(ref ImportFieldConfigurationListCompletedEvent, ImportFieldConfigurationListCompletedEventHandler3, ImportFieldConfigurationListCompletedEventHandler2);
                }
                    while ((object)ImportFieldConfigurationListCompletedEventHandler1 != (object)ImportFieldConfigurationListCompletedEventHandler2);
            }
            // Starting from [A, A], removing A once yields [A]; a second remove is needed before
            // the field goes back to null.
            remove {
                ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEventHandler1 = ImportFieldConfigurationListCompletedEvent;
                ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEventHandler2;
                do {
                    ImportFieldConfigurationListCompletedEventHandler2 = ImportFieldConfigurationListCompletedEventHandler1;
                    ImportFieldConfigurationListCompletedEventHandler ImportFieldConfigurationListCompletedEventHandler3 = ((ImportFieldConfigurationListCompletedEventHandler)(System.Delegate.Remove(ImportFieldConfigurationListCompletedEventHandler2, value)));
                    ImportFieldConfigurationListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldConfigurationListCompletedEventHandler>(ref ImportFieldConfigurationListCompletedEvent, ImportFieldConfigurationListCompletedEventHandler3, ImportFieldConfigurationListCompletedEventHandler2);
                }
                    while ((object)ImportFieldConfigurationListCompletedEventHandler1 != (object)ImportFieldConfigurationListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompleted {
            // The local ending in 1 carries the latest observed field value, the one ending in 2
            // the snapshot for this attempt, and the one ending in 3 the candidate list; only the
            // candidate is ever written to the field.
            add {
                ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEventHandler1 = ImportFieldMappingGetCompletedEvent;
                ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEventHandler2;
                // The do-while shape guarantees at least one attempt, and the snapshot is
                // refreshed from the returned value at the top of each pass.
                do {
                    ImportFieldMappingGetCompletedEventHandler2 = ImportFieldMappingGetCompletedEventHandler1;
                    ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEventHandler3 = ((ImportFieldMappingGetCompletedEventHandler)(System.Delegate.Combine(ImportFieldMappingGetCompletedEventHandler2, value)));
                    ImportFieldMappingGetCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldMappingGetCompletedEventHandler>(ref ImportFieldMappingGetCompletedEvent, ImportFieldMappingGetCompletedEventHandler3, ImportFieldMappingGetCompletedEventHandler2);
                }
                    while ((object)ImportFieldMappingGetCompletedEventHandler1 != (object)ImportFieldMappingGetCompletedEventHandler2);
            }
            // No lock is taken, so an unsubscribe never blocks; under heavy contention it may take
            // several passes, each rebuilding the reduced list from the newest snapshot.
            remove {
                ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEventHandler1 = ImportFieldMappingGetCompletedEvent;
                ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEventHandler2;
                do {
                    ImportFieldMappingGetCompletedEventHandler2 = ImportFieldMappingGetCompletedEventHandler1;
                    // Remove matches entries by target and method, so a separate delegate instance
                    // that wraps the same method on the same object still removes the subscribed
                    // entry.
                    ImportFieldMappingGetCompletedEventHandler ImportFieldMappingGetCompletedEventHandler3 = ((ImportFieldMappingGetCompletedEventHandler)(System.Delegate.Remove(ImportFieldMappingGetCompletedEventHandler2, value)));
                    ImportFieldMappingGetCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldMappingGetCompletedEventHandler>(ref ImportFieldMappingGetCompletedEvent, ImportFieldMappingGetCompletedEventHandler3, ImportFieldMappingGetCompletedEventHandler2);
                }
                    while ((object)ImportFieldMappingGetCompletedEventHandler1 != (object)ImportFieldMappingGetCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompleted {
            // The compiler routes += and -= on ImportFieldMappingSaveCompleted to these accessors,
            // so every subscription change for this event passes through the loop below.
            add {
                ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEventHandler1 = ImportFieldMappingSaveCompletedEvent;
                ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEventHandler2;
                do {
                    ImportFieldMappingSaveCompletedEventHandler2 = ImportFieldMappingSaveCompletedEventHandler1;
                    // The candidate is computed from the snapshot, not from the field, so a change
                    // made by another thread during this step is caught by the exchange that
                    // follows.
                    ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEventHandler3 = ((ImportFieldMappingSaveCompletedEventHandler)(System.Delegate.Combine(ImportFieldMappingSaveCompletedEventHandler2, value)));
                    ImportFieldMappingSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldMappingSaveCompletedEventHandler>(ref ImportFieldMappingSaveCompletedEvent, ImportFieldMappingSaveCompletedEventHandler3, ImportFieldMappingSaveCompletedEventHandler2);
                }
                    while ((object)ImportFieldMappingSaveCompletedEventHandler1 != (object)ImportFieldMappingSaveCompletedEventHandler2);
            }
            // Unsubscribing from an empty list is harmless: Remove on a null snapshot returns
            // null, the exchange succeeds at once, and the field stays null.
            remove {
                ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEventHandler1 = ImportFieldMappingSaveCompletedEvent;
                ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEventHandler2;
                do {
                    ImportFieldMappingSaveCompletedEventHandler2 = ImportFieldMappingSaveCompletedEventHandler1;
                    // Removing a multicast value such as [B, C] from [A, B, C] takes out that
                    // contiguous run and leaves [A]; if the run does not appear contiguously,
                    // nothing is removed.
                    ImportFieldMappingSaveCompletedEventHandler ImportFieldMappingSaveCompletedEventHandler3 = ((ImportFieldMappingSaveCompletedEventHandler)(System.Delegate.Remove(ImportFieldMappingSaveCompletedEventHandler2, value)));
                    ImportFieldMappingSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldMappingSaveCompletedEventHandler>(ref ImportFieldMappingSaveCompletedEvent, ImportFieldMappingSaveCompletedEventHandler3, ImportFieldMappingSaveCompletedEventHandler2);
                }
                    while ((object)ImportFieldMappingSaveCompletedEventHandler1 != (object)ImportFieldMappingSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompleted {
            // Each pass either publishes the combined list or learns the field's current value;
            // the loop stops only after its own exchange has succeeded.
            add {
                ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEventHandler1 = ImportFieldAuditSaveCompletedEvent;
                ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEventHandler2;
                do {
                    ImportFieldAuditSaveCompletedEventHandler2 = ImportFieldAuditSaveCompletedEventHandler1;
                    ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEventHandler3 = ((ImportFieldAuditSaveCompletedEventHandler)(System.Delegate.Combine(ImportFieldAuditSaveCompletedEventHandler2, value)));
                    // On success the returned value equals the snapshot by reference, which is
                    // exactly the condition that ends the loop below.
                    ImportFieldAuditSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldAuditSaveCompletedEventHandler>(ref ImportFieldAuditSaveCompletedEvent, ImportFieldAuditSaveCompletedEventHandler3, ImportFieldAuditSaveCompletedEventHandler2);
                }
                    while ((object)ImportFieldAuditSaveCompletedEventHandler1 != (object)ImportFieldAuditSaveCompletedEventHandler2);
            }
            // This accessor and its add counterpart change ImportFieldAuditSaveCompletedEvent only
            // through CompareExchange, which is why neither of them needs a lock.
            remove {
                ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEventHandler1 = ImportFieldAuditSaveCompletedEvent;
                ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEventHandler2;
                do {
                    ImportFieldAuditSaveCompletedEventHandler2 = ImportFieldAuditSaveCompletedEventHandler1;
                    // The cast back from Delegate is needed because Remove returns the base type;
                    // a null result passes through the cast unchanged.
                    ImportFieldAuditSaveCompletedEventHandler ImportFieldAuditSaveCompletedEventHandler3 = ((ImportFieldAuditSaveCompletedEventHandler)(System.Delegate.Remove(ImportFieldAuditSaveCompletedEventHandler2, value)));
                    ImportFieldAuditSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportFieldAuditSaveCompletedEventHandler>(ref ImportFieldAuditSaveCompletedEvent, ImportFieldAuditSaveCompletedEventHandler3, ImportFieldAuditSaveCompletedEventHandler2);
                }
                    while ((object)ImportFieldAuditSaveCompletedEventHandler1 != (object)ImportFieldAuditSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompleted {
            // Adding a multicast value such as [X, Y] appends both entries in order, so the list
            // grows by the invocation count of value, not by one.
            add {
                ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEventHandler1 = ImportAndSaveCustmorAddressCompletedEvent;
                ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEventHandler2;
                do {
                    ImportAndSaveCustmorAddressCompletedEventHandler2 = ImportAndSaveCustmorAddressCompletedEventHandler1;
                    ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEventHandler3 = ((ImportAndSaveCustmorAddressCompletedEventHandler)(System.Delegate.Combine(ImportAndSaveCustmorAddressCompletedEventHandler2, value)));
                    // If another thread has removed a handler since the snapshot, this exchange
                    // fails and the retry combines value with the reduced list rather than
                    // restoring the removed handler.
                    ImportAndSaveCustmorAddressCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportAndSaveCustmorAddressCompletedEventHandler>(ref ImportAndSaveCustmorAddressCompletedEvent, ImportAndSaveCustmorAddressCompletedEventHandler3, ImportAndSaveCustmorAddressCompletedEventHandler2);
                }
                    while ((object)ImportAndSaveCustmorAddressCompletedEventHandler1 != (object)ImportAndSaveCustmorAddressCompletedEventHandler2);
            }
            // The unsubscribe loop has the same shape as the subscribe loop; only the Combine call
            // is replaced by Remove.
            remove {
                ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEventHandler1 = ImportAndSaveCustmorAddressCompletedEvent;
                ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEventHandler2;
                do {
                    ImportAndSaveCustmorAddressCompletedEventHandler2 = ImportAndSaveCustmorAddressCompletedEventHandler1;
                    // With [A, B, A] and value A, the last A is removed, giving [A, B]; the
                    // earlier occurrence stays.
                    ImportAndSaveCustmorAddressCompletedEventHandler ImportAndSaveCustmorAddressCompletedEventHandler3 = ((ImportAndSaveCustmorAddressCompletedEventHandler)(System.Delegate.Remove(ImportAndSaveCustmorAddressCompletedEventHandler2, value)));
                    ImportAndSaveCustmorAddressCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ImportAndSaveCustmorAddressCompletedEventHandler>(ref ImportAndSaveCustmorAddressCompletedEvent, ImportAndSaveCustmorAddressCompletedEventHandler3, ImportAndSaveCustmorAddressCompletedEventHandler2);
                }
                    while ((object)ImportAndSaveCustmorAddressCompletedEventHandler1 != (object)ImportAndSaveCustmorAddressCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event DepartmentListCompletedEventHandler DepartmentListCompleted {
            // Example with no contention: the field is null, value is H, Combine returns H,
            // CompareExchange stores H and returns null, which equals the snapshot, so the loop
            // exits after one pass.
            add {
                DepartmentListCompletedEventHandler DepartmentListCompletedEventHandler1 = DepartmentListCompletedEvent;
                DepartmentListCompletedEventHandler DepartmentListCompletedEventHandler2;
                do {
                    DepartmentListCompletedEventHandler2 = DepartmentListCompletedEventHandler1;
                    DepartmentListCompletedEventHandler DepartmentListCompletedEventHandler3 = ((DepartmentListCompletedEventHandler)(System.Delegate.Combine(DepartmentListCompletedEventHandler2, value)));
                    // The ref argument makes CompareExchange read and conditionally write the
                    // field in one atomic step.
                    DepartmentListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<DepartmentListCompletedEventHandler>(ref DepartmentListCompletedEvent, DepartmentListCompletedEventHandler3, DepartmentListCompletedEventHandler2);
                }
                    while ((object)DepartmentListCompletedEventHandler1 != (object)DepartmentListCompletedEventHandler2);
            }
            // An unsubscribe that races with another unsubscribe of the same handler ends with one
            // fewer copy per call; when only one copy exists, the second call finds nothing and
            // leaves the list as is.
            remove {
                DepartmentListCompletedEventHandler DepartmentListCompletedEventHandler1 = DepartmentListCompletedEvent;
                DepartmentListCompletedEventHandler DepartmentListCompletedEventHandler2;
                do {
                    DepartmentListCompletedEventHandler2 = DepartmentListCompletedEventHandler1;
                    DepartmentListCompletedEventHandler DepartmentListCompletedEventHandler3 = ((DepartmentListCompletedEventHandler)(System.Delegate.Remove(DepartmentListCompletedEventHandler2, value)));
                    DepartmentListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<DepartmentListCompletedEventHandler>(ref DepartmentListCompletedEvent, DepartmentListCompletedEventHandler3, DepartmentListCompletedEventHandler2);
                }
                    while ((object)DepartmentListCompletedEventHandler1 != (object)DepartmentListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompleted {
            // Each successful pass publishes a delegate built from the exact list it replaced, so
            // no subscription made by another thread can be dropped.
            add {
                ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEventHandler1 = ProductCategoryListByProductTypeCompletedEvent;
                ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEventHandler2;
                do {
                    ProductCategoryListByProductTypeCompletedEventHandler2 = ProductCategoryListByProductTypeCompletedEventHandler1;
                    // Delegate.Combine throws if the two delegates are of different types; here
                    // both are this event's handler type, so the cast on the result always
                    // matches.
                    ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEventHandler3 = ((ProductCategoryListByProductTypeCompletedEventHandler)(System.Delegate.Combine(ProductCategoryListByProductTypeCompletedEventHandler2, value)));
                    ProductCategoryListByProductTypeCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ProductCategoryListByProductTypeCompletedEventHandler>(ref ProductCategoryListByProductTypeCompletedEvent, ProductCategoryListByProductTypeCompletedEventHandler3, ProductCategoryListByProductTypeCompletedEventHandler2);
                }
                    while ((object)ProductCategoryListByProductTypeCompletedEventHandler1 != (object)ProductCategoryListByProductTypeCompletedEventHandler2);
            }
            // The reduced list is rebuilt from the snapshot on every pass, so a pass that loses
            // the race throws its candidate away and starts over.
            remove {
                ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEventHandler1 = ProductCategoryListByProductTypeCompletedEvent;
                ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEventHandler2;
                do {
                    ProductCategoryListByProductTypeCompletedEventHandler2 = ProductCategoryListByProductTypeCompletedEventHandler1;
                    ProductCategoryListByProductTypeCompletedEventHandler ProductCategoryListByProductTypeCompletedEventHandler3 = ((ProductCategoryListByProductTypeCompletedEventHandler)(System.Delegate.Remove(ProductCategoryListByProductTypeCompletedEventHandler2, value)));
                    ProductCategoryListByProductTypeCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ProductCategoryListByProductTypeCompletedEventHandler>(ref ProductCategoryListByProductTypeCompletedEvent, ProductCategoryListByProductTypeCompletedEventHandler3, ProductCategoryListByProductTypeCompletedEventHandler2);
                }
                    while ((object)ProductCategoryListByProductTypeCompletedEventHandler1 != (object)ProductCategoryListByProductTypeCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataCommandListCompletedEventHandler ExportDataCommandListCompleted {
            // Subscribing ExportDataCommandListCompleted stores the handler by appending it to the
            // backing list with the same compare-and-swap retry used by every event accessor here.
            add {
                ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEventHandler1 = ExportDataCommandListCompletedEvent;
                ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEventHandler2;
                do {
                    ExportDataCommandListCompletedEventHandler2 = ExportDataCommandListCompletedEventHandler1;
                    ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEventHandler3 = ((ExportDataCommandListCompletedEventHandler)(System.Delegate.Combine(ExportDataCommandListCompletedEventHandler2, value)));
                    // A failed exchange leaves the field untouched; the candidate built on this
                    // pass is simply discarded.
                    ExportDataCommandListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataCommandListCompletedEventHandler>(ref ExportDataCommandListCompletedEvent, ExportDataCommandListCompletedEventHandler3, ExportDataCommandListCompletedEventHandler2);
                }
                    while ((object)ExportDataCommandListCompletedEventHandler1 != (object)ExportDataCommandListCompletedEventHandler2);
            }
            // The field changes only when the exchange succeeds, so an unsubscribe that never
            // matches a handler leaves ExportDataCommandListCompletedEvent referring to the same
            // instance.
            remove {
                ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEventHandler1 = ExportDataCommandListCompletedEvent;
                ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEventHandler2;
                do {
                    ExportDataCommandListCompletedEventHandler2 = ExportDataCommandListCompletedEventHandler1;
                    ExportDataCommandListCompletedEventHandler ExportDataCommandListCompletedEventHandler3 = ((ExportDataCommandListCompletedEventHandler)(System.Delegate.Remove(ExportDataCommandListCompletedEventHandler2, value)));
                    ExportDataCommandListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataCommandListCompletedEventHandler>(ref ExportDataCommandListCompletedEvent, ExportDataCommandListCompletedEventHandler3, ExportDataCommandListCompletedEventHandler2);
                }
                    while ((object)ExportDataCommandListCompletedEventHandler1 != (object)ExportDataCommandListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataParamListCompletedEventHandler ExportDataParamListCompleted {
            // With two threads adding P and Q at once, one exchange wins and the other retries,
            // giving either [P, Q] or [Q, P]; both handlers are always present afterwards.
            add {
                ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEventHandler1 = ExportDataParamListCompletedEvent;
                ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEventHandler2;
                do {
                    ExportDataParamListCompletedEventHandler2 = ExportDataParamListCompletedEventHandler1;
                    ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEventHandler3 = ((ExportDataParamListCompletedEventHandler)(System.Delegate.Combine(ExportDataParamListCompletedEventHandler2, value)));
                    // The returned value is assigned straight to the variable that is compared
                    // below, so no second read of the field is needed.
                    ExportDataParamListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataParamListCompletedEventHandler>(ref ExportDataParamListCompletedEvent, ExportDataParamListCompletedEventHandler3, ExportDataParamListCompletedEventHandler2);
                }
                    while ((object)ExportDataParamListCompletedEventHandler1 != (object)ExportDataParamListCompletedEventHandler2);
            }
            // Removing the sole handler turns the list into null; the event then has no
            // subscribers until the next add.
            remove {
                ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEventHandler1 = ExportDataParamListCompletedEvent;
                ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEventHandler2;
                do {
                    ExportDataParamListCompletedEventHandler2 = ExportDataParamListCompletedEventHandler1;
                    ExportDataParamListCompletedEventHandler ExportDataParamListCompletedEventHandler3 = ((ExportDataParamListCompletedEventHandler)(System.Delegate.Remove(ExportDataParamListCompletedEventHandler2, value)));
                    ExportDataParamListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataParamListCompletedEventHandler>(ref ExportDataParamListCompletedEvent, ExportDataParamListCompletedEventHandler3, ExportDataParamListCompletedEventHandler2);
                }
                    while ((object)ExportDataParamListCompletedEventHandler1 != (object)ExportDataParamListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompleted {
            // Because delegates are immutable, a thread invoking the old list during this add
            // keeps running the old handlers and does not see value until it reads the field
            // again.
            add {
                ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEventHandler1 = ExportDataParamSelectCompletedEvent;
                ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEventHandler2;
                do {
                    ExportDataParamSelectCompletedEventHandler2 = ExportDataParamSelectCompletedEventHandler1;
                    ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEventHandler3 = ((ExportDataParamSelectCompletedEventHandler)(System.Delegate.Combine(ExportDataParamSelectCompletedEventHandler2, value)));
                    // If the exchange fails, the returned reference is the list another thread
                    // just published, and the next pass combines value onto it.
                    ExportDataParamSelectCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataParamSelectCompletedEventHandler>(ref ExportDataParamSelectCompletedEvent, ExportDataParamSelectCompletedEventHandler3, ExportDataParamSelectCompletedEventHandler2);
                }
                    while ((object)ExportDataParamSelectCompletedEventHandler1 != (object)ExportDataParamSelectCompletedEventHandler2);
            }
            // Unsubscribing a handler that another thread removed a moment earlier ends with
            // Remove finding no match on the retry, so the list is left as the other thread
            // published it.
            remove {
                ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEventHandler1 = ExportDataParamSelectCompletedEvent;
                ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEventHandler2;
                do {
                    ExportDataParamSelectCompletedEventHandler2 = ExportDataParamSelectCompletedEventHandler1;
                    // Remove compares the whole invocation list of value against runs in the
                    // snapshot, so value may itself be multicast.
                    ExportDataParamSelectCompletedEventHandler ExportDataParamSelectCompletedEventHandler3 = ((ExportDataParamSelectCompletedEventHandler)(System.Delegate.Remove(ExportDataParamSelectCompletedEventHandler2, value)));
                    ExportDataParamSelectCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataParamSelectCompletedEventHandler>(ref ExportDataParamSelectCompletedEvent, ExportDataParamSelectCompletedEventHandler3, ExportDataParamSelectCompletedEventHandler2);
                }
                    while ((object)ExportDataParamSelectCompletedEventHandler1 != (object)ExportDataParamSelectCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompleted {
            // Optimistic add for ExportDataParamTypeListCompleted: no blocking and no lock object,
            // at the cost of repeating the Combine when another thread changes the list mid-pass.
            add {
                ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEventHandler1 = ExportDataParamTypeListCompletedEvent;
                ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEventHandler2;
                do {
                    ExportDataParamTypeListCompletedEventHandler2 = ExportDataParamTypeListCompletedEventHandler1;
                    ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEventHandler3 = ((ExportDataParamTypeListCompletedEventHandler)(System.Delegate.Combine(ExportDataParamTypeListCompletedEventHandler2, value)));
                    // The snapshot is both the comparand passed to CompareExchange and the value
                    // the loop condition checks the result against; the two must be the same
                    // variable.
                    ExportDataParamTypeListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataParamTypeListCompletedEventHandler>(ref ExportDataParamTypeListCompletedEvent, ExportDataParamTypeListCompletedEventHandler3, ExportDataParamTypeListCompletedEventHandler2);
                }
                    while ((object)ExportDataParamTypeListCompletedEventHandler1 != (object)ExportDataParamTypeListCompletedEventHandler2);
            }
            // Unsubscribe mirrors subscribe; if value is null, Remove returns the snapshot
            // unchanged and the loop ends after one pass.
            remove {
                ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEventHandler1 = ExportDataParamTypeListCompletedEvent;
                ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEventHandler2;
                do {
                    ExportDataParamTypeListCompletedEventHandler2 = ExportDataParamTypeListCompletedEventHandler1;
                    ExportDataParamTypeListCompletedEventHandler ExportDataParamTypeListCompletedEventHandler3 = ((ExportDataParamTypeListCompletedEventHandler)(System.Delegate.Remove(ExportDataParamTypeListCompletedEventHandler2, value)));
                    ExportDataParamTypeListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataParamTypeListCompletedEventHandler>(ref ExportDataParamTypeListCompletedEvent, ExportDataParamTypeListCompletedEventHandler3, ExportDataParamTypeListCompletedEventHandler2);
                }
                    while ((object)ExportDataParamTypeListCompletedEventHandler1 != (object)ExportDataParamTypeListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompleted {
            // The loop exits only when CompareExchange returns the snapshot it was given, which
            // proves that this pass's candidate was the one stored.
            add {
                ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEventHandler1 = ExportDataCommandSaveCompletedEvent;
                ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEventHandler2;
                do {
                    ExportDataCommandSaveCompletedEventHandler2 = ExportDataCommandSaveCompletedEventHandler1;
                    // Building the candidate before the exchange keeps the atomic step down to one
                    // reference comparison and one write.
                    ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEventHandler3 = ((ExportDataCommandSaveCompletedEventHandler)(System.Delegate.Combine(ExportDataCommandSaveCompletedEventHandler2, value)));
                    ExportDataCommandSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataCommandSaveCompletedEventHandler>(ref ExportDataCommandSaveCompletedEvent, ExportDataCommandSaveCompletedEventHandler3, ExportDataCommandSaveCompletedEventHandler2);
                }
                    while ((object)ExportDataCommandSaveCompletedEventHandler1 != (object)ExportDataCommandSaveCompletedEventHandler2);
            }
            // A handler added twice needs two removes; each call takes out only the last matching
            // entry.
            remove {
                ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEventHandler1 = ExportDataCommandSaveCompletedEvent;
                ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEventHandler2;
                do {
                    ExportDataCommandSaveCompletedEventHandler2 = ExportDataCommandSaveCompletedEventHandler1;
                    ExportDataCommandSaveCompletedEventHandler ExportDataCommandSaveCompletedEventHandler3 = ((ExportDataCommandSaveCompletedEventHandler)(System.Delegate.Remove(ExportDataCommandSaveCompletedEventHandler2, value)));
                    ExportDataCommandSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataCommandSaveCompletedEventHandler>(ref ExportDataCommandSaveCompletedEvent, ExportDataCommandSaveCompletedEventHandler3, ExportDataCommandSaveCompletedEventHandler2);
                }
                    while ((object)ExportDataCommandSaveCompletedEventHandler1 != (object)ExportDataCommandSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompleted {
            // Worked case: the list is [A]; thread 1 adds B while thread 2 adds C. If thread 2
            // stores [A, C] first, thread 1's exchange returns [A, C], it retries and stores [A,
            // C, B].
            add {
                ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEventHandler1 = ExportDataAuditDetailSaveCompletedEvent;
                ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEventHandler2;
                do {
                    ExportDataAuditDetailSaveCompletedEventHandler2 = ExportDataAuditDetailSaveCompletedEventHandler1;
                    ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEventHandler3 = ((ExportDataAuditDetailSaveCompletedEventHandler)(System.Delegate.Combine(ExportDataAuditDetailSaveCompletedEventHandler2, value)));
                    // CompareExchange runs with a full memory barrier, so the list stored here is
                    // visible to other threads that read the field afterwards.
                    ExportDataAuditDetailSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataAuditDetailSaveCompletedEventHandler>(ref ExportDataAuditDetailSaveCompletedEvent, ExportDataAuditDetailSaveCompletedEventHandler3, ExportDataAuditDetailSaveCompletedEventHandler2);
                }
                    while ((object)ExportDataAuditDetailSaveCompletedEventHandler1 != (object)ExportDataAuditDetailSaveCompletedEventHandler2);
            }
            // Worked case: the list is [A, B, C] and value is B; Remove yields [A, C], and if the
            // field still holds [A, B, C] the exchange stores [A, C] and the loop ends.
            remove {
                ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEventHandler1 = ExportDataAuditDetailSaveCompletedEvent;
                ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEventHandler2;
                do {
                    ExportDataAuditDetailSaveCompletedEventHandler2 = ExportDataAuditDetailSaveCompletedEventHandler1;
                    ExportDataAuditDetailSaveCompletedEventHandler ExportDataAuditDetailSaveCompletedEventHandler3 = ((ExportDataAuditDetailSaveCompletedEventHandler)(System.Delegate.Remove(ExportDataAuditDetailSaveCompletedEventHandler2, value)));
                    ExportDataAuditDetailSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataAuditDetailSaveCompletedEventHandler>(ref ExportDataAuditDetailSaveCompletedEvent, ExportDataAuditDetailSaveCompletedEventHandler3, ExportDataAuditDetailSaveCompletedEventHandler2);
                }
                    while ((object)ExportDataAuditDetailSaveCompletedEventHandler1 != (object)ExportDataAuditDetailSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event GetExportedDataCompletedEventHandler GetExportedDataCompleted {
            // Subscribing with a null handler combines to the same reference, so the field is
            // rewritten with its own value and the loop exits at once.
            add {
                GetExportedDataCompletedEventHandler GetExportedDataCompletedEventHandler1 = GetExportedDataCompletedEvent;
                GetExportedDataCompletedEventHandler GetExportedDataCompletedEventHandler2;
                do {
                    GetExportedDataCompletedEventHandler2 = GetExportedDataCompletedEventHandler1;
                    // The new list has one more entry per entry of value; the snapshot itself is
                    // left unchanged.
                    GetExportedDataCompletedEventHandler GetExportedDataCompletedEventHandler3 = ((GetExportedDataCompletedEventHandler)(System.Delegate.Combine(GetExportedDataCompletedEventHandler2, value)));
                    GetExportedDataCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GetExportedDataCompletedEventHandler>(ref GetExportedDataCompletedEvent, GetExportedDataCompletedEventHandler3, GetExportedDataCompletedEventHandler2);
                }
                    while ((object)GetExportedDataCompletedEventHandler1 != (object)GetExportedDataCompletedEventHandler2);
            }
            // Each pass starts from the most recent value returned by CompareExchange, so work
            // done by other threads is never reverted.
            remove {
                GetExportedDataCompletedEventHandler GetExportedDataCompletedEventHandler1 = GetExportedDataCompletedEvent;
                GetExportedDataCompletedEventHandler GetExportedDataCompletedEventHandler2;
                do {
                    GetExportedDataCompletedEventHandler2 = GetExportedDataCompletedEventHandler1;
                    GetExportedDataCompletedEventHandler GetExportedDataCompletedEventHandler3 = ((GetExportedDataCompletedEventHandler)(System.Delegate.Remove(GetExportedDataCompletedEventHandler2, value)));
                    GetExportedDataCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GetExportedDataCompletedEventHandler>(ref GetExportedDataCompletedEvent, GetExportedDataCompletedEventHandler3, GetExportedDataCompletedEventHandler2);
                }
                    while ((object)GetExportedDataCompletedEventHandler1 != (object)GetExportedDataCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompleted {
            // Concurrent subscribes never lose updates, and a pass that loses a race costs only
            // one extra Combine.
            add {
                GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEventHandler1 = GetExportedDataCompressedCompletedEvent;
                GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEventHandler2;
                do {
                    GetExportedDataCompressedCompletedEventHandler2 = GetExportedDataCompressedCompletedEventHandler1;
                    // For a snapshot [A] and value B, the candidate is a new delegate [A, B]; A's
                    // instance is reused inside it, not copied.
                    GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEventHandler3 = ((GetExportedDataCompressedCompletedEventHandler)(System.Delegate.Combine(GetExportedDataCompressedCompletedEventHandler2, value)));
                    GetExportedDataCompressedCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GetExportedDataCompressedCompletedEventHandler>(ref GetExportedDataCompressedCompletedEvent, GetExportedDataCompressedCompletedEventHandler3, GetExportedDataCompressedCompletedEventHandler2);
                }
                    while ((object)GetExportedDataCompressedCompletedEventHandler1 != (object)GetExportedDataCompressedCompletedEventHandler2);
            }
            // The remove loop leaves GetExportedDataCompressedCompletedEvent null, not an empty
            // delegate, when its last handler goes, so a null check is the only emptiness test
            // needed.
            remove {
                GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEventHandler1 = GetExportedDataCompressedCompletedEvent;
                GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEventHandler2;
                do {
                    GetExportedDataCompressedCompletedEventHandler2 = GetExportedDataCompressedCompletedEventHandler1;
                    GetExportedDataCompressedCompletedEventHandler GetExportedDataCompressedCompletedEventHandler3 = ((GetExportedDataCompressedCompletedEventHandler)(System.Delegate.Remove(GetExportedDataCompressedCompletedEventHandler2, value)));
                    GetExportedDataCompressedCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GetExportedDataCompressedCompletedEventHandler>(ref GetExportedDataCompressedCompletedEvent, GetExportedDataCompressedCompletedEventHandler3, GetExportedDataCompressedCompletedEventHandler2);
                }
                    while ((object)GetExportedDataCompressedCompletedEventHandler1 != (object)GetExportedDataCompressedCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompleted {
            // The accessor returns only after its own change is stored; it never returns with
            // value left unapplied.
            add {
                ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEventHandler1 = ExportDataLookupsListCompletedEvent;
                ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEventHandler2;
                do {
                    ExportDataLookupsListCompletedEventHandler2 = ExportDataLookupsListCompletedEventHandler1;
                    ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEventHandler3 = ((ExportDataLookupsListCompletedEventHandler)(System.Delegate.Combine(ExportDataLookupsListCompletedEventHandler2, value)));
                    // The returned reference is kept even when the exchange succeeds; in that case
                    // it equals the snapshot and ends the loop.
                    ExportDataLookupsListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataLookupsListCompletedEventHandler>(ref ExportDataLookupsListCompletedEvent, ExportDataLookupsListCompletedEventHandler3, ExportDataLookupsListCompletedEventHandler2);
                }
                    while ((object)ExportDataLookupsListCompletedEventHandler1 != (object)ExportDataLookupsListCompletedEventHandler2);
            }
            // If another thread adds a handler mid-remove, the retry removes value from the larger
            // list, so the new handler stays.
            remove {
                ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEventHandler1 = ExportDataLookupsListCompletedEvent;
                ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEventHandler2;
                do {
                    ExportDataLookupsListCompletedEventHandler2 = ExportDataLookupsListCompletedEventHandler1;
                    ExportDataLookupsListCompletedEventHandler ExportDataLookupsListCompletedEventHandler3 = ((ExportDataLookupsListCompletedEventHandler)(System.Delegate.Remove(ExportDataLookupsListCompletedEventHandler2, value)));
                    ExportDataLookupsListCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ExportDataLookupsListCompletedEventHandler>(ref ExportDataLookupsListCompletedEvent, ExportDataLookupsListCompletedEventHandler3, ExportDataLookupsListCompletedEventHandler2);
                }
                    while ((object)ExportDataLookupsListCompletedEventHandler1 != (object)ExportDataLookupsListCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompleted {
            // Subscribing NetworkIntegrationLogSaveCompleted retries until the field still holds
            // the snapshot at exchange time, so the new handler is always appended to the newest
            // list.
            add {
                NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEventHandler1 = NetworkIntegrationLogSaveCompletedEvent;
                NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEventHandler2;
                do {
                    NetworkIntegrationLogSaveCompletedEventHandler2 = NetworkIntegrationLogSaveCompletedEventHandler1;
                    NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEventHandler3 = ((NetworkIntegrationLogSaveCompletedEventHandler)(System.Delegate.Combine(NetworkIntegrationLogSaveCompletedEventHandler2, value)));
                    // A race leaves this variable holding the other thread's list, which differs
                    // by reference from the snapshot and forces one more pass.
                    NetworkIntegrationLogSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<NetworkIntegrationLogSaveCompletedEventHandler>(ref NetworkIntegrationLogSaveCompletedEvent, NetworkIntegrationLogSaveCompletedEventHandler3, NetworkIntegrationLogSaveCompletedEventHandler2);
                }
                    while ((object)NetworkIntegrationLogSaveCompletedEventHandler1 != (object)NetworkIntegrationLogSaveCompletedEventHandler2);
            }
            // The result of Remove may be the snapshot itself, a shorter new list, or null, and
            // the loop handles all three the same way.
            remove {
                NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEventHandler1 = NetworkIntegrationLogSaveCompletedEvent;
                NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEventHandler2;
                do {
                    NetworkIntegrationLogSaveCompletedEventHandler2 = NetworkIntegrationLogSaveCompletedEventHandler1;
                    NetworkIntegrationLogSaveCompletedEventHandler NetworkIntegrationLogSaveCompletedEventHandler3 = ((NetworkIntegrationLogSaveCompletedEventHandler)(System.Delegate.Remove(NetworkIntegrationLogSaveCompletedEventHandler2, value)));
                    NetworkIntegrationLogSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<NetworkIntegrationLogSaveCompletedEventHandler>(ref NetworkIntegrationLogSaveCompletedEvent, NetworkIntegrationLogSaveCompletedEventHandler3, NetworkIntegrationLogSaveCompletedEventHandler2);
                }
                    while ((object)NetworkIntegrationLogSaveCompletedEventHandler1 != (object)NetworkIntegrationLogSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompleted {
            // Handlers added here run in subscription order; re-adding an existing handler does
            // not move it but adds another copy at the end.
            add {
                EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEventHandler1 = EPaymentIntegrationLogSaveCompletedEvent;
                EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEventHandler2;
                do {
                    EPaymentIntegrationLogSaveCompletedEventHandler2 = EPaymentIntegrationLogSaveCompletedEventHandler1;
                    EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEventHandler3 = ((EPaymentIntegrationLogSaveCompletedEventHandler)(System.Delegate.Combine(EPaymentIntegrationLogSaveCompletedEventHandler2, value)));
                    // The exchange target is this event's own field, so contention here does not
                    // touch any other event's list.
                    EPaymentIntegrationLogSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<EPaymentIntegrationLogSaveCompletedEventHandler>(ref EPaymentIntegrationLogSaveCompletedEvent, EPaymentIntegrationLogSaveCompletedEventHandler3, EPaymentIntegrationLogSaveCompletedEventHandler2);
                }
                    while ((object)EPaymentIntegrationLogSaveCompletedEventHandler1 != (object)EPaymentIntegrationLogSaveCompletedEventHandler2);
            }
            // Worked case: with [A, B] and value A, Remove gives [B]; if another thread changed
            // the field to [A, B, C] first, the retry gives [B, C].
            remove {
                EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEventHandler1 = EPaymentIntegrationLogSaveCompletedEvent;
                EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEventHandler2;
                do {
                    EPaymentIntegrationLogSaveCompletedEventHandler2 = EPaymentIntegrationLogSaveCompletedEventHandler1;
                    EPaymentIntegrationLogSaveCompletedEventHandler EPaymentIntegrationLogSaveCompletedEventHandler3 = ((EPaymentIntegrationLogSaveCompletedEventHandler)(System.Delegate.Remove(EPaymentIntegrationLogSaveCompletedEventHandler2, value)));
                    EPaymentIntegrationLogSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<EPaymentIntegrationLogSaveCompletedEventHandler>(ref EPaymentIntegrationLogSaveCompletedEvent, EPaymentIntegrationLogSaveCompletedEventHandler3, EPaymentIntegrationLogSaveCompletedEventHandler2);
                }
                    while ((object)EPaymentIntegrationLogSaveCompletedEventHandler1 != (object)EPaymentIntegrationLogSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompleted {
            // Subscribing EPaymentIntegrationSaveCompleted can run from any thread at any time,
            // because each change is published as one atomic reference swap.
            add {
                EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEventHandler1 = EPaymentIntegrationSaveCompletedEvent;
                EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEventHandler2;
                do {
                    EPaymentIntegrationSaveCompletedEventHandler2 = EPaymentIntegrationSaveCompletedEventHandler1;
                    EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEventHandler3 = ((EPaymentIntegrationSaveCompletedEventHandler)(System.Delegate.Combine(EPaymentIntegrationSaveCompletedEventHandler2, value)));
                    // Only this successful exchange makes value visible to code that reads the
                    // field.
                    EPaymentIntegrationSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<EPaymentIntegrationSaveCompletedEventHandler>(ref EPaymentIntegrationSaveCompletedEvent, EPaymentIntegrationSaveCompletedEventHandler3, EPaymentIntegrationSaveCompletedEventHandler2);
                }
                    while ((object)EPaymentIntegrationSaveCompletedEventHandler1 != (object)EPaymentIntegrationSaveCompletedEventHandler2);
            }
            // The loop ends once the reduced list is stored or when Remove finds nothing to
            // remove, since both leave the returned value equal to the snapshot.
            remove {
                EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEventHandler1 = EPaymentIntegrationSaveCompletedEvent;
                EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEventHandler2;
                do {
                    EPaymentIntegrationSaveCompletedEventHandler2 = EPaymentIntegrationSaveCompletedEventHandler1;
                    EPaymentIntegrationSaveCompletedEventHandler EPaymentIntegrationSaveCompletedEventHandler3 = ((EPaymentIntegrationSaveCompletedEventHandler)(System.Delegate.Remove(EPaymentIntegrationSaveCompletedEventHandler2, value)));
                    EPaymentIntegrationSaveCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<EPaymentIntegrationSaveCompletedEventHandler>(ref EPaymentIntegrationSaveCompletedEvent, EPaymentIntegrationSaveCompletedEventHandler3, EPaymentIntegrationSaveCompletedEventHandler2);
                }
                    while ((object)EPaymentIntegrationSaveCompletedEventHandler1 != (object)EPaymentIntegrationSaveCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompleted {
            // When the field starts null, the first add needs one pass: Combine returns value and
            // the exchange against null succeeds.
            add {
                EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEventHandler1 = EPaymentIntegrationGetCompletedEvent;
                EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEventHandler2;
                do {
                    EPaymentIntegrationGetCompletedEventHandler2 = EPaymentIntegrationGetCompletedEventHandler1;
                    EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEventHandler3 = ((EPaymentIntegrationGetCompletedEventHandler)(System.Delegate.Combine(EPaymentIntegrationGetCompletedEventHandler2, value)));
                    // The generic overload returns the field's typed value, so no cast is needed
                    // before it is compared.
                    EPaymentIntegrationGetCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<EPaymentIntegrationGetCompletedEventHandler>(ref EPaymentIntegrationGetCompletedEvent, EPaymentIntegrationGetCompletedEventHandler3, EPaymentIntegrationGetCompletedEventHandler2);
                }
                    while ((object)EPaymentIntegrationGetCompletedEventHandler1 != (object)EPaymentIntegrationGetCompletedEventHandler2);
            }
            // Unsubscribe passes may repeat under contention, but each one finishes in bounded
            // time and holds no resource between passes.
            remove {
                EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEventHandler1 = EPaymentIntegrationGetCompletedEvent;
                EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEventHandler2;
                do {
                    EPaymentIntegrationGetCompletedEventHandler2 = EPaymentIntegrationGetCompletedEventHandler1;
                    EPaymentIntegrationGetCompletedEventHandler EPaymentIntegrationGetCompletedEventHandler3 = ((EPaymentIntegrationGetCompletedEventHandler)(System.Delegate.Remove(EPaymentIntegrationGetCompletedEventHandler2, value)));
                    EPaymentIntegrationGetCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<EPaymentIntegrationGetCompletedEventHandler>(ref EPaymentIntegrationGetCompletedEvent, EPaymentIntegrationGetCompletedEventHandler3, EPaymentIntegrationGetCompletedEventHandler2);
                }
                    while ((object)EPaymentIntegrationGetCompletedEventHandler1 != (object)EPaymentIntegrationGetCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompleted {
            // Adding a handler allocates a new invocation list of length n + 1 from a list of
            // length n, so frequent subscribe calls on a long list cost memory as well as time.
            add {
                DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEventHandler1 = DespatchDetailBySaleOrderIDCompletedEvent;
                DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEventHandler2;
                do {
                    DespatchDetailBySaleOrderIDCompletedEventHandler2 = DespatchDetailBySaleOrderIDCompletedEventHandler1;
                    DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEventHandler3 = ((DespatchDetailBySaleOrderIDCompletedEventHandler)(System.Delegate.Combine(DespatchDetailBySaleOrderIDCompletedEventHandler2, value)));
                    // When the returned reference equals the snapshot, the exchange succeeded and
                    // this pass's list is now the one stored.
                    DespatchDetailBySaleOrderIDCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<DespatchDetailBySaleOrderIDCompletedEventHandler>(ref DespatchDetailBySaleOrderIDCompletedEvent, DespatchDetailBySaleOrderIDCompletedEventHandler3, DespatchDetailBySaleOrderIDCompletedEventHandler2);
                }
                    while ((object)DespatchDetailBySaleOrderIDCompletedEventHandler1 != (object)DespatchDetailBySaleOrderIDCompletedEventHandler2);
            }
            // With value [B, A] and list [A, B, A], Remove finds the trailing run [B, A] and
            // leaves [A].
            remove {
                DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEventHandler1 = DespatchDetailBySaleOrderIDCompletedEvent;
                DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEventHandler2;
                do {
                    DespatchDetailBySaleOrderIDCompletedEventHandler2 = DespatchDetailBySaleOrderIDCompletedEventHandler1;
                    DespatchDetailBySaleOrderIDCompletedEventHandler DespatchDetailBySaleOrderIDCompletedEventHandler3 = ((DespatchDetailBySaleOrderIDCompletedEventHandler)(System.Delegate.Remove(DespatchDetailBySaleOrderIDCompletedEventHandler2, value)));
                    DespatchDetailBySaleOrderIDCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<DespatchDetailBySaleOrderIDCompletedEventHandler>(ref DespatchDetailBySaleOrderIDCompletedEvent, DespatchDetailBySaleOrderIDCompletedEventHandler3, DespatchDetailBySaleOrderIDCompletedEventHandler2);
                }
                    while ((object)DespatchDetailBySaleOrderIDCompletedEventHandler1 != (object)DespatchDetailBySaleOrderIDCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event ChangePasswordCompletedEventHandler ChangePasswordCompleted {
            // Subscribing ChangePasswordCompleted appends value to the list stored in
            // ChangePasswordCompletedEvent, retrying against the newest value whenever another
            // thread gets there first.
            add {
                ChangePasswordCompletedEventHandler ChangePasswordCompletedEventHandler1 = ChangePasswordCompletedEvent;
                ChangePasswordCompletedEventHandler ChangePasswordCompletedEventHandler2;
                do {
                    ChangePasswordCompletedEventHandler2 = ChangePasswordCompletedEventHandler1;
                    ChangePasswordCompletedEventHandler ChangePasswordCompletedEventHandler3 = ((ChangePasswordCompletedEventHandler)(System.Delegate.Combine(ChangePasswordCompletedEventHandler2, value)));
                    // Interlocked gives a compare-and-swap on the delegate reference, which is
                    // what lets the loop replace a lock.
                    ChangePasswordCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ChangePasswordCompletedEventHandler>(ref ChangePasswordCompletedEvent, ChangePasswordCompletedEventHandler3, ChangePasswordCompletedEventHandler2);
                }
                    while ((object)ChangePasswordCompletedEventHandler1 != (object)ChangePasswordCompletedEventHandler2);
            }
            // Removing from a list that another thread just emptied makes Remove return null from
            // a null snapshot, and the field stays null.
            remove {
                ChangePasswordCompletedEventHandler ChangePasswordCompletedEventHandler1 = ChangePasswordCompletedEvent;
                ChangePasswordCompletedEventHandler ChangePasswordCompletedEventHandler2;
                do {
                    ChangePasswordCompletedEventHandler2 = ChangePasswordCompletedEventHandler1;
                    ChangePasswordCompletedEventHandler ChangePasswordCompletedEventHandler3 = ((ChangePasswordCompletedEventHandler)(System.Delegate.Remove(ChangePasswordCompletedEventHandler2, value)));
                    ChangePasswordCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<ChangePasswordCompletedEventHandler>(ref ChangePasswordCompletedEvent, ChangePasswordCompletedEventHandler3, ChangePasswordCompletedEventHandler2);
                }
                    while ((object)ChangePasswordCompletedEventHandler1 != (object)ChangePasswordCompletedEventHandler2);
            }
        }
        
        /// <remarks/>
        public event GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompleted {
            // Adds value to GetNetworkIntegratePasswordCompletedEvent without a lock, publishing
            // the combined list only if the field still holds the snapshot taken for this pass.
            add {
                GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEventHandler1 = GetNetworkIntegratePasswordCompletedEvent;
                GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEventHandler2;
                do {
                    GetNetworkIntegratePasswordCompletedEventHandler2 = GetNetworkIntegratePasswordCompletedEventHandler1;
                    GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEventHandler3 = ((GetNetworkIntegratePasswordCompletedEventHandler)(System.Delegate.Combine(GetNetworkIntegratePasswordCompletedEventHandler2, value)));
                    // If the exchange fails, this variable holds the list another thread published
                    // and the loop repeats against it.
                    GetNetworkIntegratePasswordCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GetNetworkIntegratePasswordCompletedEventHandler>(ref GetNetworkIntegratePasswordCompletedEvent, GetNetworkIntegratePasswordCompletedEventHandler3, GetNetworkIntegratePasswordCompletedEventHandler2);
                }
                    while ((object)GetNetworkIntegratePasswordCompletedEventHandler1 != (object)GetNetworkIntegratePasswordCompletedEventHandler2);
            }
            // Mirrors the add accessor with Delegate.Remove, so an unsubscribe never undoes a
            // subscription made on another thread.
            remove {
                GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEventHandler1 = GetNetworkIntegratePasswordCompletedEvent;
                GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEventHandler2;
                do {
                    GetNetworkIntegratePasswordCompletedEventHandler2 = GetNetworkIntegratePasswordCompletedEventHandler1;
                    // A handler subscribed more than once loses only its last copy per remove
                    // call, and the field becomes null only after every entry is gone.
                    GetNetworkIntegratePasswordCompletedEventHandler GetNetworkIntegratePasswordCompletedEventHandler3 = ((GetNetworkIntegratePasswordCompletedEventHandler)(System.Delegate.Remove(GetNetworkIntegratePasswordCompletedEventHandler2, value)));
                    GetNetworkIntegratePasswordCompletedEventHandler1 = global::System.Threading.Interlocked.CompareExchange<GetNetworkIntegratePasswordCompletedEventHandler>(ref GetNetworkIntegratePasswordCompletedEvent, GetNetworkIntegratePasswordCompletedEventHandler3, GetNetworkIntegratePasswordCompletedEventHandler2);
                }
                    while ((object)GetNetworkIntegratePasswordCompletedEventHandler1 != (object)GetNetworkIntegratePasswordCompletedEventHandler2);
            }
        }
    }
}

#pragma warning restore 1591
