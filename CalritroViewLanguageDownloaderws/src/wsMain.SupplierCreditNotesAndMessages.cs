/*
 * Client-side proxy members for supplier credit-note and messaging operations of a SOAP web
 * service. Each operation comes in four parts: a blocking method, two Async start methods (with
 * and without a user state), and a private relay callback. The blocking method packs its arguments
 * into an object array, passes it to Invoke under the operation name, and casts the first result
 * to a DataSet. The Async path lazily builds one SendOrPostCallback per operation, caches it in a
 * per-operation field shared by every later call, and hands it to InvokeAsync. When a call ends,
 * the relay wraps results, error, cancellation flag and user state in an operation-specific
 * event-args object and raises the matching handler only when one is attached.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteSelect(int SupplierCredtiNoteID, int SupplierID, int SiteID, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. The base class matches
            // the array elements to this method's parameters by position, so their order must
            // follow the parameter list exactly. A SOAP fault or transport failure reaches the
            // caller as an exception, not as a null DataSet.
            object[] results = this.Invoke("SupplierCreditNoteSelect", new object[] {
                        SupplierCredtiNoteID,
                        SupplierID,
                        SiteID,
                        strDealerCode});
            // The operation declares one return value and no out parameters, so the result array
            // has a single slot. The cast yields null if the response carried no DataSet, and
            // throws InvalidCastException for any other type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSelectAsync(int SupplierCredtiNoteID, int SupplierID, int SiteID, string strDealerCode) {
            // This overload passes null as the user state. In the completion handler, this call
            // then cannot be told apart from other pending calls of the same operation that also
            // used null.
            this.SupplierCreditNoteSelectAsync(SupplierCredtiNoteID, SupplierID, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSelectAsync(int SupplierCredtiNoteID, int SupplierID, int SiteID, string strDealerCode, object userState) {
            // The delegate is created on the first Async call and kept in the field, so every
            // later call of this operation reuses the same instance. The field is shared by all
            // calls on this client object.
            if ((this.SupplierCreditNoteSelectOperationCompleted == null)) {
                // The callback points back at the private relay method below. That method turns
                // the base class's generic completion into the typed event for this operation.
                this.SupplierCreditNoteSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteSelectOperationCompleted);
            }
            // InvokeAsync returns at once. When the request finishes, the base class posts the
            // callback through the synchronization context captured at the start of the call. In a
            // Windows Forms or WPF app, the handler therefore runs on the thread that started the
            // call.
            this.InvokeAsync("SupplierCreditNoteSelect", new object[] {
                        SupplierCredtiNoteID,
                        SupplierID,
                        SiteID,
                        strDealerCode}, this.SupplierCreditNoteSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished asynchronous call, whether it succeeded, failed or was
        /// cancelled. The base class supplies arg as an InvokeCompletedEventArgs.
        /// </summary>
        private void OnSupplierCreditNoteSelectOperationCompleted(object arg) {
            // With no subscriber, the completion is dropped without trace, and so is any exception
            // it carries. A caller of the Async method who needs the outcome must attach a handler
            // before starting the call.
            if ((this.SupplierCreditNoteSelectCompleted != null)) {
                // The cast holds because this method is only reached as the callback registered
                // with InvokeAsync in the start method above.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed through unchanged. A handler
                // can match this completion to its start call by UserState, and should check Error
                // and Cancelled before it uses the result.
                this.SupplierCreditNoteSelectCompleted(this, new SupplierCreditNoteSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized into the request, so the server works on its own copy. Keys
            // or values the server assigns reach the caller only through the returned DataSet,
            // which is deserialized from the response as a new object.
            object[] results = this.Invoke("SupplierCreditNoteSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Same single-slot result as the other operations. A null here means the response held
            // no DataSet, not that the save failed; a failure arrives as an exception from Invoke.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Delegates with a null user state. Overlapping saves started this way arrive at the
            // handler with nothing to tell them apart.
            this.SupplierCreditNoteSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Shares the lazy one-time delegate creation used by every operation in this class.
            // The same field serves all later save calls on this client.
            if ((this.SupplierCreditNoteSaveOperationCompleted == null)) {
                this.SupplierCreditNoteSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteSaveOperationCompleted);
            }
            // The DataSet is serialized when the request is built. Changes a caller makes to
            // dsChanges after this point may or may not be in the request, so leave it untouched
            // until the completion arrives.
            this.InvokeAsync("SupplierCreditNoteSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.SupplierCreditNoteSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the save operation. It is reached only through the callback cached in the
        /// field above.
        /// </summary>
        private void OnSupplierCreditNoteSaveOperationCompleted(object arg) {
            // If no handler is attached, the server's reply and any error are discarded.
            if ((this.SupplierCreditNoteSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The save result is wrapped in its own typed args class, so handlers for other
                // operations are never raised by this call.
                this.SupplierCreditNoteSaveCompleted(this, new SupplierCreditNoteSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteSearch(string Reference, int SupplierID, string strDealerCode) {
            // The three values go in the order Reference, SupplierID, strDealerCode, matching the
            // parameter list. Reference is a string and may be null; XML serialization then
            // encodes it as an absent or nil element rather than an empty string.
            object[] results = this.Invoke("SupplierCreditNoteSearch", new object[] {
                        Reference,
                        SupplierID,
                        strDealerCode});
            // Returns whatever DataSet the service produced for the search. An empty result set
            // comes back as a DataSet with no rows, not as null, unless the service itself returns
            // nothing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSearchAsync(string Reference, int SupplierID, string strDealerCode) {
            // Null user state; see the matching Async overloads above for what that means in the
            // handler.
            this.SupplierCreditNoteSearchAsync(Reference, SupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSearchAsync(string Reference, int SupplierID, string strDealerCode, object userState) {
            // Lazy creation of the search callback. It is independent of the save callback, so
            // starting one operation never builds or replaces the delegate of another.
            if ((this.SupplierCreditNoteSearchOperationCompleted == null)) {
                this.SupplierCreditNoteSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteSearchOperationCompleted);
            }
            // Starts the search without waiting. The arguments are copied into the array now, so
            // changing the caller's variables afterwards does not affect the request.
            this.InvokeAsync("SupplierCreditNoteSearch", new object[] {
                        Reference,
                        SupplierID,
                        strDealerCode}, this.SupplierCreditNoteSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for SupplierCreditNoteSearch, following the same pattern as the relays above.
        /// </summary>
        private void OnSupplierCreditNoteSearchOperationCompleted(object arg) {
            // Completion is raised only to subscribers of SupplierCreditNoteSearchCompleted.
            // Subscribers of the TRNo or Export variants are not called for this operation.
            if ((this.SupplierCreditNoteSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error is set instead of a usable result when the call failed, so the handler
                // must inspect it first.
                this.SupplierCreditNoteSearchCompleted(this, new SupplierCreditNoteSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteSearchWithTRNo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteSearchWithTRNo(string Reference, int SupplierID, string TrackableNo, string strDealerCode) {
            // Like SupplierCreditNoteSearch but with TrackableNo inserted third. Reference,
            // TrackableNo and strDealerCode are all strings, so swapping two of them in this array
            // would still compile yet send the wrong values, with no error.
            object[] results = this.Invoke("SupplierCreditNoteSearchWithTRNo", new object[] {
                        Reference,
                        SupplierID,
                        TrackableNo,
                        strDealerCode});
            // Single-slot result cast to DataSet, as in every operation in this class.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSearchWithTRNoAsync(string Reference, int SupplierID, string TrackableNo, string strDealerCode) {
            // Forwards to the user-state overload with null.
            this.SupplierCreditNoteSearchWithTRNoAsync(Reference, SupplierID, TrackableNo, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSearchWithTRNoAsync(string Reference, int SupplierID, string TrackableNo, string strDealerCode, object userState) {
            // Lazily creates and caches this operation's callback. The null check keeps a single
            // delegate instance across repeated calls.
            if ((this.SupplierCreditNoteSearchWithTRNoOperationCompleted == null)) {
                this.SupplierCreditNoteSearchWithTRNoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteSearchWithTRNoOperationCompleted);
            }
            // Four arguments in the same order as the synchronous method. The callback field is
            // passed by its current value, which is never null here because of the check above.
            this.InvokeAsync("SupplierCreditNoteSearchWithTRNo", new object[] {
                        Reference,
                        SupplierID,
                        TrackableNo,
                        strDealerCode}, this.SupplierCreditNoteSearchWithTRNoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the TRNo search.
        /// </summary>
        private void OnSupplierCreditNoteSearchWithTRNoOperationCompleted(object arg) {
            // With no subscriber, the result is dropped.
            if ((this.SupplierCreditNoteSearchWithTRNoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the base class's results array, so handlers reach the
                // DataSet through the args class rather than through arg.
                this.SupplierCreditNoteSearchWithTRNoCompleted(this, new SupplierCreditNoteSearchWithTRNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteSearchExport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteSearchExport(string Reference, int SupplierID, string DespatchRef, int SiteID, string strDealerCode) {
            // Five arguments. SiteID sits fourth, between DespatchRef and strDealerCode, unlike
            // SupplierCreditNoteSelect, where SiteID comes third and follows the two IDs.
            object[] results = this.Invoke("SupplierCreditNoteSearchExport", new object[] {
                        Reference,
                        SupplierID,
                        DespatchRef,
                        SiteID,
                        strDealerCode});
            // The export result is a DataSet like the others. Any file writing or formatting
            // happens outside this proxy.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSearchExportAsync(string Reference, int SupplierID, string DespatchRef, int SiteID, string strDealerCode) {
            // Null user state overload.
            this.SupplierCreditNoteSearchExportAsync(Reference, SupplierID, DespatchRef, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSearchExportAsync(string Reference, int SupplierID, string DespatchRef, int SiteID, string strDealerCode, object userState) {
            // Builds this operation's callback only once per client instance.
            if ((this.SupplierCreditNoteSearchExportOperationCompleted == null)) {
                this.SupplierCreditNoteSearchExportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteSearchExportOperationCompleted);
            }
            // The arguments are boxed and copied into the array in declared order before the
            // request is queued.
            this.InvokeAsync("SupplierCreditNoteSearchExport", new object[] {
                        Reference,
                        SupplierID,
                        DespatchRef,
                        SiteID,
                        strDealerCode}, this.SupplierCreditNoteSearchExportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the export search.
        /// </summary>
        private void OnSupplierCreditNoteSearchExportOperationCompleted(object arg) {
            // The completion is reported only if SupplierCreditNoteSearchExportCompleted has
            // subscribers.
            if ((this.SupplierCreditNoteSearchExportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the generic completion data in the export-specific args type.
                this.SupplierCreditNoteSearchExportCompleted(this, new SupplierCreditNoteSearchExportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteSaveImport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteSaveImport(System.Data.DataSet ds, int LogedInEmployeeID, int SupplierID, string strDealerCode) {
            // ds travels serialized together with the three scalar values. The server reads them
            // positionally in the order ds, LogedInEmployeeID, SupplierID, strDealerCode.
            object[] results = this.Invoke("SupplierCreditNoteSaveImport", new object[] {
                        ds,
                        LogedInEmployeeID,
                        SupplierID,
                        strDealerCode});
            // The returned DataSet is a new object from the response and is separate from ds. Rows
            // in ds are not updated by the import.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSaveImportAsync(System.Data.DataSet ds, int LogedInEmployeeID, int SupplierID, string strDealerCode) {
            // Forwards with a null user state.
            this.SupplierCreditNoteSaveImportAsync(ds, LogedInEmployeeID, SupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteSaveImportAsync(System.Data.DataSet ds, int LogedInEmployeeID, int SupplierID, string strDealerCode, object userState) {
            // Caches the import callback on first use, so repeated imports reuse one delegate.
            if ((this.SupplierCreditNoteSaveImportOperationCompleted == null)) {
                this.SupplierCreditNoteSaveImportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteSaveImportOperationCompleted);
            }
            // Once queued, the import's result is reported only through the relay below, never
            // returned from this method.
            this.InvokeAsync("SupplierCreditNoteSaveImport", new object[] {
                        ds,
                        LogedInEmployeeID,
                        SupplierID,
                        strDealerCode}, this.SupplierCreditNoteSaveImportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the import. Its handler member carries an Event suffix, unlike the operations
        /// above.
        /// </summary>
        private void OnSupplierCreditNoteSaveImportOperationCompleted(object arg) {
            // Subscribers must attach to SupplierCreditNoteSaveImportCompletedEvent. Attaching a
            // handler with any other name does not receive this completion.
            if ((this.SupplierCreditNoteSaveImportCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the base class's results, error, cancellation flag and user state into
                // the import-specific args.
                this.SupplierCreditNoteSaveImportCompletedEvent(this, new SupplierCreditNoteSaveImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteReferenceValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteReferenceValidation(string sReference, int iSupplierCreditNoteID, string strDealerCode) {
            // The sReference string and iSupplierCreditNoteID are sent together, so the service
            // can take the current note's own ID into account when it checks the reference. How it
            // uses the two is decided on the server.
            object[] results = this.Invoke("SupplierCreditNoteReferenceValidation", new object[] {
                        sReference,
                        iSupplierCreditNoteID,
                        strDealerCode});
            // The validation outcome arrives as a DataSet. Its layout is set by the service, and
            // this method does not interpret it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteReferenceValidationAsync(string sReference, int iSupplierCreditNoteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SupplierCreditNoteReferenceValidationAsync(sReference, iSupplierCreditNoteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteReferenceValidationAsync(string sReference, int iSupplierCreditNoteID, string strDealerCode, object userState) {
            // Creates the validation callback once and caches it in its field.
            if ((this.SupplierCreditNoteReferenceValidationOperationCompleted == null)) {
                this.SupplierCreditNoteReferenceValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteReferenceValidationOperationCompleted);
            }
            // Validation runs asynchronously. A caller that must block a save until validation
            // passes has to wait for the handler, or call the synchronous method instead.
            this.InvokeAsync("SupplierCreditNoteReferenceValidation", new object[] {
                        sReference,
                        iSupplierCreditNoteID,
                        strDealerCode}, this.SupplierCreditNoteReferenceValidationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the reference validation.
        /// </summary>
        private void OnSupplierCreditNoteReferenceValidationOperationCompleted(object arg) {
            // The handler member follows the Event-suffix naming, as in the import relay.
            if ((this.SupplierCreditNoteReferenceValidationCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the validation handler with the typed args.
                this.SupplierCreditNoteReferenceValidationCompletedEvent(this, new SupplierCreditNoteReferenceValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNotePrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNotePrintSelect(int iSupplierCreditNoteID, string strDealerCode) {
            // Only the note ID and strDealerCode are sent, so the returned print data is selected
            // by ID alone.
            object[] results = this.Invoke("SupplierCreditNotePrintSelect", new object[] {
                        iSupplierCreditNoteID,
                        strDealerCode});
            // Cast of the single result to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNotePrintSelectAsync(int iSupplierCreditNoteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SupplierCreditNotePrintSelectAsync(iSupplierCreditNoteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNotePrintSelectAsync(int iSupplierCreditNoteID, string strDealerCode, object userState) {
            // Creates the print-select callback on first use.
            if ((this.SupplierCreditNotePrintSelectOperationCompleted == null)) {
                this.SupplierCreditNotePrintSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNotePrintSelectOperationCompleted);
            }
            // Queues the print-select request and returns immediately.
            this.InvokeAsync("SupplierCreditNotePrintSelect", new object[] {
                        iSupplierCreditNoteID,
                        strDealerCode}, this.SupplierCreditNotePrintSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the print selection.
        /// </summary>
        private void OnSupplierCreditNotePrintSelectOperationCompleted(object arg) {
            // The handler name ends in CompletedEvent, so subscribers attach to
            // SupplierCreditNotePrintSelectCompletedEvent.
            if ((this.SupplierCreditNotePrintSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the print-select args from the base class's completion data.
                this.SupplierCreditNotePrintSelectCompletedEvent(this, new SupplierCreditNotePrintSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MessageComposeSelect_Secure", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet MessageComposeSelect_Secure(int MessageID, string strDealerCode) {
            // Because of the SoapHeader attribute on this method, Invoke reads the member named
            // cCalritroAuthenticationValue on this client at call time and sends its value as a
            // SOAP header. Set that member before calling; changing it later affects only later
            // calls.
            object[] results = this.Invoke("MessageComposeSelect_Secure", new object[] {
                        MessageID,
                        strDealerCode});
            // Single DataSet result, as elsewhere.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MessageComposeSelect_SecureAsync(int MessageID, string strDealerCode) {
            // Forwards with a null user state.
            this.MessageComposeSelect_SecureAsync(MessageID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MessageComposeSelect_SecureAsync(int MessageID, string strDealerCode, object userState) {
            // Creates this operation's callback once, as the other operations do.
            if ((this.MessageComposeSelect_SecureOperationCompleted == null)) {
                this.MessageComposeSelect_SecureOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMessageComposeSelect_SecureOperationCompleted);
            }
            // InvokeAsync looks up this method's metadata by the operation name, so the async path
            // sends the same SOAP header as the blocking call.
            this.InvokeAsync("MessageComposeSelect_Secure", new object[] {
                        MessageID,
                        strDealerCode}, this.MessageComposeSelect_SecureOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the secured compose select.
        /// </summary>
        private void OnMessageComposeSelect_SecureOperationCompleted(object arg) {
            // The completion is dropped if no handler is attached.
            if ((this.MessageComposeSelect_SecureCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the same results, error, cancellation flag and user state
                // as the base class's args.
                this.MessageComposeSelect_SecureCompletedEvent(this, new MessageComposeSelect_SecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MessageSearchSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MessageSearchSelect(int SenderEmployeeID, int RecipientEmployeeID, int RecipientSiteID, string Subject, string Contains, System.DateTime FromDate, System.DateTime ToDate, bool bNonExpired, bool bUnRead, bool bNonIgnored, bool bSent, string strDealerCode) {
            // Twelve arguments: three IDs, two strings, the FromDate–ToDate range, four flags, and
            // strDealerCode. DateTime is a value type, so a date range is always sent. XML
            // serialization writes each date with or without an offset depending on its Kind.
            object[] results = this.Invoke("MessageSearchSelect", new object[] {
                        SenderEmployeeID,
                        RecipientEmployeeID,
                        RecipientSiteID,
                        Subject,
                        Contains,
                        FromDate,
                        ToDate,
                        bNonExpired,
                        bUnRead,
                        bNonIgnored,
                        bSent,
                        strDealerCode});
            // Returns the message search result as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MessageSearchSelectAsync(int SenderEmployeeID, int RecipientEmployeeID, int RecipientSiteID, string Subject, string Contains, System.DateTime FromDate, System.DateTime ToDate, bool bNonExpired, bool bUnRead, bool bNonIgnored, bool bSent, string strDealerCode) {
            // Forwards all twelve values plus a null user state. Any reordering here must match
            // the overload it calls.
            this.MessageSearchSelectAsync(SenderEmployeeID, RecipientEmployeeID, RecipientSiteID, Subject, Contains, FromDate, ToDate, bNonExpired, bUnRead, bNonIgnored, bSent, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MessageSearchSelectAsync(int SenderEmployeeID, int RecipientEmployeeID, int RecipientSiteID, string Subject, string Contains, System.DateTime FromDate, System.DateTime ToDate, bool bNonExpired, bool bUnRead, bool bNonIgnored, bool bSent, string strDealerCode, object userState) {
            // Creates the message-search callback once.
            if ((this.MessageSearchSelectOperationCompleted == null)) {
                this.MessageSearchSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMessageSearchSelectOperationCompleted);
            }
            // The flags go in the order bNonExpired, bUnRead, bNonIgnored, bSent. All four are
            // bool, so a swap would compile silently and flip the search criteria.
            this.InvokeAsync("MessageSearchSelect", new object[] {
                        SenderEmployeeID,
                        RecipientEmployeeID,
                        RecipientSiteID,
                        Subject,
                        Contains,
                        FromDate,
                        ToDate,
                        bNonExpired,
                        bUnRead,
                        bNonIgnored,
                        bSent,
                        strDealerCode}, this.MessageSearchSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the message search.
        /// </summary>
        private void OnMessageSearchSelectOperationCompleted(object arg) {
            // Subscribers attach to MessageSearchSelectCompletedEvent.
            if ((this.MessageSearchSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed message-search completion.
                this.MessageSearchSelectCompletedEvent(this, new MessageSearchSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MessageReadSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MessageReadSelect(int MessageID, int RecipientEmployeeID, string strDealerCode) {
            // MessageID and RecipientEmployeeID are both ints and are sent in that order. Swapping
            // them would compile and query the wrong message.
            object[] results = this.Invoke("MessageReadSelect", new object[] {
                        MessageID,
                        RecipientEmployeeID,
                        strDealerCode});
            // Returns the DataSet produced for this read request.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MessageReadSelectAsync(int MessageID, int RecipientEmployeeID, string strDealerCode) {
            // Forwards with a null user state.
            this.MessageReadSelectAsync(MessageID, RecipientEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MessageReadSelectAsync(int MessageID, int RecipientEmployeeID, string strDealerCode, object userState) {
            // Creates and caches this operation's callback on first use.
            if ((this.MessageReadSelectOperationCompleted == null)) {
                this.MessageReadSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMessageReadSelectOperationCompleted);
            }
            // Starts the read request asynchronously.
            this.InvokeAsync("MessageReadSelect", new object[] {
                        MessageID,
                        RecipientEmployeeID,
                        strDealerCode}, this.MessageReadSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the message read.
        /// </summary>
        private void OnMessageReadSelectOperationCompleted(object arg) {
            // With no subscriber, the read completion and any error are dropped.
            if ((this.MessageReadSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the read-specific args and raises the handler.
                this.MessageReadSelectCompletedEvent(this, new MessageReadSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MessageComposeUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MessageComposeUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized as sent. Values the server adds come back only in the
            // returned DataSet.
            object[] results = this.Invoke("MessageComposeUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // The response DataSet is a separate object from dsChanges.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MessageComposeUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null user state.
            this.MessageComposeUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MessageComposeUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Builds the compose-update callback once.
            if ((this.MessageComposeUpdateOperationCompleted == null)) {
                this.MessageComposeUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMessageComposeUpdateOperationCompleted);
            }
            // dsChanges should stay unchanged until the completion arrives, since it is serialized
            // when the request is built.
            this.InvokeAsync("MessageComposeUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.MessageComposeUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the compose update.
        /// </summary>
        private void OnMessageComposeUpdateOperationCompleted(object arg) {
            // Subscribers attach to MessageComposeUpdateCompletedEvent.
            if ((this.MessageComposeUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the handler with the compose-update args.
                this.MessageComposeUpdateCompletedEvent(this, new MessageComposeUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MessageSearchUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MessageSearchUpdate(System.Data.DataSet dsChanges, int SenderEmployeeID, int RecipientEmployeeID, int RecipientSiteID, string Subject, string Contains, System.DateTime FromDate, System.DateTime ToDate, bool bNonExpired, bool bUnRead, bool bNonIgnored, bool bSent, string strDealerCode) {
            // Thirteen entries: dsChanges first, then the same twelve search arguments as
            // MessageSearchSelect in the same order. Both the changes and the filter therefore
            // travel in one request.
            object[] results = this.Invoke("MessageSearchUpdate", new object[] {
                        dsChanges,
                        SenderEmployeeID,
                        RecipientEmployeeID,
                        RecipientSiteID,
                        Subject,
                        Contains,
                        FromDate,
                        ToDate,
                        bNonExpired,
                        bUnRead,
                        bNonIgnored,
                        bSent,
                        strDealerCode});
            // Single-slot DataSet result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MessageSearchUpdateAsync(System.Data.DataSet dsChanges, int SenderEmployeeID, int RecipientEmployeeID, int RecipientSiteID, string Subject, string Contains, System.DateTime FromDate, System.DateTime ToDate, bool bNonExpired, bool bUnRead, bool bNonIgnored, bool bSent, string strDealerCode) {
            // Forwards all thirteen values with a null user state.
            this.MessageSearchUpdateAsync(dsChanges, SenderEmployeeID, RecipientEmployeeID, RecipientSiteID, Subject, Contains, FromDate, ToDate, bNonExpired, bUnRead, bNonIgnored, bSent, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MessageSearchUpdateAsync(System.Data.DataSet dsChanges, int SenderEmployeeID, int RecipientEmployeeID, int RecipientSiteID, string Subject, string Contains, System.DateTime FromDate, System.DateTime ToDate, bool bNonExpired, bool bUnRead, bool bNonIgnored, bool bSent, string strDealerCode, object userState) {
            // Creates the search-update callback on first use.
            if ((this.MessageSearchUpdateOperationCompleted == null)) {
                this.MessageSearchUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMessageSearchUpdateOperationCompleted);
            }
            // Array order must match the parameter list. Here dsChanges is index 0, so each search
            // argument sits one position later than in MessageSearchSelect.
            this.InvokeAsync("MessageSearchUpdate", new object[] {
                        dsChanges,
                        SenderEmployeeID,
                        RecipientEmployeeID,
                        RecipientSiteID,
                        Subject,
                        Contains,
                        FromDate,
                        ToDate,
                        bNonExpired,
                        bUnRead,
                        bNonIgnored,
                        bSent,
                        strDealerCode}, this.MessageSearchUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relay for the search update, the last operation in this group.
        /// </summary>
        private void OnMessageSearchUpdateOperationCompleted(object arg) {
            // The completion is reported only when MessageSearchUpdateCompletedEvent has a
            // subscriber.
            if ((this.MessageSearchUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data in the search-update args and raises the handler.
                this.MessageSearchUpdateCompletedEvent(this, new MessageSearchUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
