/*
 * Wraps a set of supplier-return SOAP operations as methods on the wsMain client, each offered in
 * a blocking form and an event-based asynchronous form. A blocking method packs its arguments into
 * an object array in declared order, hands it to Invoke under its own method name, and casts slot
 * 0 of the returned array to the result type. An asynchronous method creates a SendOrPostCallback
 * for its operation on first use, caches it in a field for later calls, and passes it with the
 * same argument array to InvokeAsync. When the call ends, that callback wraps the results, error,
 * cancellation flag and user state in an operation-specific args object and passes it to the
 * handler held in the operation's private delegate field, doing nothing when that field is null.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Cached completion callback for SupplierReturnReasonList; it stays null until the first
        /// asynchronous call on this client instance creates it, and that same delegate is then
        /// reused for every later call.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnReasonListOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnSearch completion callback, created on first
        /// asynchronous use like the field above.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnSearchOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnAdvancedSearch completion callback.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnAdvancedSearchOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnSelect completion callback.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnSelectOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnUpdate completion callback.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnUpdateOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnUpdateWithTransaction completion callback.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnUpdateWithTransactionOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnDetailProductSearch completion callback.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnDetailProductSearchOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the completion callback of the search that takes a starting
        /// detail ID.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnDetailProductSearchWithStartingIDOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the completion callback of the starting-ID search that returns a
        /// byte array.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnDetailProductSearchWithStartingIDWithItemsOperationCompleted;
        
        /// <summary>
        /// Per-instance cache for the SupplierReturnNotifications completion callback.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierReturnNotificationsOperationCompleted;

        /// <summary>
        /// Delegate that OnSupplierCreditNoteNotificationsOperationCompleted calls; a finished call
        /// is passed on only while a handler is stored in this field.
        /// </summary>
        private SupplierCreditNoteNotificationsCompletedEventHandler SupplierCreditNoteNotificationsCompletedEvent;

        /// <summary>
        /// Handler that OnSupplierReturnReasonListOperationCompleted calls; the same rule applies,
        /// where null means the completion is skipped.
        /// </summary>
        private SupplierReturnReasonListCompletedEventHandler SupplierReturnReasonListCompletedEvent;

        /// <summary>
        /// Handler that the SupplierReturnSearch completion method calls when this field is not
        /// null.
        /// </summary>
        private SupplierReturnSearchCompletedEventHandler SupplierReturnSearchCompletedEvent;

        /// <summary>
        /// Handler that the SupplierReturnAdvancedSearch completion method calls when this field is
        /// not null.
        /// </summary>
        private SupplierReturnAdvancedSearchCompletedEventHandler SupplierReturnAdvancedSearchCompletedEvent;

        /// <summary>
        /// Handler that the SupplierReturnSelect completion method calls when this field is not
        /// null.
        /// </summary>
        private SupplierReturnSelectCompletedEventHandler SupplierReturnSelectCompletedEvent;

        /// <summary>
        /// Handler that the SupplierReturnUpdate completion method calls when this field is not
        /// null.
        /// </summary>
        private SupplierReturnUpdateCompletedEventHandler SupplierReturnUpdateCompletedEvent;

        /// <summary>
        /// Handler that the transactional update's completion method calls when this field is not
        /// null.
        /// </summary>
        private SupplierReturnUpdateWithTransactionCompletedEventHandler SupplierReturnUpdateWithTransactionCompletedEvent;

        /// <summary>
        /// Handler that the detail product search's completion method calls when this field is not
        /// null.
        /// </summary>
        private SupplierReturnDetailProductSearchCompletedEventHandler SupplierReturnDetailProductSearchCompletedEvent;

        /// <summary>
        /// Handler that the starting-ID detail search's completion method calls when this field is
        /// not null.
        /// </summary>
        private SupplierReturnDetailProductSearchWithStartingIDCompletedEventHandler SupplierReturnDetailProductSearchWithStartingIDCompletedEvent;

        /// <summary>
        /// Handler that the byte-array starting-ID search's completion method calls when this field
        /// is not null.
        /// </summary>
        private SupplierReturnDetailProductSearchWithStartingIDWithItemsCompletedEventHandler SupplierReturnDetailProductSearchWithStartingIDWithItemsCompletedEvent;

        /// <summary>
        /// Handler that the SupplierReturnNotifications completion method calls when this field is
        /// not null.
        /// </summary>
        private SupplierReturnNotificationsCompletedEventHandler SupplierReturnNotificationsCompletedEvent;

        /// <summary>
        /// Completion callback for credit-note notifications, with the same shape as the callbacks
        /// below: it receives the InvokeCompletedEventArgs that the SOAP client posts when an
        /// InvokeAsync call ends, and forwards its parts without reading the results itself.
        /// </summary>
        private void OnSupplierCreditNoteNotificationsOperationCompleted(object arg) {
            // The null test comes first, so no cast and no args object are made when no handler is
            // stored.
            if ((this.SupplierCreditNoteNotificationsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is passed as the whole reply array, and Error and Cancelled are passed
                // along even when set, so the args type decides what a handler may read.
                this.SupplierCreditNoteNotificationsCompletedEvent(this, new SupplierCreditNoteNotificationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal style: the request body is one element named after the operation in the
        /// request namespace, and each parameter becomes a child element named and ordered as in
        /// this method's signature.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnReasonList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnReasonList(int SupplierReturnReasonID, string strDealerCode) {
            // Invoke looks up this method's SOAP metadata by the name string, so the string must
            // match the C# method name exactly, and the array must list the arguments in signature
            // order. The call blocks until a reply arrives or Timeout expires, and a SOAP fault
            // from the server is thrown as a SoapException.
            object[] results = this.Invoke("SupplierReturnReasonList", new object[] {
                        SupplierReturnReasonID,
                        strDealerCode});
            // Slot 0 holds the deserialized return element; the cast assumes the server replies
            // with a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null user state, so the completion args carry nothing to tell this call apart
        /// from another call started the same way.
        /// </summary>
        public void SupplierReturnReasonListAsync(int SupplierReturnReasonID, string strDealerCode) {
            this.SupplierReturnReasonListAsync(SupplierReturnReasonID, strDealerCode, null);
        }
        
        /// <summary>
        /// userState comes back unchanged in the completion args, and it is also the key that
        /// CancelAsync takes to cancel this particular call.
        /// </summary>
        public void SupplierReturnReasonListAsync(int SupplierReturnReasonID, string strDealerCode, object userState) {
            // The delegate is created only on the first asynchronous call, so later calls reuse
            // the cached instance instead of allocating a new one each time.
            if ((this.SupplierReturnReasonListOperationCompleted == null)) {
                this.SupplierReturnReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnReasonListOperationCompleted);
            }
            // InvokeAsync returns at once; the argument array is serialized the same way as in the
            // blocking form, and the cached callback runs when the reply, a fault or a
            // cancellation ends the call.
            this.InvokeAsync("SupplierReturnReasonList", new object[] {
                        SupplierReturnReasonID,
                        strDealerCode}, this.SupplierReturnReasonListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when a reason-list call ends: it casts the posted argument back to
        /// InvokeCompletedEventArgs and forwards its results, error, cancellation flag and user
        /// state to the handler held in SupplierReturnReasonListCompletedEvent.
        /// </summary>
        private void OnSupplierReturnReasonListOperationCompleted(object arg) {
            if ((this.SupplierReturnReasonListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnReasonListCompletedEvent(this, new SupplierReturnReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Thirteen filter values go into one request. RALevelID is sent as a short, and DateFrom
        /// and DateTo are non-nullable DateTime values, so every call sends some date for both; the
        /// caller chooses which value stands for no limit.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnSearch(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, short RALevelID, string RANumber, int TrackableFormatID, string TrackableNumber, System.DateTime DateFrom, System.DateTime DateTo, string SupAuthorizationCode, string strDealerCode) {
            // The element order here is the wire order and must stay in step with the signature;
            // moving Reference after ReturnSiteID, for example, would send each value under the
            // other's element name and type.
            object[] results = this.Invoke("SupplierReturnSearch", new object[] {
                        SupplierReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        SupplierReturnStatusID,
                        RALevelID,
                        RANumber,
                        TrackableFormatID,
                        TrackableNumber,
                        DateFrom,
                        DateTo,
                        SupAuthorizationCode,
                        strDealerCode});
            // The reply's return element becomes slot 0; any other slot is ignored here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload without a user state; it delegates with null as the last argument.
        /// </summary>
        public void SupplierReturnSearchAsync(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, short RALevelID, string RANumber, int TrackableFormatID, string TrackableNumber, System.DateTime DateFrom, System.DateTime DateTo, string SupAuthorizationCode, string strDealerCode) {
            this.SupplierReturnSearchAsync(SupplierReturnID, Reference, ReturnSiteID, SupplierID, SupplierReturnStatusID, RALevelID, RANumber, TrackableFormatID, TrackableNumber, DateFrom, DateTo, SupAuthorizationCode, strDealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous search takes the same thirteen values in the same order as the blocking
        /// form, plus a caller-chosen token returned in the completion args.
        /// </summary>
        public void SupplierReturnSearchAsync(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, short RALevelID, string RANumber, int TrackableFormatID, string TrackableNumber, System.DateTime DateFrom, System.DateTime DateTo, string SupAuthorizationCode, string strDealerCode, object userState) {
            // The callback is built on first use, and its target is
            // OnSupplierReturnSearchOperationCompleted.
            if ((this.SupplierReturnSearchOperationCompleted == null)) {
                this.SupplierReturnSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnSearchOperationCompleted);
            }
            // The array order matches the blocking form, so both forms send identical request
            // bodies for the same inputs.
            this.InvokeAsync("SupplierReturnSearch", new object[] {
                        SupplierReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        SupplierReturnStatusID,
                        RALevelID,
                        RANumber,
                        TrackableFormatID,
                        TrackableNumber,
                        DateFrom,
                        DateTo,
                        SupAuthorizationCode,
                        strDealerCode}, this.SupplierReturnSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the search: it repackages the posted InvokeCompletedEventArgs as
        /// SupplierReturnSearchCompletedEventArgs for the stored handler.
        /// </summary>
        private void OnSupplierReturnSearchOperationCompleted(object arg) {
            if ((this.SupplierReturnSearchCompletedEvent != null)) {
                // The cast holds because InvokeAsync always posts an InvokeCompletedEventArgs to
                // its callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnSearchCompletedEvent(this, new SupplierReturnSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Advanced search sends nine values: a free-text Product term in place of the trackable
        /// and RA filters, and a date range written as Fromdate and ToDate, which must stay spelled
        /// this way because the element names are taken from them.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnAdvancedSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnAdvancedSearch(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, string Product, System.DateTime Fromdate, System.DateTime ToDate, string strDealerCode) {
            // The parameter names become XML element names, so renaming Fromdate to FromDate would
            // change the request the server receives.
            object[] results = this.Invoke("SupplierReturnAdvancedSearch", new object[] {
                        SupplierReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        SupplierReturnStatusID,
                        Product,
                        Fromdate,
                        ToDate,
                        strDealerCode});
            // Casts the return element to DataSet, as the other search calls do.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload of the advanced search.
        /// </summary>
        public void SupplierReturnAdvancedSearchAsync(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, string Product, System.DateTime Fromdate, System.DateTime ToDate, string strDealerCode) {
            this.SupplierReturnAdvancedSearchAsync(SupplierReturnID, Reference, ReturnSiteID, SupplierID, SupplierReturnStatusID, Product, Fromdate, ToDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous advanced search; userState travels with the call and comes back in the
        /// completion args.
        /// </summary>
        public void SupplierReturnAdvancedSearchAsync(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, string Product, System.DateTime Fromdate, System.DateTime ToDate, string strDealerCode, object userState) {
            if ((this.SupplierReturnAdvancedSearchOperationCompleted == null)) {
                // Binds the cached callback to OnSupplierReturnAdvancedSearchOperationCompleted on
                // first use.
                this.SupplierReturnAdvancedSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnAdvancedSearchOperationCompleted);
            }
            // Sends the same nine-element array as the blocking form.
            this.InvokeAsync("SupplierReturnAdvancedSearch", new object[] {
                        SupplierReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        SupplierReturnStatusID,
                        Product,
                        Fromdate,
                        ToDate,
                        strDealerCode}, this.SupplierReturnAdvancedSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the advanced search: it forwards the results, error, cancellation and
        /// user state to the stored handler.
        /// </summary>
        private void OnSupplierReturnAdvancedSearchOperationCompleted(object arg) {
            if ((this.SupplierReturnAdvancedSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnAdvancedSearchCompletedEvent(this, new SupplierReturnAdvancedSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches a single supplier return by its ID; only the ID and the dealer code are sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnSelect(int SupplierReturnID, string strDealerCode) {
            // Two-element argument array, in signature order.
            object[] results = this.Invoke("SupplierReturnSelect", new object[] {
                        SupplierReturnID,
                        strDealerCode});
            // The DataSet in slot 0 is returned as is, with no check of its tables or rows.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload for the single-return fetch.
        /// </summary>
        public void SupplierReturnSelectAsync(int SupplierReturnID, string strDealerCode) {
            this.SupplierReturnSelectAsync(SupplierReturnID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous fetch of one return; the completion args carry userState so a caller with
        /// several fetches in flight can match replies to requests.
        /// </summary>
        public void SupplierReturnSelectAsync(int SupplierReturnID, string strDealerCode, object userState) {
            if ((this.SupplierReturnSelectOperationCompleted == null)) {
                // Creates the cached callback for this operation on first use.
                this.SupplierReturnSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnSelectOperationCompleted);
            }
            this.InvokeAsync("SupplierReturnSelect", new object[] {
                        SupplierReturnID,
                        strDealerCode}, this.SupplierReturnSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the single-return fetch, built the same way as the other completion
        /// methods.
        /// </summary>
        private void OnSupplierReturnSelectOperationCompleted(object arg) {
            if ((this.SupplierReturnSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnSelectCompletedEvent(this, new SupplierReturnSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet of changes and gets a DataSet back. XmlSerializer writes a DataSet as
        /// its schema followed by a diffgram, so row states and original values travel with the
        /// request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is passed by value, so this method never replaces the caller's reference;
            // any updated data comes back only as the returned DataSet.
            object[] results = this.Invoke("SupplierReturnUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // The server's reply DataSet is a new object deserialized from the response, separate
            // from dsChanges.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload of the update.
        /// </summary>
        public void SupplierReturnUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SupplierReturnUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous update; the caller's DataSet is serialized from the array built here.
        /// </summary>
        public void SupplierReturnUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SupplierReturnUpdateOperationCompleted == null)) {
                // Creates the cached callback for the update on first use.
                this.SupplierReturnUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnUpdateOperationCompleted);
            }
            this.InvokeAsync("SupplierReturnUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.SupplierReturnUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the update: the returned DataSet is reachable only through the args built
        /// from Results.
        /// </summary>
        private void OnSupplierReturnUpdateOperationCompleted(object arg) {
            if ((this.SupplierReturnUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnUpdateCompletedEvent(this, new SupplierReturnUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Both dsChanges and bItemError are ref parameters, so the reply carries new values for
        /// them after the return value, and this method writes those values back to the caller's
        /// variables.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnUpdateWithTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnUpdateWithTransaction(ref System.Data.DataSet dsChanges, string strDealerCode, ref bool bItemError) {
            // The current bItemError value is sent as input as well as being read back, so the
            // value passed in reaches the server.
            object[] results = this.Invoke("SupplierReturnUpdateWithTransaction", new object[] {
                        dsChanges,
                        strDealerCode,
                        bItemError});
            // Reply slots follow the return value and then the ref parameters in declaration
            // order. For a reply of [result, changes, true], the caller's dsChanges now points to
            // the deserialized changes DataSet instead of the object passed in, and bItemError
            // becomes true.
            dsChanges = ((System.Data.DataSet)(results[1]));
            // Unboxing cast; it needs slot 2 to hold a bool.
            bItemError = ((bool)(results[2]));
            // The return value is read last, but it comes from slot 0, so the order of these three
            // assignments does not change the outcome.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The asynchronous form takes dsChanges and bItemError by value, so the caller's variables
        /// are never updated; the echoed values can be found only in slots 1 and 2 of the
        /// completion's Results array.
        /// </summary>
        public void SupplierReturnUpdateWithTransactionAsync(System.Data.DataSet dsChanges, string strDealerCode, bool bItemError) {
            this.SupplierReturnUpdateWithTransactionAsync(dsChanges, strDealerCode, bItemError, null);
        }
        
        /// <summary>
        /// Asynchronous transactional update; userState comes back in the completion args.
        /// </summary>
        public void SupplierReturnUpdateWithTransactionAsync(System.Data.DataSet dsChanges, string strDealerCode, bool bItemError, object userState) {
            if ((this.SupplierReturnUpdateWithTransactionOperationCompleted == null)) {
                // Creates the cached callback for the transactional update on first use.
                this.SupplierReturnUpdateWithTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnUpdateWithTransactionOperationCompleted);
            }
            // The three-element array matches the order of the blocking call, so the reply has the
            // same three-slot layout.
            this.InvokeAsync("SupplierReturnUpdateWithTransaction", new object[] {
                        dsChanges,
                        strDealerCode,
                        bItemError}, this.SupplierReturnUpdateWithTransactionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the transactional update: the whole three-slot Results array is handed to
        /// the args object, including the echoed DataSet and flag.
        /// </summary>
        private void OnSupplierReturnUpdateWithTransactionOperationCompleted(object arg) {
            if ((this.SupplierReturnUpdateWithTransactionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnUpdateWithTransactionCompletedEvent(this, new SupplierReturnUpdateWithTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Product search inside a supplier return using twelve values; here strDealerCode is
        /// second to last, ahead of LocationID, while the operations above put it last, so the
        /// positions must be kept as written.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnDetailProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnDetailProductSearch(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID) {
            // The array repeats the signature order exactly, including LocationID after
            // strDealerCode.
            object[] results = this.Invoke("SupplierReturnDetailProductSearch", new object[] {
                        SupplierReturnID,
                        ReturnSiteID,
                        SupplierID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode,
                        LocationID});
            // Returns the DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload of the detail product search.
        /// </summary>
        public void SupplierReturnDetailProductSearchAsync(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID) {
            this.SupplierReturnDetailProductSearchAsync(SupplierReturnID, ReturnSiteID, SupplierID, ProductName, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bReturnedProductsOnly, strDealerCode, LocationID, null);
        }
        
        /// <summary>
        /// Asynchronous detail product search, taking the same twelve values plus userState.
        /// </summary>
        public void SupplierReturnDetailProductSearchAsync(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, object userState) {
            if ((this.SupplierReturnDetailProductSearchOperationCompleted == null)) {
                // Creates the cached callback for the detail product search on first use.
                this.SupplierReturnDetailProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnDetailProductSearchOperationCompleted);
            }
            // Same element order as the blocking form, ending with LocationID.
            this.InvokeAsync("SupplierReturnDetailProductSearch", new object[] {
                        SupplierReturnID,
                        ReturnSiteID,
                        SupplierID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode,
                        LocationID}, this.SupplierReturnDetailProductSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the detail product search: it forwards the four parts of the posted args
        /// to the stored handler.
        /// </summary>
        private void OnSupplierReturnDetailProductSearchOperationCompleted(object arg) {
            if ((this.SupplierReturnDetailProductSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnDetailProductSearchCompletedEvent(this, new SupplierReturnDetailProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The two string pieces are joined into one constant at compile time, giving the
        /// SoapAction for the starting-ID search.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnDetailProductSearchWithStartingID" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnDetailProductSearchWithStartingID(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, int intStartingDetailID) {
            // The same twelve values as the plain detail search, plus intStartingDetailID as a
            // thirteenth element at the end.
            object[] results = this.Invoke("SupplierReturnDetailProductSearchWithStartingID", new object[] {
                        SupplierReturnID,
                        ReturnSiteID,
                        SupplierID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode,
                        LocationID,
                        intStartingDetailID});
            // Returns the DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload of the starting-ID search.
        /// </summary>
        public void SupplierReturnDetailProductSearchWithStartingIDAsync(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, int intStartingDetailID) {
            this.SupplierReturnDetailProductSearchWithStartingIDAsync(SupplierReturnID, ReturnSiteID, SupplierID, ProductName, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bReturnedProductsOnly, strDealerCode, LocationID, intStartingDetailID, null);
        }
        
        /// <summary>
        /// Asynchronous starting-ID search; the argument list matches the blocking form, plus
        /// userState.
        /// </summary>
        public void SupplierReturnDetailProductSearchWithStartingIDAsync(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, int intStartingDetailID, object userState) {
            if ((this.SupplierReturnDetailProductSearchWithStartingIDOperationCompleted == null)) {
                // Creates the cached callback for the starting-ID search on first use.
                this.SupplierReturnDetailProductSearchWithStartingIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnDetailProductSearchWithStartingIDOperationCompleted);
            }
            // The thirteen-element array ends with intStartingDetailID, as in the blocking call.
            this.InvokeAsync("SupplierReturnDetailProductSearchWithStartingID", new object[] {
                        SupplierReturnID,
                        ReturnSiteID,
                        SupplierID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode,
                        LocationID,
                        intStartingDetailID}, this.SupplierReturnDetailProductSearchWithStartingIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the starting-ID search: it wraps the posted args for the stored handler.
        /// </summary>
        private void OnSupplierReturnDetailProductSearchWithStartingIDOperationCompleted(object arg) {
            if ((this.SupplierReturnDetailProductSearchWithStartingIDCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnDetailProductSearchWithStartingIDCompletedEvent(this, new SupplierReturnDetailProductSearchWithStartingIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SoapAction for the byte-array variant, joined from two string pieces like the one above.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnDetailProductSearchWithStartingID" +
            "WithItems", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SupplierReturnDetailProductSearchWithStartingIDWithItems(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, int intStartingDetailID) {
            // Takes the same thirteen arguments in the same order as the starting-ID DataSet
            // search; only the declared return type differs.
            object[] results = this.Invoke("SupplierReturnDetailProductSearchWithStartingIDWithItems", new object[] {
                        SupplierReturnID,
                        ReturnSiteID,
                        SupplierID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode,
                        LocationID,
                        intStartingDetailID});
            // The return element is declared as base64Binary, so the serializer decodes its text
            // into this byte array; the bytes are passed to the caller unread.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload of the byte-array search.
        /// </summary>
        public void SupplierReturnDetailProductSearchWithStartingIDWithItemsAsync(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, int intStartingDetailID) {
            this.SupplierReturnDetailProductSearchWithStartingIDWithItemsAsync(SupplierReturnID, ReturnSiteID, SupplierID, ProductName, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bReturnedProductsOnly, strDealerCode, LocationID, intStartingDetailID, null);
        }
        
        /// <summary>
        /// Asynchronous byte-array search; the decoded array ends up in slot 0 of the completion's
        /// Results.
        /// </summary>
        public void SupplierReturnDetailProductSearchWithStartingIDWithItemsAsync(int SupplierReturnID, int ReturnSiteID, int SupplierID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, int LocationID, int intStartingDetailID, object userState) {
            if ((this.SupplierReturnDetailProductSearchWithStartingIDWithItemsOperationCompleted == null)) {
                // Creates the cached callback for the byte-array search on first use.
                this.SupplierReturnDetailProductSearchWithStartingIDWithItemsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnDetailProductSearchWithStartingIDWithItemsOperationCompleted);
            }
            // Same thirteen-element order as the blocking byte-array call.
            this.InvokeAsync("SupplierReturnDetailProductSearchWithStartingIDWithItems", new object[] {
                        SupplierReturnID,
                        ReturnSiteID,
                        SupplierID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode,
                        LocationID,
                        intStartingDetailID}, this.SupplierReturnDetailProductSearchWithStartingIDWithItemsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the byte-array search: it forwards Results unchanged, so the decoded
        /// bytes reach the handler through the args object.
        /// </summary>
        private void OnSupplierReturnDetailProductSearchWithStartingIDWithItemsOperationCompleted(object arg) {
            if ((this.SupplierReturnDetailProductSearchWithStartingIDWithItemsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnDetailProductSearchWithStartingIDWithItemsCompletedEvent(this, new SupplierReturnDetailProductSearchWithStartingIDWithItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Notification query with twelve values: site, location, category, department, product,
        /// supplier and employee filters, plus a cut-off date, a type number and an application ID,
        /// with the dealer code last.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnNotifications", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnNotifications(int SiteID, int LocationID, int ProductCategoryID, int DepartmentID, int ProductID, string ProductName, int SupplierID, System.DateTime ReturnDateBefore, int NotificationType, int EmployeeID, int ApplicationID, string strDealerCode) {
            // The array order matches the signature; ReturnDateBefore is a non-nullable DateTime,
            // so every call sends some date.
            object[] results = this.Invoke("SupplierReturnNotifications", new object[] {
                        SiteID,
                        LocationID,
                        ProductCategoryID,
                        DepartmentID,
                        ProductID,
                        ProductName,
                        SupplierID,
                        ReturnDateBefore,
                        NotificationType,
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            // Returns the DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-user-state overload of the notification query.
        /// </summary>
        public void SupplierReturnNotificationsAsync(int SiteID, int LocationID, int ProductCategoryID, int DepartmentID, int ProductID, string ProductName, int SupplierID, System.DateTime ReturnDateBefore, int NotificationType, int EmployeeID, int ApplicationID, string strDealerCode) {
            this.SupplierReturnNotificationsAsync(SiteID, LocationID, ProductCategoryID, DepartmentID, ProductID, ProductName, SupplierID, ReturnDateBefore, NotificationType, EmployeeID, ApplicationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous notification query; userState comes back in the completion args.
        /// </summary>
        public void SupplierReturnNotificationsAsync(int SiteID, int LocationID, int ProductCategoryID, int DepartmentID, int ProductID, string ProductName, int SupplierID, System.DateTime ReturnDateBefore, int NotificationType, int EmployeeID, int ApplicationID, string strDealerCode, object userState) {
            if ((this.SupplierReturnNotificationsOperationCompleted == null)) {
                // Creates the cached callback for the notification query on first use.
                this.SupplierReturnNotificationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnNotificationsOperationCompleted);
            }
            // The twelve values go out in the same order as in the blocking call.
            this.InvokeAsync("SupplierReturnNotifications", new object[] {
                        SiteID,
                        LocationID,
                        ProductCategoryID,
                        DepartmentID,
                        ProductID,
                        ProductName,
                        SupplierID,
                        ReturnDateBefore,
                        NotificationType,
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.SupplierReturnNotificationsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the notification query, built the same way as the other completion
        /// methods in this class.
        /// </summary>
        private void OnSupplierReturnNotificationsOperationCompleted(object arg) {
            if ((this.SupplierReturnNotificationsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object is built only after the null test above, and it is passed
                // directly to the stored handler with this client as the sender.
                this.SupplierReturnNotificationsCompletedEvent(this, new SupplierReturnNotificationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
