/*
 * Client-side SOAP calls for a set of lookup, history and concurrency-check web methods, inherited
 * from SoapHttpClientProtocol. Most operations here come as a blocking call plus two asynchronous
 * overloads. The blocking form packs its arguments into an object array in declared parameter
 * order and passes it to the inherited Invoke with the web method name; unless the operation
 * returns nothing, it casts the first returned element to a DataSet or byte array. The
 * asynchronous forms create one SendOrPostCallback per operation on first use and hand it to
 * InvokeAsync with an optional caller state. A private completion handler then turns the
 * framework's InvokeCompletedEventArgs into an operation-specific event, and every operation sends
 * a dealer code string.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;


    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
    
        /// <remarks/>
        public void ReconciliationStatusDisputeListAsync(int iReconciliationStatusID, string strDealerCode) {
            // Forwards with a null user state, so completions of calls started this way all carry
            // a null UserState and cannot be told apart by it; use the three-argument overload
            // when several requests may be in flight at once.
            this.ReconciliationStatusDisputeListAsync(iReconciliationStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationStatusDisputeListAsync(int iReconciliationStatusID, string strDealerCode, object userState) {
            // The completion delegate is built only on the first asynchronous call and the same
            // instance is reused afterwards, so every ReconciliationStatusDisputeList completion
            // goes through OnReconciliationStatusDisputeListOperationCompleted.
            if ((this.ReconciliationStatusDisputeListOperationCompleted == null)) {
                // InvokeAsync posts this delegate through the synchronization context that was
                // current when the call started, so where that context is a UI thread the handler
                // below runs on it.
                this.ReconciliationStatusDisputeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationStatusDisputeListOperationCompleted);
            }
            // The name string must match the web method name this proxy knows, and the array must
            // follow that method's parameter order. InvokeAsync returns at once and the reply
            // arrives later through the callback, with userState handed back untouched.
            this.InvokeAsync("ReconciliationStatusDisputeList", new object[] {
                        iReconciliationStatusID,
                        strDealerCode}, this.ReconciliationStatusDisputeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the framework's completion data typed as object, which is why it is cast below
        /// before the public event is raised.
        /// </summary>
        private void OnReconciliationStatusDisputeListOperationCompleted(object arg) {
        // The check runs at completion time, not when the call starts, so a handler attached while
        // the request is in flight still receives it; with no subscriber the outcome, including
        // any error, is dropped without notice.
        if ((this.ReconciliationStatusDisputeListCompletedEvent != null)) {
                // The argument is the InvokeCompletedEventArgs produced by InvokeAsync: Results
                // holds the decoded return values, Error any exception raised by the request,
                // Cancelled whether the call was cancelled.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed in that order to the
                // operation-specific args type, and the event is raised with this proxy as sender.
                this.ReconciliationStatusDisputeListCompletedEvent(this, new ReconciliationStatusDisputeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HistoryList(int ObjectTypeID, int ObjectID, string strDealerCode) {
            // Invoke blocks until the response is received and decoded; a SOAP fault or transport
            // failure surfaces as an exception, not as a null result. Example: HistoryList(3, 42,
            // code) sends the array {3, 42, code}, matching ObjectTypeID, ObjectID, strDealerCode.
            object[] results = this.Invoke("HistoryList", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strDealerCode});
            // The result array holds the return value first, so element 0 is the DataSet; a null
            // element stays null through the cast, while a value of another type would throw
            // InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HistoryListAsync(int ObjectTypeID, int ObjectID, string strDealerCode) {
            // Same forwarding as the other two-part overloads: a null user state, so this call
            // cannot later be matched by UserState.
            this.HistoryListAsync(ObjectTypeID, ObjectID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HistoryListAsync(int ObjectTypeID, int ObjectID, string strDealerCode, object userState) {
            // Each operation keeps its own delegate field, so HistoryList completions are never
            // routed to another operation's event even when several kinds of call run at once.
            if ((this.HistoryListOperationCompleted == null)) {
                this.HistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHistoryListOperationCompleted);
            }
            // These three values must stay in the same order as the synchronous HistoryList array,
            // because both forms map onto the same web method signature.
            this.InvokeAsync("HistoryList", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strDealerCode}, this.HistoryListOperationCompleted, userState);
        }
        
        private void OnHistoryListOperationCompleted(object arg) {
            // Handlers subscribed to HistoryListCompletedEvent run from this callback, so an
            // exception they throw escapes from the posted callback rather than reaching the
            // caller of HistoryListAsync, which has already returned.
            if ((this.HistoryListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Only the arguments of this one completion are wrapped; nothing here is stored on
                // the proxy, so each event carries just its own request's results.
                this.HistoryListCompletedEvent(this, new HistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HistoryListForDisplay", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HistoryListForDisplay(int ObjectTypeID, int ObjectID, string strDealerCode, string strSupName) {
            // Takes one more string than HistoryList, strSupName, placed last after strDealerCode.
            // With the wrapped literal binding each element is serialized under its parameter's
            // name, so renaming a parameter here changes the XML element the service receives.
            object[] results = this.Invoke("HistoryListForDisplay", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strDealerCode,
                        strSupName});
            // Element 0 again carries the DataSet, and a null value passes through the cast
            // unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HistoryListForDisplayAsync(int ObjectTypeID, int ObjectID, string strDealerCode, string strSupName) {
            // Forwards all four arguments unchanged and adds a null user state.
            this.HistoryListForDisplayAsync(ObjectTypeID, ObjectID, strDealerCode, strSupName, null);
        }
        
        /// <remarks/>
        public void HistoryListForDisplayAsync(int ObjectTypeID, int ObjectID, string strDealerCode, string strSupName, object userState) {
            // Created on first use and kept for the life of this proxy instance, like the other
            // completion delegates.
            if ((this.HistoryListForDisplayOperationCompleted == null)) {
                this.HistoryListForDisplayOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHistoryListForDisplayOperationCompleted);
            }
            // Four arguments in the same order as the synchronous form; userState is not part of
            // the SOAP message, it stays on the client and only comes back in the completion args.
            this.InvokeAsync("HistoryListForDisplay", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strDealerCode,
                        strSupName}, this.HistoryListForDisplayOperationCompleted, userState);
        }
        
        private void OnHistoryListForDisplayOperationCompleted(object arg) {
            // No subscriber means the DataSet returned by the service is discarded here.
            if ((this.HistoryListForDisplayCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The operation-specific args wrap invokeArgs.Results, so the returned DataSet
                // reaches handlers through that type rather than as a direct argument.
                this.HistoryListForDisplayCompletedEvent(this, new HistoryListForDisplayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BusinessTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BusinessTypeList(int iBusinessTypeID, string strDealerCode) {
            // BusinessTypeList and most list calls after it share one shape: an integer identifier
            // followed by strDealerCode, sent as a two-element array in that order.
            object[] results = this.Invoke("BusinessTypeList", new object[] {
                        iBusinessTypeID,
                        strDealerCode});
            // The reply's first element is cast to DataSet; an unexpected type throws here, inside
            // the caller's thread, since this call is blocking.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BusinessTypeListAsync(int iBusinessTypeID, string strDealerCode) {
            // Two-argument form: null user state, otherwise identical to the three-argument
            // overload.
            this.BusinessTypeListAsync(iBusinessTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BusinessTypeListAsync(int iBusinessTypeID, string strDealerCode, object userState) {
            // Lazy creation of the BusinessTypeList completion delegate; later calls skip this and
            // reuse it.
            if ((this.BusinessTypeListOperationCompleted == null)) {
                this.BusinessTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBusinessTypeListOperationCompleted);
            }
            // The identifier and dealer code are sent in the same order as in the blocking form.
            this.InvokeAsync("BusinessTypeList", new object[] {
                        iBusinessTypeID,
                        strDealerCode}, this.BusinessTypeListOperationCompleted, userState);
        }
        
        private void OnBusinessTypeListOperationCompleted(object arg) {
            // Raises BusinessTypeListCompletedEvent only when at least one handler is attached.
            if ((this.BusinessTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled come straight from the framework, so handlers should check
                // them before reading any result.
                this.BusinessTypeListCompletedEvent(this, new BusinessTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionTypeList(int iConnectionTypeID, string strDealerCode) {
            // Same two-element shape as BusinessTypeList: the connection type identifier first,
            // then the dealer code.
            object[] results = this.Invoke("ConnectionTypeList", new object[] {
                        iConnectionTypeID,
                        strDealerCode});
            // Element 0 of the reply is the DataSet; a null element is returned as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionTypeListAsync(int iConnectionTypeID, string strDealerCode) {
            this.ConnectionTypeListAsync(iConnectionTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionTypeListAsync(int iConnectionTypeID, string strDealerCode, object userState) {
            // One delegate per operation, built only when the field is still null.
            if ((this.ConnectionTypeListOperationCompleted == null)) {
                this.ConnectionTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionTypeListOperationCompleted);
            }
            // InvokeAsync returns immediately; ConnectionTypeListCompletedEvent reports the
            // outcome later.
            this.InvokeAsync("ConnectionTypeList", new object[] {
                        iConnectionTypeID,
                        strDealerCode}, this.ConnectionTypeListOperationCompleted, userState);
        }
        
        private void OnConnectionTypeListOperationCompleted(object arg) {
            // No handler, no notification: the reply is dropped.
            if ((this.ConnectionTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionTypeListCompletedEvent(this, new ConnectionTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ClockInMethodList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ClockInMethodList(int ClockInMethodID, string strDealerCode) {
            // The parameter is named ClockInMethodID without a type prefix, and under the wrapped
            // literal binding that name is the element the service receives.
            object[] results = this.Invoke("ClockInMethodList", new object[] {
                        ClockInMethodID,
                        strDealerCode});
            // Cast of the first reply element to DataSet, as in the other list calls.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ClockInMethodListAsync(int ClockInMethodID, string strDealerCode) {
            this.ClockInMethodListAsync(ClockInMethodID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ClockInMethodListAsync(int ClockInMethodID, string strDealerCode, object userState) {
            if ((this.ClockInMethodListOperationCompleted == null)) {
                this.ClockInMethodListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnClockInMethodListOperationCompleted);
            }
            // The argument order matches the blocking ClockInMethodList call.
            this.InvokeAsync("ClockInMethodList", new object[] {
                        ClockInMethodID,
                        strDealerCode}, this.ClockInMethodListOperationCompleted, userState);
        }
        
        private void OnClockInMethodListOperationCompleted(object arg) {
            // Completion runs on the context captured when ClockInMethodListAsync was called.
            if ((this.ClockInMethodListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ClockInMethodListCompletedEvent(this, new ClockInMethodListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmploymentStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmploymentStatusList(int iEmploymentStatusID, string strDealerCode) {
            // Two-element request: employment status identifier, then dealer code.
            object[] results = this.Invoke("EmploymentStatusList", new object[] {
                        iEmploymentStatusID,
                        strDealerCode});
            // Returns the DataSet from element 0 of the decoded reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void EmploymentStatusListAsync(int iEmploymentStatusID, string strDealerCode) {
            this.EmploymentStatusListAsync(iEmploymentStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmploymentStatusListAsync(int iEmploymentStatusID, string strDealerCode, object userState) {
            // Delegate reuse means repeated EmploymentStatusListAsync calls share one handler
            // method.
            if ((this.EmploymentStatusListOperationCompleted == null)) {
                this.EmploymentStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmploymentStatusListOperationCompleted);
            }
            this.InvokeAsync("EmploymentStatusList", new object[] {
                        iEmploymentStatusID,
                        strDealerCode}, this.EmploymentStatusListOperationCompleted, userState);
        }
        
        private void OnEmploymentStatusListOperationCompleted(object arg) {
            // Handlers attached to EmploymentStatusListCompletedEvent are invoked only if
            // subscribed at completion time.
            if ((this.EmploymentStatusListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmploymentStatusListCompletedEvent(this, new EmploymentStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmploymentTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmploymentTypeList(int iEmploymentTypeID, string strDealerCode) {
            // Two-element request: employment type identifier, then dealer code.
            object[] results = this.Invoke("EmploymentTypeList", new object[] {
                        iEmploymentTypeID,
                        strDealerCode});
            // Element 0 holds the DataSet return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void EmploymentTypeListAsync(int iEmploymentTypeID, string strDealerCode) {
            this.EmploymentTypeListAsync(iEmploymentTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmploymentTypeListAsync(int iEmploymentTypeID, string strDealerCode, object userState) {
            // Built on first asynchronous call only.
            if ((this.EmploymentTypeListOperationCompleted == null)) {
                this.EmploymentTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmploymentTypeListOperationCompleted);
            }
            this.InvokeAsync("EmploymentTypeList", new object[] {
                        iEmploymentTypeID,
                        strDealerCode}, this.EmploymentTypeListOperationCompleted, userState);
        }
        
        private void OnEmploymentTypeListOperationCompleted(object arg) {
            // Nothing is raised when no one listens for EmploymentTypeListCompletedEvent.
            if ((this.EmploymentTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmploymentTypeListCompletedEvent(this, new EmploymentTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TradingTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TradingTypeList(int iTradingTypeID, string strDealerCode) {
            // Two-element request: trading type identifier, then dealer code.
            object[] results = this.Invoke("TradingTypeList", new object[] {
                        iTradingTypeID,
                        strDealerCode});
            // The DataSet is taken from the first element of the reply array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TradingTypeListAsync(int iTradingTypeID, string strDealerCode) {
            this.TradingTypeListAsync(iTradingTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TradingTypeListAsync(int iTradingTypeID, string strDealerCode, object userState) {
            if ((this.TradingTypeListOperationCompleted == null)) {
                this.TradingTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTradingTypeListOperationCompleted);
            }
            // Same order as the synchronous TradingTypeList array.
            this.InvokeAsync("TradingTypeList", new object[] {
                        iTradingTypeID,
                        strDealerCode}, this.TradingTypeListOperationCompleted, userState);
        }
        
        private void OnTradingTypeListOperationCompleted(object arg) {
            // The outcome reaches callers only through TradingTypeListCompletedEvent.
            if ((this.TradingTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TradingTypeListCompletedEvent(this, new TradingTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ResidentialStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ResidentialStatusList(int iResidentialStatusID, string strDealerCode) {
            // Two-element request: residential status identifier, then dealer code.
            object[] results = this.Invoke("ResidentialStatusList", new object[] {
                        iResidentialStatusID,
                        strDealerCode});
            // Returns the first reply element as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ResidentialStatusListAsync(int iResidentialStatusID, string strDealerCode) {
            this.ResidentialStatusListAsync(iResidentialStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ResidentialStatusListAsync(int iResidentialStatusID, string strDealerCode, object userState) {
            if ((this.ResidentialStatusListOperationCompleted == null)) {
                this.ResidentialStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnResidentialStatusListOperationCompleted);
            }
            // The identifier and dealer code keep the blocking form's order.
            this.InvokeAsync("ResidentialStatusList", new object[] {
                        iResidentialStatusID,
                        strDealerCode}, this.ResidentialStatusListOperationCompleted, userState);
        }
        
        private void OnResidentialStatusListOperationCompleted(object arg) {
            // Completion is dropped when ResidentialStatusListCompletedEvent has no handlers.
            if ((this.ResidentialStatusListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ResidentialStatusListCompletedEvent(this, new ResidentialStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AcceleratorTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AcceleratorTypeList(string strDealerCode) {
            // Unlike the identifier-based lists, this request carries only the dealer code, so the
            // array has a single element.
            object[] results = this.Invoke("AcceleratorTypeList", new object[] {
                        strDealerCode});
            // The sole return value sits at element 0 and is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AcceleratorTypeListAsync(string strDealerCode) {
            this.AcceleratorTypeListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void AcceleratorTypeListAsync(string strDealerCode, object userState) {
            if ((this.AcceleratorTypeListOperationCompleted == null)) {
                this.AcceleratorTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAcceleratorTypeListOperationCompleted);
            }
            // Single-element argument array, mirroring the blocking AcceleratorTypeList call.
            this.InvokeAsync("AcceleratorTypeList", new object[] {
                        strDealerCode}, this.AcceleratorTypeListOperationCompleted, userState);
        }
        
        private void OnAcceleratorTypeListOperationCompleted(object arg) {
            if ((this.AcceleratorTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AcceleratorTypeListCompletedEvent(this, new AcceleratorTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConcurrencyCheckGetLastUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ConcurrencyCheckGetLastUpdate(int ObjectTypeID, int ObjectID, string strDealerCode) {
            // The return element is declared base64Binary, so the XML serializer decodes the
            // base64 text into the byte array returned here; the proxy passes those bytes on
            // without reading them.
            object[] results = this.Invoke("ConcurrencyCheckGetLastUpdate", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strDealerCode});
            // Cast to byte array rather than DataSet; a null element yields a null array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ConcurrencyCheckGetLastUpdateAsync(int ObjectTypeID, int ObjectID, string strDealerCode) {
            this.ConcurrencyCheckGetLastUpdateAsync(ObjectTypeID, ObjectID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConcurrencyCheckGetLastUpdateAsync(int ObjectTypeID, int ObjectID, string strDealerCode, object userState) {
            if ((this.ConcurrencyCheckGetLastUpdateOperationCompleted == null)) {
                this.ConcurrencyCheckGetLastUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConcurrencyCheckGetLastUpdateOperationCompleted);
            }
            // Three arguments in the blocking form's order: ObjectTypeID, ObjectID, strDealerCode.
            this.InvokeAsync("ConcurrencyCheckGetLastUpdate", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strDealerCode}, this.ConcurrencyCheckGetLastUpdateOperationCompleted, userState);
        }
        
        private void OnConcurrencyCheckGetLastUpdateOperationCompleted(object arg) {
            // The decoded byte array reaches handlers through
            // ConcurrencyCheckGetLastUpdateCompletedEventArgs, built from invokeArgs.Results.
            if ((this.ConcurrencyCheckGetLastUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConcurrencyCheckGetLastUpdateCompletedEvent(this, new ConcurrencyCheckGetLastUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConcurrencyCheckUpdateLastUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ConcurrencyCheckUpdateLastUpdate(int ObjectTypeID, int ObjectID, string strColumnName, string strDealerCode) {
            // No return value is read and the result array is discarded, so this call reports
            // success only by not throwing. The four arguments go in the order ObjectTypeID,
            // ObjectID, strColumnName, strDealerCode.
            this.Invoke("ConcurrencyCheckUpdateLastUpdate", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strColumnName,
                        strDealerCode});
        }
        
        /// <remarks/>
        public void ConcurrencyCheckUpdateLastUpdateAsync(int ObjectTypeID, int ObjectID, string strColumnName, string strDealerCode) {
            this.ConcurrencyCheckUpdateLastUpdateAsync(ObjectTypeID, ObjectID, strColumnName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConcurrencyCheckUpdateLastUpdateAsync(int ObjectTypeID, int ObjectID, string strColumnName, string strDealerCode, object userState) {
            if ((this.ConcurrencyCheckUpdateLastUpdateOperationCompleted == null)) {
                this.ConcurrencyCheckUpdateLastUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConcurrencyCheckUpdateLastUpdateOperationCompleted);
            }
            // Same four-value order as the blocking form; the column name is the third element.
            this.InvokeAsync("ConcurrencyCheckUpdateLastUpdate", new object[] {
                        ObjectTypeID,
                        ObjectID,
                        strColumnName,
                        strDealerCode}, this.ConcurrencyCheckUpdateLastUpdateOperationCompleted, userState);
        }
        
        private void OnConcurrencyCheckUpdateLastUpdateOperationCompleted(object arg) {
            if ((this.ConcurrencyCheckUpdateLastUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Because the operation returns nothing, plain AsyncCompletedEventArgs is used and
                // invokeArgs.Results is not passed on; handlers can inspect only Error, Cancelled
                // and UserState.
                this.ConcurrencyCheckUpdateLastUpdateCompletedEvent(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SendMethodList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SendMethodList(int iSendMethodID, string strDealerCode) {
            // Back to the identifier-plus-dealer-code shape used by the other list calls.
            object[] results = this.Invoke("SendMethodList", new object[] {
                        iSendMethodID,
                        strDealerCode});
            // Returns the DataSet held in element 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SendMethodListAsync(int iSendMethodID, string strDealerCode) {
            this.SendMethodListAsync(iSendMethodID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SendMethodListAsync(int iSendMethodID, string strDealerCode, object userState) {
            if ((this.SendMethodListOperationCompleted == null)) {
                this.SendMethodListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSendMethodListOperationCompleted);
            }
            // Argument order matches the blocking SendMethodList call.
            this.InvokeAsync("SendMethodList", new object[] {
                        iSendMethodID,
                        strDealerCode}, this.SendMethodListOperationCompleted, userState);
        }
        
        private void OnSendMethodListOperationCompleted(object arg) {
            // SendMethodListCompletedEvent is raised only when it has subscribers.
            if ((this.SendMethodListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SendMethodListCompletedEvent(this, new SendMethodListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillTypeList(string strDealerCode) {
            // Like AcceleratorTypeList, only the dealer code is sent, as a one-element array.
            object[] results = this.Invoke("SelfBillTypeList", new object[] {
                        strDealerCode});
            // The DataSet return value is the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SelfBillTypeListAsync(string strDealerCode) {
            this.SelfBillTypeListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void SelfBillTypeListAsync(string strDealerCode, object userState) {
            if ((this.SelfBillTypeListOperationCompleted == null)) {
                this.SelfBillTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillTypeListOperationCompleted);
            }
            // One-element argument array, as in the blocking form.
            this.InvokeAsync("SelfBillTypeList", new object[] {
                        strDealerCode}, this.SelfBillTypeListOperationCompleted, userState);
        }
        
        private void OnSelfBillTypeListOperationCompleted(object arg) {
            // The result is discarded if SelfBillTypeListCompletedEvent has no handlers.
            if ((this.SelfBillTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillTypeListCompletedEvent(this, new SelfBillTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LoadLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LoadLookupList(string fieldList, string SqltableName, string ReturningTableName, string filterCriteria, string strDealerCode) {
            // Five strings are sent in this order: field list, table name, returning table name,
            // filter criteria, dealer code. The proxy passes them on as they are, so swapping two
            // string arguments still compiles but sends each value under the wrong element.
            object[] results = this.Invoke("LoadLookupList", new object[] {
                        fieldList,
                        SqltableName,
                        ReturningTableName,
                        filterCriteria,
                        strDealerCode});
            // Returns the DataSet from element 0, like the fixed lookup lists.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LoadLookupListAsync(string fieldList, string SqltableName, string ReturningTableName, string filterCriteria, string strDealerCode) {
            this.LoadLookupListAsync(fieldList, SqltableName, ReturningTableName, filterCriteria, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LoadLookupListAsync(string fieldList, string SqltableName, string ReturningTableName, string filterCriteria, string strDealerCode, object userState) {
            if ((this.LoadLookupListOperationCompleted == null)) {
                this.LoadLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLoadLookupListOperationCompleted);
            }
            // The five strings must follow the same order as in the blocking LoadLookupList.
            this.InvokeAsync("LoadLookupList", new object[] {
                        fieldList,
                        SqltableName,
                        ReturningTableName,
                        filterCriteria,
                        strDealerCode}, this.LoadLookupListOperationCompleted, userState);
        }
        
        private void OnLoadLookupListOperationCompleted(object arg) {
            if ((this.LoadLookupListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState go to LoadLookupListCompletedEventArgs,
                // matching every other DataSet-returning operation here.
                this.LoadLookupListCompletedEvent(this, new LoadLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
