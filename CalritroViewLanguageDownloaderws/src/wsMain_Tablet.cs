/*
 * Adds remote operations to the wsMain SOAP client proxy. Each one sends a DataSet, identifiers or
 * flags together with a dealer code to the web service and gets a DataSet back. A synchronous
 * method packs its arguments into an object array, calls the blocking Invoke and casts the first
 * result to DataSet. An Async overload without userState forwards null to the overload that takes
 * it, which creates a SendOrPostCallback once per operation, stores it in a field and calls
 * InvokeAsync. The private On…OperationCompleted handler then turns the InvokeCompletedEventArgs
 * into typed event args and raises that operation's Completed event.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts DealerConnectionFileInsert without waiting and returns at once. The outcome
        /// arrives later through DealerConnectionFileInsertCompleted, with userState handed back
        /// unchanged so a caller running several calls at a time can tell them apart.
        /// </summary>
        public void DealerConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode, object userState) {
            // The callback delegate is built only on the first async call and kept in the field,
            // so later calls on the same proxy reuse one SendOrPostCallback instead of allocating
            // a new one each time.
            if ((this.DealerConnectionFileInsertOperationCompleted == null)) {
                this.DealerConnectionFileInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerConnectionFileInsertOperationCompleted);
            }
            // The array must hold ds, ImportRef and strDealerCode in the order the remote method
            // declares them, because the SOAP serializer maps slots to parameters by position. The
            // operation name string selects which method's metadata is used.
            this.InvokeAsync("DealerConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode}, this.DealerConnectionFileInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// InvokeAsync posts this through the synchronization context that was current when the
        /// call started, so a handler attached from a UI thread runs back on that thread.
        /// </summary>
        private void OnDealerConnectionFileInsertOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped, including any Error it carries, so a
            // caller that never attaches a handler gets no signal that the call failed.
            if ((this.DealerConnectionFileInsertCompleted != null)) {
                // InvokeAsync hands its callback an InvokeCompletedEventArgs. Results holds the
                // returned values, Error any exception, and Cancelled whether CancelAsync stopped
                // the call.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed to the typed args in that
                // order, with the proxy itself as sender.
                this.DealerConnectionFileInsertCompleted(this, new DealerConnectionFileInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Literal use with Wrapped parameter style means the three parameters travel as child
        /// elements of one request element named after the operation. The reply is read from the
        /// matching response element in the response namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/OrangeConnectionFileInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet OrangeConnectionFileInsert(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            // Invoke blocks the calling thread until the reply arrives. A SOAP fault from the
            // server is thrown as a SoapException and a transport failure as a WebException, so in
            // both cases the cast below is never reached.
            object[] results = this.Invoke("OrangeConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode});
            // Slot 0 holds the operation's return value. A null DataSet from the server passes
            // through the cast as null, so callers must check before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passing null as userState means the completion event cannot tell this call apart from
        /// other pending OrangeConnectionFileInsert calls on the same proxy.
        /// </summary>
        public void OrangeConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode) {
            this.OrangeConnectionFileInsertAsync(ds, ImportRef, strDealerCode, null);
        }
        
        /// <summary>
        /// Follows the same steps as the synchronous OrangeConnectionFileInsert, but the request
        /// runs off the calling thread and this method returns before any reply exists.
        /// </summary>
        public void OrangeConnectionFileInsertAsync(System.Data.DataSet ds, string ImportRef, string strDealerCode, object userState) {
            // The null check keeps one delegate per proxy instance for this operation, shared by
            // every async call made through that instance.
            if ((this.OrangeConnectionFileInsertOperationCompleted == null)) {
                this.OrangeConnectionFileInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnOrangeConnectionFileInsertOperationCompleted);
            }
            // The operation name and argument order match OrangeConnectionFileInsert above. If one
            // is changed without the other, the sync and async paths send different messages.
            this.InvokeAsync("OrangeConnectionFileInsert", new object[] {
                        ds,
                        ImportRef,
                        strDealerCode}, this.OrangeConnectionFileInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion callback into the OrangeConnectionFileInsertCompleted
        /// event.
        /// </summary>
        private void OnOrangeConnectionFileInsertOperationCompleted(object arg) {
            if ((this.OrangeConnectionFileInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled is true when CancelAsync was called with this call's userState.
                // Handlers should check it and Error before using the results.
                this.OrangeConnectionFileInsertCompleted(this, new OrangeConnectionFileInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Two-argument form with no ImportRef. It shares its C# name with the four-argument
        /// overload below, but keeps the plain operation name on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionFileInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrepayConnectionFileInsert(System.Data.DataSet ds, string strDealerCode) {
            // Two slots, ds then strDealerCode, matching the parameter order above.
            object[] results = this.Invoke("PrepayConnectionFileInsert", new object[] {
                        ds,
                        strDealerCode});
            // A returned value of any type other than DataSet would throw InvalidCastException
            // here rather than reach the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState to the three-argument overload.
        /// </summary>
        public void PrepayConnectionFileInsertAsync(System.Data.DataSet ds, string strDealerCode) {
            this.PrepayConnectionFileInsertAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses its own callback field and event, separate from the PrepayConnectionFileInsert1
        /// pair, so completions of the two overloads never cross.
        /// </summary>
        public void PrepayConnectionFileInsertAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.PrepayConnectionFileInsertOperationCompleted == null)) {
                this.PrepayConnectionFileInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionFileInsertOperationCompleted);
            }
            // The two-slot array mirrors the synchronous PrepayConnectionFileInsert(ds,
            // strDealerCode).
            this.InvokeAsync("PrepayConnectionFileInsert", new object[] {
                        ds,
                        strDealerCode}, this.PrepayConnectionFileInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises PrepayConnectionFileInsertCompleted. The four-argument overload reports through
        /// PrepayConnectionFileInsert1Completed instead.
        /// </summary>
        private void OnPrepayConnectionFileInsertOperationCompleted(object arg) {
            if ((this.PrepayConnectionFileInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionFileInsertCompleted(this, new PrepayConnectionFileInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This overload has its own wire names: the request element is
        /// PrepayConnectionFileInsertWithStatus, the response element
        /// PrepayConnectionFileInsertWithStatusResponse, and its SOAP action differs from the
        /// two-argument form. The service therefore sees a distinct operation, and MessageName
        /// keeps the two C# overloads apart inside the proxy.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionFileInsertWithStatus", RequestElementName="PrepayConnectionFileInsertWithStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="PrepayConnectionFileInsertWithStatusResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("PrepayConnectionFileInsertWithStatusResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="PrepayConnectionFileInsert1")]
        public System.Data.DataSet PrepayConnectionFileInsert(System.Data.DataSet ds, bool bRunbyService, bool bRunImmediately, string strDealerCode) {
            // Invoke receives the message name PrepayConnectionFileInsert1, not the C# method
            // name. The proxy looks up operation metadata by message name, and two methods share
            // the C# name, so passing the C# name would pick the other overload's metadata.
            object[] results = this.Invoke("PrepayConnectionFileInsert1", new object[] {
                        ds,
                        bRunbyService,
                        bRunImmediately,
                        strDealerCode});
            // The return attribute names the result element
            // PrepayConnectionFileInsertWithStatusResult, and its DataSet comes back in slot 0
            // like every other call here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Named after the message name because the plain PrepayConnectionFileInsertAsync overloads
        /// already belong to the two-argument form. Forwards a null userState.
        /// </summary>
        public void PrepayConnectionFileInsert1Async(System.Data.DataSet ds, bool bRunbyService, bool bRunImmediately, string strDealerCode) {
            this.PrepayConnectionFileInsert1Async(ds, bRunbyService, bRunImmediately, strDealerCode, null);
        }
        
        /// <summary>
        /// The two boolean flags are boxed into the object array between ds and strDealerCode,
        /// giving four slots.
        /// </summary>
        public void PrepayConnectionFileInsert1Async(System.Data.DataSet ds, bool bRunbyService, bool bRunImmediately, string strDealerCode, object userState) {
            if ((this.PrepayConnectionFileInsert1OperationCompleted == null)) {
                this.PrepayConnectionFileInsert1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionFileInsert1OperationCompleted);
            }
            // Uses the message name, as the synchronous overload does, so the async call
            // serializes the four-parameter signature and not the two-parameter one.
            this.InvokeAsync("PrepayConnectionFileInsert1", new object[] {
                        ds,
                        bRunbyService,
                        bRunImmediately,
                        strDealerCode}, this.PrepayConnectionFileInsert1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises PrepayConnectionFileInsert1Completed, the event reserved for the four-argument
        /// overload.
        /// </summary>
        private void OnPrepayConnectionFileInsert1OperationCompleted(object arg) {
            if ((this.PrepayConnectionFileInsert1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionFileInsert1Completed(this, new PrepayConnectionFileInsert1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends no DataSet, only the ImportRef string, the same two boolean flags as
        /// PrepayConnectionFileInsert1 and the dealer code, yet still expects a DataSet in reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionFileUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrepayConnectionFileUpdate(string ImportRef, bool bRunbyService, bool bRunImmediately, string strDealerCode) {
            // The order is ImportRef, bRunbyService, bRunImmediately, strDealerCode. Swapping the
            // two booleans would still compile but send each value to the other parameter.
            object[] results = this.Invoke("PrepayConnectionFileUpdate", new object[] {
                        ImportRef,
                        bRunbyService,
                        bRunImmediately,
                        strDealerCode});
            // Returns the DataSet in slot 0, or null if the service sent none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState to the five-argument overload.
        /// </summary>
        public void PrepayConnectionFileUpdateAsync(string ImportRef, bool bRunbyService, bool bRunImmediately, string strDealerCode) {
            this.PrepayConnectionFileUpdateAsync(ImportRef, bRunbyService, bRunImmediately, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback field is created on first use and then shared by every
        /// PrepayConnectionFileUpdateAsync call on this proxy.
        /// </summary>
        public void PrepayConnectionFileUpdateAsync(string ImportRef, bool bRunbyService, bool bRunImmediately, string strDealerCode, object userState) {
            if ((this.PrepayConnectionFileUpdateOperationCompleted == null)) {
                this.PrepayConnectionFileUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionFileUpdateOperationCompleted);
            }
            // Argument order and operation name must stay in step with the synchronous
            // PrepayConnectionFileUpdate above.
            this.InvokeAsync("PrepayConnectionFileUpdate", new object[] {
                        ImportRef,
                        bRunbyService,
                        bRunImmediately,
                        strDealerCode}, this.PrepayConnectionFileUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises PrepayConnectionFileUpdateCompleted only when a handler is attached. Otherwise
        /// the reply, or any error, is discarded.
        /// </summary>
        private void OnPrepayConnectionFileUpdateOperationCompleted(object arg) {
            if ((this.PrepayConnectionFileUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionFileUpdateCompleted(this, new PrepayConnectionFileUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ID is boxed as an int and written as an integer element, so any 32-bit value, including
        /// zero or a negative one, is sent as given. The proxy does no range check.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionFileList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrepayConnectionFileList(int ID, string strDealerCode) {
            // Two slots, ID then strDealerCode.
            object[] results = this.Invoke("PrepayConnectionFileList", new object[] {
                        ID,
                        strDealerCode});
            // Cast of the single return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void PrepayConnectionFileListAsync(int ID, string strDealerCode) {
            this.PrepayConnectionFileListAsync(ID, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates the shared callback, then queues the list request without blocking.
        /// </summary>
        public void PrepayConnectionFileListAsync(int ID, string strDealerCode, object userState) {
            if ((this.PrepayConnectionFileListOperationCompleted == null)) {
                this.PrepayConnectionFileListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionFileListOperationCompleted);
            }
            // Same name and argument order as the synchronous PrepayConnectionFileList.
            this.InvokeAsync("PrepayConnectionFileList", new object[] {
                        ID,
                        strDealerCode}, this.PrepayConnectionFileListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the typed PrepayConnectionFileListCompletedEventArgs to
        /// PrepayConnectionFileListCompleted subscribers.
        /// </summary>
        private void OnPrepayConnectionFileListOperationCompleted(object arg) {
            if ((this.PrepayConnectionFileListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionFileListCompleted(this, new PrepayConnectionFileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// TrackableNo is a string, so leading zeros or non-digit characters in it are sent as
        /// written, without any numeric conversion in the proxy.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemSearchForDealer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemSearchForDealer(string TrackableNo, string strDealerCode) {
            // TrackableNo goes first and the dealer code second, as the signature declares.
            object[] results = this.Invoke("TrackableItemSearchForDealer", new object[] {
                        TrackableNo,
                        strDealerCode});
            // A search with no match still depends on the service for what comes back: an empty
            // DataSet or null, which this cast passes through unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void TrackableItemSearchForDealerAsync(string TrackableNo, string strDealerCode) {
            this.TrackableItemSearchForDealerAsync(TrackableNo, strDealerCode, null);
        }
        
        /// <summary>
        /// One callback per proxy instance for this operation, created on first use.
        /// </summary>
        public void TrackableItemSearchForDealerAsync(string TrackableNo, string strDealerCode, object userState) {
            if ((this.TrackableItemSearchForDealerOperationCompleted == null)) {
                this.TrackableItemSearchForDealerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemSearchForDealerOperationCompleted);
            }
            // The array order matches the synchronous TrackableItemSearchForDealer.
            this.InvokeAsync("TrackableItemSearchForDealer", new object[] {
                        TrackableNo,
                        strDealerCode}, this.TrackableItemSearchForDealerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TrackableItemSearchForDealerCompleted on the context captured when the call
        /// began.
        /// </summary>
        private void OnTrackableItemSearchForDealerOperationCompleted(object arg) {
            if ((this.TrackableItemSearchForDealerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemSearchForDealerCompleted(this, new TrackableItemSearchForDealerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The int inetwork sits between the DataSet and the dealer code, and the argument array
        /// keeps that same middle position.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCodeUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierCodeUpdate(System.Data.DataSet ds, int inetwork, string strDealerCode) {
            // Three slots: ds, the boxed inetwork, then strDealerCode.
            object[] results = this.Invoke("ProductSupplierCodeUpdate", new object[] {
                        ds,
                        inetwork,
                        strDealerCode});
            // Returns the first result as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductSupplierCodeUpdateAsync(System.Data.DataSet ds, int inetwork, string strDealerCode) {
            this.ProductSupplierCodeUpdateAsync(ds, inetwork, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback once, then queues the update without blocking.
        /// </summary>
        public void ProductSupplierCodeUpdateAsync(System.Data.DataSet ds, int inetwork, string strDealerCode, object userState) {
            if ((this.ProductSupplierCodeUpdateOperationCompleted == null)) {
                this.ProductSupplierCodeUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCodeUpdateOperationCompleted);
            }
            // Name and order match the synchronous ProductSupplierCodeUpdate.
            this.InvokeAsync("ProductSupplierCodeUpdate", new object[] {
                        ds,
                        inetwork,
                        strDealerCode}, this.ProductSupplierCodeUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSupplierCodeUpdateCompleted when a handler is attached.
        /// </summary>
        private void OnProductSupplierCodeUpdateOperationCompleted(object arg) {
            if ((this.ProductSupplierCodeUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSupplierCodeUpdateCompleted(this, new ProductSupplierCodeUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only operation here whose sole argument is the dealer code, so its wrapped request
        /// element has a single child.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelectNetworkDealerForImport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelectNetworkDealerForImport(string strDealerCode) {
            // Even a single argument must be wrapped in an object array, because Invoke takes its
            // parameters as an array.
            object[] results = this.Invoke("SelectNetworkDealerForImport", new object[] {
                        strDealerCode});
            // Slot 0 holds the DataSet returned for that dealer code.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SelectNetworkDealerForImportAsync(string strDealerCode) {
            this.SelectNetworkDealerForImportAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the shared callback on first use and queues the request.
        /// </summary>
        public void SelectNetworkDealerForImportAsync(string strDealerCode, object userState) {
            if ((this.SelectNetworkDealerForImportOperationCompleted == null)) {
                this.SelectNetworkDealerForImportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelectNetworkDealerForImportOperationCompleted);
            }
            // The one-slot array mirrors the synchronous call.
            this.InvokeAsync("SelectNetworkDealerForImport", new object[] {
                        strDealerCode}, this.SelectNetworkDealerForImportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SelectNetworkDealerForImportCompleted with the unpacked results.
        /// </summary>
        private void OnSelectNetworkDealerForImportOperationCompleted(object arg) {
            if ((this.SelectNetworkDealerForImportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelectNetworkDealerForImportCompleted(this, new SelectNetworkDealerForImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// NetworkId is an int sent ahead of the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportMandatoryFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionImportMandatoryFieldList(int NetworkId, string strDealerCode) {
            // Two slots, NetworkId then strDealerCode.
            object[] results = this.Invoke("ConnectionImportMandatoryFieldList", new object[] {
                        NetworkId,
                        strDealerCode});
            // Cast of the single returned value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionImportMandatoryFieldListAsync(int NetworkId, string strDealerCode) {
            this.ConnectionImportMandatoryFieldListAsync(NetworkId, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback once per proxy and queues the request.
        /// </summary>
        public void ConnectionImportMandatoryFieldListAsync(int NetworkId, string strDealerCode, object userState) {
            if ((this.ConnectionImportMandatoryFieldListOperationCompleted == null)) {
                this.ConnectionImportMandatoryFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportMandatoryFieldListOperationCompleted);
            }
            // Order and name match ConnectionImportMandatoryFieldList above.
            this.InvokeAsync("ConnectionImportMandatoryFieldList", new object[] {
                        NetworkId,
                        strDealerCode}, this.ConnectionImportMandatoryFieldListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionImportMandatoryFieldListCompleted when subscribed.
        /// </summary>
        private void OnConnectionImportMandatoryFieldListOperationCompleted(object arg) {
            if ((this.ConnectionImportMandatoryFieldListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionImportMandatoryFieldListCompleted(this, new ConnectionImportMandatoryFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A DataSet parameter is written as its schema followed by a diffgram, so row states such
        /// as Added, Modified or Deleted reach the service. The proxy sends every row in dsChanges
        /// and does no filtering.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveConnectionConfiguration", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveConnectionConfiguration(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges then strDealerCode.
            object[] results = this.Invoke("SaveConnectionConfiguration", new object[] {
                        dsChanges,
                        strDealerCode});
            // The service's reply DataSet, or null, is returned as-is.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaveConnectionConfigurationAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveConnectionConfigurationAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates the callback, then queues the save without blocking. The caller must keep
        /// dsChanges unchanged until the call completes, because it is serialized on a background
        /// thread.
        /// </summary>
        public void SaveConnectionConfigurationAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveConnectionConfigurationOperationCompleted == null)) {
                this.SaveConnectionConfigurationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveConnectionConfigurationOperationCompleted);
            }
            // Same two-slot layout as the synchronous SaveConnectionConfiguration.
            this.InvokeAsync("SaveConnectionConfiguration", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveConnectionConfigurationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveConnectionConfigurationCompleted with the typed args.
        /// </summary>
        private void OnSaveConnectionConfigurationOperationCompleted(object arg) {
            if ((this.SaveConnectionConfigurationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveConnectionConfigurationCompleted(this, new SaveConnectionConfigurationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same shape as SaveConnectionConfiguration but a separate remote operation with its own
        /// callback field and Completed event.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveItemReceivingConfiguration", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveItemReceivingConfiguration(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges then strDealerCode.
            object[] results = this.Invoke("SaveItemReceivingConfiguration", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns slot 0 cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaveItemReceivingConfigurationAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveItemReceivingConfigurationAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback on first use and queues the save.
        /// </summary>
        public void SaveItemReceivingConfigurationAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveItemReceivingConfigurationOperationCompleted == null)) {
                this.SaveItemReceivingConfigurationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveItemReceivingConfigurationOperationCompleted);
            }
            // Name and order match the synchronous SaveItemReceivingConfiguration.
            this.InvokeAsync("SaveItemReceivingConfiguration", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveItemReceivingConfigurationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveItemReceivingConfigurationCompleted when a handler exists.
        /// </summary>
        private void OnSaveItemReceivingConfigurationOperationCompleted(object arg) {
            if ((this.SaveItemReceivingConfigurationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveItemReceivingConfigurationCompleted(this, new SaveItemReceivingConfigurationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Detail-level save with the same DataSet-plus-dealer-code shape as
        /// SaveConnectionConfiguration, sent as its own operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveConnectionConfigurationDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveConnectionConfigurationDetail(System.Data.DataSet dsChanges, string strDealerCode) {
            // Two slots in declared order.
            object[] results = this.Invoke("SaveConnectionConfigurationDetail", new object[] {
                        dsChanges,
                        strDealerCode});
            // Cast of the single return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaveConnectionConfigurationDetailAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveConnectionConfigurationDetailAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the shared callback once per proxy and queues the request.
        /// </summary>
        public void SaveConnectionConfigurationDetailAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveConnectionConfigurationDetailOperationCompleted == null)) {
                this.SaveConnectionConfigurationDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveConnectionConfigurationDetailOperationCompleted);
            }
            // Order and name must match SaveConnectionConfigurationDetail above.
            this.InvokeAsync("SaveConnectionConfigurationDetail", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveConnectionConfigurationDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveConnectionConfigurationDetailCompleted.
        /// </summary>
        private void OnSaveConnectionConfigurationDetailOperationCompleted(object arg) {
            if ((this.SaveConnectionConfigurationDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveConnectionConfigurationDetailCompleted(this, new SaveConnectionConfigurationDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Detail counterpart of SaveItemReceivingConfiguration, again taking dsChanges and the
        /// dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveItemReceivingConfigurationDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveItemReceivingConfigurationDetail(System.Data.DataSet dsChanges, string strDealerCode) {
            // Two slots, dsChanges then strDealerCode.
            object[] results = this.Invoke("SaveItemReceivingConfigurationDetail", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns the reply DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaveItemReceivingConfigurationDetailAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveItemReceivingConfigurationDetailAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates the callback, then queues the save.
        /// </summary>
        public void SaveItemReceivingConfigurationDetailAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveItemReceivingConfigurationDetailOperationCompleted == null)) {
                this.SaveItemReceivingConfigurationDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveItemReceivingConfigurationDetailOperationCompleted);
            }
            // The array mirrors the synchronous SaveItemReceivingConfigurationDetail.
            this.InvokeAsync("SaveItemReceivingConfigurationDetail", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveItemReceivingConfigurationDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveItemReceivingConfigurationDetailCompleted when subscribed.
        /// </summary>
        private void OnSaveItemReceivingConfigurationDetailOperationCompleted(object arg) {
            if ((this.SaveItemReceivingConfigurationDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveItemReceivingConfigurationDetailCompleted(this, new SaveItemReceivingConfigurationDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Two int parameters come before the dealer code. Because both are int, swapping networkId
        /// and ConnectionConfigurationId would compile and be sent to the wrong elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionConfigurationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionConfigurationList(int networkId, int ConnectionConfigurationId, string strDealerCode) {
            // The slot order networkId, ConnectionConfigurationId, strDealerCode must follow the
            // signature.
            object[] results = this.Invoke("ConnectionConfigurationList", new object[] {
                        networkId,
                        ConnectionConfigurationId,
                        strDealerCode});
            // Cast of the returned list DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionConfigurationListAsync(int networkId, int ConnectionConfigurationId, string strDealerCode) {
            this.ConnectionConfigurationListAsync(networkId, ConnectionConfigurationId, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback on first use and queues the request.
        /// </summary>
        public void ConnectionConfigurationListAsync(int networkId, int ConnectionConfigurationId, string strDealerCode, object userState) {
            if ((this.ConnectionConfigurationListOperationCompleted == null)) {
                this.ConnectionConfigurationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionConfigurationListOperationCompleted);
            }
            // Same three slots in the same order as the synchronous call.
            this.InvokeAsync("ConnectionConfigurationList", new object[] {
                        networkId,
                        ConnectionConfigurationId,
                        strDealerCode}, this.ConnectionConfigurationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionConfigurationListCompleted with the unpacked results.
        /// </summary>
        private void OnConnectionConfigurationListOperationCompleted(object arg) {
            if ((this.ConnectionConfigurationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionConfigurationListCompleted(this, new ConnectionConfigurationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Like ConnectionConfigurationList, two int parameters precede the dealer code, so
        /// swapping SupplierId and ConfigId would go unnoticed by the compiler.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierConfigurationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierConfigurationList(int SupplierId, int ConfigId, string strDealerCode) {
            // Three slots: SupplierId, ConfigId, strDealerCode.
            object[] results = this.Invoke("SupplierConfigurationList", new object[] {
                        SupplierId,
                        ConfigId,
                        strDealerCode});
            // As in every synchronous call here, slot 0 is the return value cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
