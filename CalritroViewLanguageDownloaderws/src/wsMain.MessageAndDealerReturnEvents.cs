/*
 * Gives the partial class wsMain, a SOAP client proxy built on SoapHttpClientProtocol, a block of
 * 26 public events named after completed calls, each backed by its own private delegate field.
 * Every event has explicit add and remove accessors that rebuild its field with Delegate.Combine
 * or Delegate.Remove and cast the result back to the field's delegate type. Each field therefore
 * holds the current invocation list for its event, or null when no handler is attached. The fields
 * are the only state in this part of the class, and each one is read and written only by its own
 * event's accessors. Because the class is partial, these members merge with the rest of wsMain
 * into a single type.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Backing store for SupplierCreditNoteSaveImportCompleted. Like every field in this block
        /// it starts as null. Delegates are immutable, so each add or remove replaces the reference
        /// stored here rather than changing a list in place.
        /// </summary>
        private SupplierCreditNoteSaveImportCompletedEventHandler SupplierCreditNoteSaveImportCompletedEvent;
        
        /// <summary>
        /// Invoking this field while it is null throws NullReferenceException. Delegate.Remove sets
        /// it back to null once its last handler is detached, so any code that invokes it needs a
        /// null check first, ideally on a local copy.
        /// </summary>
        private SupplierCreditNoteReferenceValidationCompletedEventHandler SupplierCreditNoteReferenceValidationCompletedEvent;
        
        /// <summary>
        /// The field must keep the same delegate type as its event, because the accessors cast
        /// Combine's and Remove's result to that type and store it here.
        /// </summary>
        private SupplierCreditNotePrintSelectCompletedEventHandler SupplierCreditNotePrintSelectCompletedEvent;
        
        /// <summary>
        /// Backing store for the event named with the _Secure suffix. It is kept apart from the
        /// other Message fields, so handlers on one message event are never run through another.
        /// </summary>
        private MessageComposeSelect_SecureCompletedEventHandler MessageComposeSelect_SecureCompletedEvent;
        
        private MessageSearchSelectCompletedEventHandler MessageSearchSelectCompletedEvent;
        
        private MessageReadSelectCompletedEventHandler MessageReadSelectCompletedEvent;
        
        private MessageComposeUpdateCompletedEventHandler MessageComposeUpdateCompletedEvent;
        
        private MessageSearchUpdateCompletedEventHandler MessageSearchUpdateCompletedEvent;
        
        /// <summary>
        /// Each dealer return event has its own field, so attaching a handler to
        /// DealerReturnSelectCompleted does not subscribe it to any of the other DealerReturn
        /// events.
        /// </summary>
        private DealerReturnSelectCompletedEventHandler DealerReturnSelectCompletedEvent;
        
        private DealerReturnReceivedItemListCompletedEventHandler DealerReturnReceivedItemListCompletedEvent;
        
        /// <summary>
        /// The Byte-suffixed list event and the plain DealerReturnListForManager event below have
        /// separate fields. A subscriber who needs both completions has to attach to each.
        /// </summary>
        private DealerReturnListForManagerByteCompletedEventHandler DealerReturnListForManagerByteCompletedEvent;
        
        private DealerReturnListForManagerCompletedEventHandler DealerReturnListForManagerCompletedEvent;
        
        private DealerReturnCompleteCompletedEventHandler DealerReturnCompleteCompletedEvent;
        
        private DealerReturnUpdateStatusCompletedEventHandler DealerReturnUpdateStatusCompletedEvent;
        
        /// <summary>
        /// Backing store for DealerConnectionReturnDetailCompleted; it holds null until the first
        /// handler is added.
        /// </summary>
        private DealerConnectionReturnDetailCompletedEventHandler DealerConnectionReturnDetailCompletedEvent;
        
        private DealerConnectionReturnSaveCompletedEventHandler DealerConnectionReturnSaveCompletedEvent;
        
        private PriceProtectionLookupListCompletedEventHandler PriceProtectionLookupListCompletedEvent;
        
        private PriceProtectionReportCompletedEventHandler PriceProtectionReportCompletedEvent;
        
        private ListDealerReturnItemsCompletedEventHandler ListDealerReturnItemsCompletedEvent;
        
        /// <summary>
        /// The name is used here exactly as its event declares it, and the accessors refer to it by
        /// this spelling.
        /// </summary>
        private DealerConnetionsErrorUpdateCompletedEventHandler DealerConnetionsErrorUpdateCompletedEvent;
        
        /// <summary>
        /// UpdateConnectionDirect and UpdateConnection below each have their own field and event,
        /// so their handler lists never mix.
        /// </summary>
        private UpdateConnectionDirectCompletedEventHandler UpdateConnectionDirectCompletedEvent;
        
        private UpdateConnectionCompletedEventHandler UpdateConnectionCompletedEvent;
        
        private ProductByTrackableListCompletedEventHandler ProductByTrackableListCompletedEvent;
        
        /// <summary>
        /// The three Prepay fields are independent. Removing every handler from one leaves the
        /// other two lists untouched.
        /// </summary>
        private PrepayConnectionImportServiceCompletedEventHandler PrepayConnectionImportServiceCompletedEvent;
        
        private PrepayConnectionUpdateCompletedEventHandler PrepayConnectionUpdateCompletedEvent;
        
        private PrepayConnectionErrorsDeleteCompletedEventHandler PrepayConnectionErrorsDeleteCompletedEvent;
        
        /// <summary>
        /// In add, Delegate.Combine appends the new handler after any already stored, so handlers
        /// run in the order they were attached. Combine(null, value) simply returns value, which is
        /// how the first subscription fills the empty field.
        /// </summary>
        public event SupplierCreditNoteSaveImportCompletedEventHandler SupplierCreditNoteSaveImportCompleted {
            add { SupplierCreditNoteSaveImportCompletedEvent = (SupplierCreditNoteSaveImportCompletedEventHandler)Delegate.Combine(SupplierCreditNoteSaveImportCompletedEvent, value); }
            // Delegate.Remove drops the last occurrence of value's invocation list. If value was
            // never added the field is left unchanged, and removing the only handler yields null.
            remove { SupplierCreditNoteSaveImportCompletedEvent = (SupplierCreditNoteSaveImportCompletedEventHandler)Delegate.Remove(SupplierCreditNoteSaveImportCompletedEvent, value); }
        }
        
        /// <summary>
        /// Adding the same handler twice stores it twice, so it runs twice per invocation and needs
        /// two removals before it stops running.
        /// </summary>
        public event SupplierCreditNoteReferenceValidationCompletedEventHandler SupplierCreditNoteReferenceValidationCompleted {
            add { SupplierCreditNoteReferenceValidationCompletedEvent = (SupplierCreditNoteReferenceValidationCompletedEventHandler)Delegate.Combine(SupplierCreditNoteReferenceValidationCompletedEvent, value); }
            // If value is itself a multicast delegate, Remove takes it out only where its whole
            // invocation list appears as one contiguous run in the stored list. Otherwise nothing
            // is removed.
            remove { SupplierCreditNoteReferenceValidationCompletedEvent = (SupplierCreditNoteReferenceValidationCompletedEventHandler)Delegate.Remove(SupplierCreditNoteReferenceValidationCompletedEvent, value); }
        }
        
        public event SupplierCreditNotePrintSelectCompletedEventHandler SupplierCreditNotePrintSelectCompleted {
            add { SupplierCreditNotePrintSelectCompletedEvent = (SupplierCreditNotePrintSelectCompletedEventHandler)Delegate.Combine(SupplierCreditNotePrintSelectCompletedEvent, value); }
            remove { SupplierCreditNotePrintSelectCompletedEvent = (SupplierCreditNotePrintSelectCompletedEventHandler)Delegate.Remove(SupplierCreditNotePrintSelectCompletedEvent, value); }
        }
        
        /// <summary>
        /// A new delegate is built on every change, so an invocation already under way keeps
        /// running the list it started with. Handlers added or removed during that invocation take
        /// effect on the next one.
        /// </summary>
        public event MessageComposeSelect_SecureCompletedEventHandler MessageComposeSelect_SecureCompleted {
            add { MessageComposeSelect_SecureCompletedEvent = (MessageComposeSelect_SecureCompletedEventHandler)Delegate.Combine(MessageComposeSelect_SecureCompletedEvent, value); }
            remove { MessageComposeSelect_SecureCompletedEvent = (MessageComposeSelect_SecureCompletedEventHandler)Delegate.Remove(MessageComposeSelect_SecureCompletedEvent, value); }
        }
        
        /// <summary>
        /// Passing null is harmless in both accessors. Combine(field, null) returns the field, and
        /// Remove(field, null) returns it too, so the stored list is unchanged.
        /// </summary>
        public event MessageSearchSelectCompletedEventHandler MessageSearchSelectCompleted {
            add { MessageSearchSelectCompletedEvent = (MessageSearchSelectCompletedEventHandler)Delegate.Combine(MessageSearchSelectCompletedEvent, value); }
            remove { MessageSearchSelectCompletedEvent = (MessageSearchSelectCompletedEventHandler)Delegate.Remove(MessageSearchSelectCompletedEvent, value); }
        }
        
        /// <summary>
        /// A handler is removed only when an equal delegate, with the same target and method, is
        /// passed. To detach a lambda later, keep a reference to the delegate that was added.
        /// </summary>
        public event MessageReadSelectCompletedEventHandler MessageReadSelectCompleted {
            add { MessageReadSelectCompletedEvent = (MessageReadSelectCompletedEventHandler)Delegate.Combine(MessageReadSelectCompletedEvent, value); }
            remove { MessageReadSelectCompletedEvent = (MessageReadSelectCompletedEventHandler)Delegate.Remove(MessageReadSelectCompletedEvent, value); }
        }
        
        /// <summary>
        /// Because the accessors are written out, code outside wsMain can only use += and -= on
        /// this event. It cannot read, assign or invoke the backing field.
        /// </summary>
        public event MessageComposeUpdateCompletedEventHandler MessageComposeUpdateCompleted {
            add { MessageComposeUpdateCompletedEvent = (MessageComposeUpdateCompletedEventHandler)Delegate.Combine(MessageComposeUpdateCompletedEvent, value); }
            remove { MessageComposeUpdateCompletedEvent = (MessageComposeUpdateCompletedEventHandler)Delegate.Remove(MessageComposeUpdateCompletedEvent, value); }
        }
        
        public event MessageSearchUpdateCompletedEventHandler MessageSearchUpdateCompleted {
            add { MessageSearchUpdateCompletedEvent = (MessageSearchUpdateCompletedEventHandler)Delegate.Combine(MessageSearchUpdateCompletedEvent, value); }
            remove { MessageSearchUpdateCompletedEvent = (MessageSearchUpdateCompletedEventHandler)Delegate.Remove(MessageSearchUpdateCompletedEvent, value); }
        }
        
        /// <summary>
        /// The accessors follow the same Combine and Remove pattern as the events above. Changing
        /// one event's pattern does not affect the others.
        /// </summary>
        public event DealerReturnSelectCompletedEventHandler DealerReturnSelectCompleted {
            add { DealerReturnSelectCompletedEvent = (DealerReturnSelectCompletedEventHandler)Delegate.Combine(DealerReturnSelectCompletedEvent, value); }
            remove { DealerReturnSelectCompletedEvent = (DealerReturnSelectCompletedEventHandler)Delegate.Remove(DealerReturnSelectCompletedEvent, value); }
        }
        
        public event DealerReturnReceivedItemListCompletedEventHandler DealerReturnReceivedItemListCompleted {
            add { DealerReturnReceivedItemListCompletedEvent = (DealerReturnReceivedItemListCompletedEventHandler)Delegate.Combine(DealerReturnReceivedItemListCompletedEvent, value); }
            remove { DealerReturnReceivedItemListCompletedEvent = (DealerReturnReceivedItemListCompletedEventHandler)Delegate.Remove(DealerReturnReceivedItemListCompletedEvent, value); }
        }
        
        /// <summary>
        /// Subscribing here attaches only to the Byte-suffixed field. Handlers for the plain
        /// DealerReturnListForManagerCompleted event are added to a different list.
        /// </summary>
        public event DealerReturnListForManagerByteCompletedEventHandler DealerReturnListForManagerByteCompleted {
            add { DealerReturnListForManagerByteCompletedEvent = (DealerReturnListForManagerByteCompletedEventHandler)Delegate.Combine(DealerReturnListForManagerByteCompletedEvent, value); }
            remove { DealerReturnListForManagerByteCompletedEvent = (DealerReturnListForManagerByteCompletedEventHandler)Delegate.Remove(DealerReturnListForManagerByteCompletedEvent, value); }
        }
        
        public event DealerReturnListForManagerCompletedEventHandler DealerReturnListForManagerCompleted {
            add { DealerReturnListForManagerCompletedEvent = (DealerReturnListForManagerCompletedEventHandler)Delegate.Combine(DealerReturnListForManagerCompletedEvent, value); }
            remove { DealerReturnListForManagerCompletedEvent = (DealerReturnListForManagerCompletedEventHandler)Delegate.Remove(DealerReturnListForManagerCompletedEvent, value); }
        }
        
        /// <summary>
        /// The repeated word in the name comes from its delegate type and field. All three share
        /// that spelling, so renaming one means renaming the others.
        /// </summary>
        public event DealerReturnCompleteCompletedEventHandler DealerReturnCompleteCompleted {
            add { DealerReturnCompleteCompletedEvent = (DealerReturnCompleteCompletedEventHandler)Delegate.Combine(DealerReturnCompleteCompletedEvent, value); }
            remove { DealerReturnCompleteCompletedEvent = (DealerReturnCompleteCompletedEventHandler)Delegate.Remove(DealerReturnCompleteCompletedEvent, value); }
        }
        
        public event DealerReturnUpdateStatusCompletedEventHandler DealerReturnUpdateStatusCompleted {
            add { DealerReturnUpdateStatusCompletedEvent = (DealerReturnUpdateStatusCompletedEventHandler)Delegate.Combine(DealerReturnUpdateStatusCompletedEvent, value); }
            remove { DealerReturnUpdateStatusCompletedEvent = (DealerReturnUpdateStatusCompletedEventHandler)Delegate.Remove(DealerReturnUpdateStatusCompletedEvent, value); }
        }
        
        /// <summary>
        /// Handlers attached here are stored in DealerConnectionReturnDetailCompletedEvent and
        /// nowhere else. Detaching them requires the same delegate instance that was added.
        /// </summary>
        public event DealerConnectionReturnDetailCompletedEventHandler DealerConnectionReturnDetailCompleted {
            add { DealerConnectionReturnDetailCompletedEvent = (DealerConnectionReturnDetailCompletedEventHandler)Delegate.Combine(DealerConnectionReturnDetailCompletedEvent, value); }
            remove { DealerConnectionReturnDetailCompletedEvent = (DealerConnectionReturnDetailCompletedEventHandler)Delegate.Remove(DealerConnectionReturnDetailCompletedEvent, value); }
        }
        
        public event DealerConnectionReturnSaveCompletedEventHandler DealerConnectionReturnSaveCompleted {
            add { DealerConnectionReturnSaveCompletedEvent = (DealerConnectionReturnSaveCompletedEventHandler)Delegate.Combine(DealerConnectionReturnSaveCompletedEvent, value); }
            remove { DealerConnectionReturnSaveCompletedEvent = (DealerConnectionReturnSaveCompletedEventHandler)Delegate.Remove(DealerConnectionReturnSaveCompletedEvent, value); }
        }
        
        /// <summary>
        /// Both PriceProtection events keep separate lists, so a handler meant for the report event
        /// must be attached to PriceProtectionReportCompleted as well.
        /// </summary>
        public event PriceProtectionLookupListCompletedEventHandler PriceProtectionLookupListCompleted {
            add { PriceProtectionLookupListCompletedEvent = (PriceProtectionLookupListCompletedEventHandler)Delegate.Combine(PriceProtectionLookupListCompletedEvent, value); }
            remove { PriceProtectionLookupListCompletedEvent = (PriceProtectionLookupListCompletedEventHandler)Delegate.Remove(PriceProtectionLookupListCompletedEvent, value); }
        }
        
        public event PriceProtectionReportCompletedEventHandler PriceProtectionReportCompleted {
            add { PriceProtectionReportCompletedEvent = (PriceProtectionReportCompletedEventHandler)Delegate.Combine(PriceProtectionReportCompletedEvent, value); }
            remove { PriceProtectionReportCompletedEvent = (PriceProtectionReportCompletedEventHandler)Delegate.Remove(PriceProtectionReportCompletedEvent, value); }
        }
        
        public event ListDealerReturnItemsCompletedEventHandler ListDealerReturnItemsCompleted {
            add { ListDealerReturnItemsCompletedEvent = (ListDealerReturnItemsCompletedEventHandler)Delegate.Combine(ListDealerReturnItemsCompletedEvent, value); }
            remove { ListDealerReturnItemsCompletedEvent = (ListDealerReturnItemsCompletedEventHandler)Delegate.Remove(ListDealerReturnItemsCompletedEvent, value); }
        }
        
        /// <summary>
        /// The accessors use the event's own spelling for both the delegate type and the field. A
        /// mismatch between the three would stop the class from compiling.
        /// </summary>
        public event DealerConnetionsErrorUpdateCompletedEventHandler DealerConnetionsErrorUpdateCompleted {
            add { DealerConnetionsErrorUpdateCompletedEvent = (DealerConnetionsErrorUpdateCompletedEventHandler)Delegate.Combine(DealerConnetionsErrorUpdateCompletedEvent, value); }
            remove { DealerConnetionsErrorUpdateCompletedEvent = (DealerConnetionsErrorUpdateCompletedEventHandler)Delegate.Remove(DealerConnetionsErrorUpdateCompletedEvent, value); }
        }
        
        /// <summary>
        /// Adding a handler to this event leaves UpdateConnectionCompleted untouched, and the
        /// reverse also holds.
        /// </summary>
        public event UpdateConnectionDirectCompletedEventHandler UpdateConnectionDirectCompleted {
            add { UpdateConnectionDirectCompletedEvent = (UpdateConnectionDirectCompletedEventHandler)Delegate.Combine(UpdateConnectionDirectCompletedEvent, value); }
            remove { UpdateConnectionDirectCompletedEvent = (UpdateConnectionDirectCompletedEventHandler)Delegate.Remove(UpdateConnectionDirectCompletedEvent, value); }
        }
        
        public event UpdateConnectionCompletedEventHandler UpdateConnectionCompleted {
            add { UpdateConnectionCompletedEvent = (UpdateConnectionCompletedEventHandler)Delegate.Combine(UpdateConnectionCompletedEvent, value); }
            remove { UpdateConnectionCompletedEvent = (UpdateConnectionCompletedEventHandler)Delegate.Remove(UpdateConnectionCompletedEvent, value); }
        }
        
        /// <summary>
        /// Combine and Remove both return a new delegate or null. A handler list shared by several
        /// callers therefore never sees a partly built state through this field.
        /// </summary>
        public event ProductByTrackableListCompletedEventHandler ProductByTrackableListCompleted {
            add { ProductByTrackableListCompletedEvent = (ProductByTrackableListCompletedEventHandler)Delegate.Combine(ProductByTrackableListCompletedEvent, value); }
            remove { ProductByTrackableListCompletedEvent = (ProductByTrackableListCompletedEventHandler)Delegate.Remove(ProductByTrackableListCompletedEvent, value); }
        }
        
        /// <summary>
        /// Each Prepay event rebuilds only its own field, so attaching here does not change
        /// PrepayConnectionUpdateCompleted or PrepayConnectionErrorsDeleteCompleted.
        /// </summary>
        public event PrepayConnectionImportServiceCompletedEventHandler PrepayConnectionImportServiceCompleted {
            add { PrepayConnectionImportServiceCompletedEvent = (PrepayConnectionImportServiceCompletedEventHandler)Delegate.Combine(PrepayConnectionImportServiceCompletedEvent, value); }
            remove { PrepayConnectionImportServiceCompletedEvent = (PrepayConnectionImportServiceCompletedEventHandler)Delegate.Remove(PrepayConnectionImportServiceCompletedEvent, value); }
        }
        
        public event PrepayConnectionUpdateCompletedEventHandler PrepayConnectionUpdateCompleted {
            add { PrepayConnectionUpdateCompletedEvent = (PrepayConnectionUpdateCompletedEventHandler)Delegate.Combine(PrepayConnectionUpdateCompletedEvent, value); }
            remove { PrepayConnectionUpdateCompletedEvent = (PrepayConnectionUpdateCompletedEventHandler)Delegate.Remove(PrepayConnectionUpdateCompletedEvent, value); }
        }
        
        /// <summary>
        /// Like the others, this event's field holds a strong reference to each handler's target. A
        /// subscriber stays reachable for as long as this wsMain instance does, unless it detaches
        /// with -=.
        /// </summary>
        public event PrepayConnectionErrorsDeleteCompletedEventHandler PrepayConnectionErrorsDeleteCompleted {
            add { PrepayConnectionErrorsDeleteCompletedEvent = (PrepayConnectionErrorsDeleteCompletedEventHandler)Delegate.Combine(PrepayConnectionErrorsDeleteCompletedEvent, value); }
            remove { PrepayConnectionErrorsDeleteCompletedEvent = (PrepayConnectionErrorsDeleteCompletedEventHandler)Delegate.Remove(PrepayConnectionErrorsDeleteCompletedEvent, value); }
        }
    }
}
