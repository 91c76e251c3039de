/*
 * Client-side SOAP proxy members that call the wsMain web service for despatch, menu,
 * service-provider and supplier operations, each request carrying a dealer code. Each operation
 * has up to three forms: a blocking method that packs its arguments into an object array, calls
 * Invoke and casts element 0 of the reply; an Async overload that forwards a null user state; and
 * an Async overload that lazily creates a SendOrPostCallback, packs the same arguments and calls
 * InvokeAsync. When an asynchronous reply arrives, the matching private On…OperationCompleted
 * handler turns the InvokeCompletedEventArgs into a typed argument and raises the public Completed
 * event if it has subscribers. The callback fields belong to the proxy instance and are created on
 * first asynchronous use. Array elements must follow the parameter order of the SOAP method they
 * feed. Warning 1591 for missing XML documentation is suppressed here and restored at the end of
 * the file.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Starts an AutoDespatch request without blocking. The sale order ID goes in slot 0 and
        /// the dealer code in slot 1. userState comes back unchanged in the completed event, so the
        /// caller can match each reply to its request.
        /// </summary>
        public void AutoDespatchAsync(int SaleOrderID, string strDealerCode, object userState) {
            // The delegate is built on the first asynchronous AutoDespatch call and reused by
            // every later call on this proxy instance, so repeated calls do not allocate a new
            // callback.
            if ((this.AutoDespatchOperationCompleted == null)) {
                this.AutoDespatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAutoDespatchOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = SaleOrderID;
            paramValues[1] = strDealerCode;
            // InvokeAsync returns at once and runs the callback through the synchronization
            // context captured at this call, for example the UI thread. The same userState can be
            // passed to CancelAsync to cancel this pending call.
            this.InvokeAsync("AutoDespatch", paramValues, this.AutoDespatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the base protocol's InvokeCompletedEventArgs for an AutoDespatch reply and
        /// repackages it into the operation-specific argument type.
        /// </summary>
        private void OnAutoDespatchOperationCompleted(object arg) {
            // With no subscribers the reply is discarded. The results, any error and the cancelled
            // flag are not stored anywhere else.
            if ((this.AutoDespatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed through as received. A failed
                // call arrives here with Error set instead of throwing at this point.
                this.AutoDespatchCompleted(this, new AutoDespatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetMenu", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Xml.XmlNode GetMenu(int EmployeeId, string strDealerCode) {
            // Blocks the calling thread until the GetMenu response arrives. A SOAP fault or
            // transport failure surfaces as an exception from Invoke, not as a return value.
            object[] results = this.Invoke("GetMenu", new object[] {
                        EmployeeId,
                        strDealerCode});
            // The reply array holds the return value at index 0. A null element casts to a null
            // XmlNode without error.
            return ((System.Xml.XmlNode)(results[0]));
        }
        
        /// <remarks/>
        public void GetMenuAsync(int EmployeeId, string strDealerCode) {
            // Forwards a null userState, so GetMenu calls started this way cannot be told apart by
            // UserState in the completed event.
            this.GetMenuAsync(EmployeeId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetMenuAsync(int EmployeeId, string strDealerCode, object userState) {
            // Lazily creates the GetMenu callback once per instance. The same delegate then serves
            // every overlapping GetMenu request.
            if ((this.GetMenuOperationCompleted == null)) {
                this.GetMenuOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetMenuOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = EmployeeId;
            paramValues[1] = strDealerCode;
            // EmployeeId at index 0 and strDealerCode at index 1 follow the parameter order of
            // GetMenu. The serializer pairs array elements with the method's parameters by
            // position.
            this.InvokeAsync("GetMenu", paramValues, this.GetMenuOperationCompleted, userState);
        }
        
        private void OnGetMenuOperationCompleted(object arg) {
            // Raising the event only when it has handlers avoids a null delegate call when no one
            // listens for GetMenu results.
            if ((this.GetMenuCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed argument wraps the raw Results array. Index 0 of that array holds the
                // XmlNode the blocking GetMenu would have returned.
                this.GetMenuCompleted(this, new GetMenuCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetMenuDataSet", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetMenuDataSet(int EmployeeId, string strDealerCode) {
            // Sends the same two arguments as GetMenu. The reply is deserialized as a DataSet
            // because of this method's return type and its own SOAP action.
            object[] results = this.Invoke("GetMenuDataSet", new object[] {
                        EmployeeId,
                        strDealerCode});
            // Casts the first reply element to DataSet. A null reply gives null, so callers should
            // check before reading Tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetMenuDataSetAsync(int EmployeeId, string strDealerCode) {
            // Forwards to the three-argument overload with a null userState.
            this.GetMenuDataSetAsync(EmployeeId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetMenuDataSetAsync(int EmployeeId, string strDealerCode, object userState) {
            // The GetMenuDataSet callback field is separate from the GetMenu one, so each
            // operation's replies reach only its own handler.
            if ((this.GetMenuDataSetOperationCompleted == null)) {
                this.GetMenuDataSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetMenuDataSetOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = EmployeeId;
            paramValues[1] = strDealerCode;
            // The method name string must match the blocking GetMenuDataSet method, whose SOAP
            // attribute supplies the action and namespaces used for the request.
            this.InvokeAsync("GetMenuDataSet", paramValues, this.GetMenuDataSetOperationCompleted, userState);
        }
        
        private void OnGetMenuDataSetOperationCompleted(object arg) {
            if ((this.GetMenuDataSetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Any cancellation set through CancelAsync is reported through the Cancelled flag
                // passed here.
                this.GetMenuDataSetCompleted(this, new GetMenuDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetMenu1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetMenu1(int EmployeeId, string strDealerCode) {
            // A third menu request with the same arguments. Its reply is read as a plain string.
            object[] results = this.Invoke("GetMenu1", new object[] {
                        EmployeeId,
                        strDealerCode});
            // Casts element 0 to string. An empty or nil reply yields an empty or null string, and
            // no parsing is done here.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void GetMenu1Async(int EmployeeId, string strDealerCode) {
            // Uses null as userState, so with several overlapping GetMenu1 calls the replies can
            // only be told apart by their contents.
            this.GetMenu1Async(EmployeeId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetMenu1Async(int EmployeeId, string strDealerCode, object userState) {
            // Built on first use and kept for the lifetime of the proxy instance.
            if ((this.GetMenu1OperationCompleted == null)) {
                this.GetMenu1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetMenu1OperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = EmployeeId;
            paramValues[1] = strDealerCode;
            // Arguments keep the order EmployeeId, then strDealerCode, matching GetMenu1.
            this.InvokeAsync("GetMenu1", paramValues, this.GetMenu1OperationCompleted, userState);
        }
        
        private void OnGetMenu1OperationCompleted(object arg) {
            if ((this.GetMenu1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the reply to subscribers of GetMenu1Completed, with UserState equal to the
                // value given to GetMenu1Async.
                this.GetMenu1Completed(this, new GetMenu1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ServiceProviderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ServiceProviderList(int iID, string strDealerCode) {
            // iID is packed first and strDealerCode second. The DataSet returned is built from the
            // response XML, not shared with the proxy.
            object[] results = this.Invoke("ServiceProviderList", new object[] {
                        iID,
                        strDealerCode});
            // The result is element 0 cast to DataSet, or null if the service returned nothing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ServiceProviderListAsync(int iID, string strDealerCode) {
            // A two-argument convenience overload that supplies a null userState.
            this.ServiceProviderListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ServiceProviderListAsync(int iID, string strDealerCode, object userState) {
            // Creates the ServiceProviderList callback only if it does not exist yet.
            if ((this.ServiceProviderListOperationCompleted == null)) {
                this.ServiceProviderListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnServiceProviderListOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = iID;
            paramValues[1] = strDealerCode;
            // Non-blocking counterpart of ServiceProviderList with the same argument order.
            this.InvokeAsync("ServiceProviderList", paramValues, this.ServiceProviderListOperationCompleted, userState);
        }
        
        private void OnServiceProviderListOperationCompleted(object arg) {
            if ((this.ServiceProviderListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed argument carries the result array. Its first element is the provider
                // DataSet.
                this.ServiceProviderListCompleted(this, new ServiceProviderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ActiveServiceProviderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ActiveServiceProviderList(string strDealerCode) {
            // Only the dealer code is sent, so the argument array has a single element.
            object[] results = this.Invoke("ActiveServiceProviderList", new object[] {
                        strDealerCode});
            // Element 0 of the reply is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ActiveServiceProviderListAsync(string strDealerCode) {
            // Forwards with a null userState.
            this.ActiveServiceProviderListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ActiveServiceProviderListAsync(string strDealerCode, object userState) {
            if ((this.ActiveServiceProviderListOperationCompleted == null)) {
                this.ActiveServiceProviderListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnActiveServiceProviderListOperationCompleted);
            }
            // Array length 1 matches the single parameter of ActiveServiceProviderList. An extra
            // element would not line up with the method's parameter list.
            object[] paramValues = new object[1];
            paramValues[0] = strDealerCode;
            // Queued like the other asynchronous calls. The callback fires once per request,
            // whether it succeeds, fails or is cancelled.
            this.InvokeAsync("ActiveServiceProviderList", paramValues, this.ActiveServiceProviderListOperationCompleted, userState);
        }
        
        private void OnActiveServiceProviderListOperationCompleted(object arg) {
            if ((this.ActiveServiceProviderListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised only when ActiveServiceProviderListCompleted has handlers.
                this.ActiveServiceProviderListCompleted(this, new ActiveServiceProviderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ActiveServiceProviderList_AllowDire" +
            "ctAccessisFalse", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ActiveServiceProviderList_AllowDirectAccessisFalse(string strDealerCode) {
            // The SOAP action in the attribute is split across two string literals joined with +.
            // The method name passed here is one literal and must match this method's name
            // exactly.
            object[] results = this.Invoke("ActiveServiceProviderList_AllowDirectAccessisFalse", new object[] {
                        strDealerCode});
            // Returns the first reply element as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ActiveServiceProviderList_AllowDirectAccessisFalseAsync(string strDealerCode) {
            // Supplies a null userState to the full overload.
            this.ActiveServiceProviderList_AllowDirectAccessisFalseAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ActiveServiceProviderList_AllowDirectAccessisFalseAsync(string strDealerCode, object userState) {
            // The callback for this operation is created once and reused.
            if ((this.ActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted == null)) {
                this.ActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted = new System.Threading.SendOrPostCallback(this.OnActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted);
            }
            object[] paramValues = new object[1];
            paramValues[0] = strDealerCode;
            // Sends the dealer code as the only argument, in slot 0.
            this.InvokeAsync("ActiveServiceProviderList_AllowDirectAccessisFalse", paramValues, this.ActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted, userState);
        }
        
        private void OnActiveServiceProviderList_AllowDirectAccessisFalseOperationCompleted(object arg) {
            if ((this.ActiveServiceProviderList_AllowDirectAccessisFalseCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the reply in the event-argument type specific to this operation before
                // raising the event.
                this.ActiveServiceProviderList_AllowDirectAccessisFalseCompleted(this, new ActiveServiceProviderList_AllowDirectAccessisFalseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierForSynchronizing(bool Active, int SupplierTypeID, string SearchingDealerCode, string strDealerCode) {
            // Four arguments go in declared order: Active, SupplierTypeID, SearchingDealerCode,
            // strDealerCode. The last two are both strings, so swapping them would still serialize
            // and would send each value under the other's element name.
            object[] results = this.Invoke("SupplierForSynchronizing", new object[] {
                        Active,
                        SupplierTypeID,
                        SearchingDealerCode,
                        strDealerCode});
            // The deserialized DataSet from element 0 is returned, or null when the reply is
            // empty.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierForSynchronizingAsync(bool Active, int SupplierTypeID, string SearchingDealerCode, string strDealerCode) {
            // Adds a null userState and keeps the other four arguments in the same order.
            this.SupplierForSynchronizingAsync(Active, SupplierTypeID, SearchingDealerCode, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierForSynchronizingAsync(bool Active, int SupplierTypeID, string SearchingDealerCode, string strDealerCode, object userState) {
            // Lazily sets up the SupplierForSynchronizing callback.
            if ((this.SupplierForSynchronizingOperationCompleted == null)) {
                this.SupplierForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierForSynchronizingOperationCompleted);
            }
            // Array length 4 matches the four parameters. Slots 0 to 3 must keep the order of the
            // blocking method.
            object[] paramValues = new object[4];
            paramValues[0] = Active;
            paramValues[1] = SupplierTypeID;
            paramValues[2] = SearchingDealerCode;
            paramValues[3] = strDealerCode;
            // The request is queued. Results arrive later through
            // OnSupplierForSynchronizingOperationCompleted.
            this.InvokeAsync("SupplierForSynchronizing", paramValues, this.SupplierForSynchronizingOperationCompleted, userState);
        }
        
        private void OnSupplierForSynchronizingOperationCompleted(object arg) {
            if ((this.SupplierForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The four arguments are not echoed back. Callers needing them should carry them
                // in userState.
                this.SupplierForSynchronizingCompleted(this, new SupplierForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierList(int iID, string strDealerCode) {
            // iID is sent first and strDealerCode second.
            object[] results = this.Invoke("SupplierList", new object[] {
                        iID,
                        strDealerCode});
            // Casts the first reply element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierListAsync(int iID, string strDealerCode) {
            // Forwards with a null userState.
            this.SupplierListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierListAsync(int iID, string strDealerCode, object userState) {
            // The SupplierList callback field is created on first use.
            if ((this.SupplierListOperationCompleted == null)) {
                this.SupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierListOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = iID;
            paramValues[1] = strDealerCode;
            // Queues the request with the same two-slot array as the blocking call.
            this.InvokeAsync("SupplierList", paramValues, this.SupplierListOperationCompleted, userState);
        }
        
        private void OnSupplierListOperationCompleted(object arg) {
            if ((this.SupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised only when handlers are attached. Otherwise the reply is ignored.
                this.SupplierListCompleted(this, new SupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierListForSetUp", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierListForSetUp(int iSupplierID, string strDealerCode) {
            // Sends iSupplierID and strDealerCode, in that order, to SupplierListForSetUp.
            object[] results = this.Invoke("SupplierListForSetUp", new object[] {
                        iSupplierID,
                        strDealerCode});
            // Element 0 of the response is returned as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierListForSetUpAsync(int iSupplierID, string strDealerCode) {
            // Passes null as userState.
            this.SupplierListForSetUpAsync(iSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierListForSetUpAsync(int iSupplierID, string strDealerCode, object userState) {
            // Created once, then reused for every SupplierListForSetUp call on this instance.
            if ((this.SupplierListForSetUpOperationCompleted == null)) {
                this.SupplierListForSetUpOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierListForSetUpOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = iSupplierID;
            paramValues[1] = strDealerCode;
            // The method name must match the blocking SupplierListForSetUp method, from which the
            // SOAP metadata is read.
            this.InvokeAsync("SupplierListForSetUp", paramValues, this.SupplierListForSetUpOperationCompleted, userState);
        }
        
        private void OnSupplierListForSetUpOperationCompleted(object arg) {
            if ((this.SupplierListForSetUpCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the four completion fields into the operation-specific event argument.
                this.SupplierListForSetUpCompleted(this, new SupplierListForSetUpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ActiveSupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ActiveSupplierList(string strDealerCode) {
            // Single-argument request keyed only by the dealer code.
            object[] results = this.Invoke("ActiveSupplierList", new object[] {
                        strDealerCode});
            // Returns the DataSet at index 0 of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ActiveSupplierListAsync(string strDealerCode) {
            // Convenience overload with a null userState.
            this.ActiveSupplierListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ActiveSupplierListAsync(string strDealerCode, object userState) {
            // Lazily creates the ActiveSupplierList callback.
            if ((this.ActiveSupplierListOperationCompleted == null)) {
                this.ActiveSupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnActiveSupplierListOperationCompleted);
            }
            object[] paramValues = new object[1];
            paramValues[0] = strDealerCode;
            // Queued asynchronously with a one-element argument array.
            this.InvokeAsync("ActiveSupplierList", paramValues, this.ActiveSupplierListOperationCompleted, userState);
        }
        
        private void OnActiveSupplierListOperationCompleted(object arg) {
            if ((this.ActiveSupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Delivers the reply to ActiveSupplierListCompleted subscribers.
                this.ActiveSupplierListCompleted(this, new ActiveSupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffSupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffSupplierList(string strDealerCode) {
            // Sends only the dealer code. The reply is read as a DataSet.
            object[] results = this.Invoke("HandsetTariffSupplierList", new object[] {
                        strDealerCode});
            // A null reply element becomes a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffSupplierListAsync(string strDealerCode) {
            // Forwards with null userState.
            this.HandsetTariffSupplierListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffSupplierListAsync(string strDealerCode, object userState) {
            // The callback delegate is created on first use only.
            if ((this.HandsetTariffSupplierListOperationCompleted == null)) {
                this.HandsetTariffSupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffSupplierListOperationCompleted);
            }
            object[] paramValues = new object[1];
            paramValues[0] = strDealerCode;
            // Starts the request and returns without waiting.
            this.InvokeAsync("HandsetTariffSupplierList", paramValues, this.HandsetTariffSupplierListOperationCompleted, userState);
        }
        
        private void OnHandsetTariffSupplierListOperationCompleted(object arg) {
            if ((this.HandsetTariffSupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised only if HandsetTariffSupplierListCompleted has handlers.
                this.HandsetTariffSupplierListCompleted(this, new HandsetTariffSupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierForSyncronisingID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierForSyncronisingID(int iID, string strDealerCode) {
            // iID at position 0 and strDealerCode at position 1.
            object[] results = this.Invoke("SupplierForSyncronisingID", new object[] {
                        iID,
                        strDealerCode});
            // Casts the first reply element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierForSyncronisingIDAsync(int iID, string strDealerCode) {
            // Supplies a null userState.
            this.SupplierForSyncronisingIDAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierForSyncronisingIDAsync(int iID, string strDealerCode, object userState) {
            // Creates the callback once per proxy instance.
            if ((this.SupplierForSyncronisingIDOperationCompleted == null)) {
                this.SupplierForSyncronisingIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierForSyncronisingIDOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = iID;
            paramValues[1] = strDealerCode;
            // The method name string must match the blocking method name exactly, including its
            // spelling.
            this.InvokeAsync("SupplierForSyncronisingID", paramValues, this.SupplierForSyncronisingIDOperationCompleted, userState);
        }
        
        private void OnSupplierForSyncronisingIDOperationCompleted(object arg) {
            if ((this.SupplierForSyncronisingIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes Results, Error, Cancelled and UserState through to the typed argument.
                this.SupplierForSyncronisingIDCompleted(this, new SupplierForSyncronisingIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierForGlobalID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierForGlobalID(int iID, string strDealerCode) {
            // Requests a supplier by iID for the given dealer code.
            object[] results = this.Invoke("SupplierForGlobalID", new object[] {
                        iID,
                        strDealerCode});
            // Returns element 0 of the reply as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierForGlobalIDAsync(int iID, string strDealerCode) {
            // Forwards with null userState.
            this.SupplierForGlobalIDAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierForGlobalIDAsync(int iID, string strDealerCode, object userState) {
            // The SupplierForGlobalID callback is created on first asynchronous use.
            if ((this.SupplierForGlobalIDOperationCompleted == null)) {
                this.SupplierForGlobalIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierForGlobalIDOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = iID;
            paramValues[1] = strDealerCode;
            // Queues the request with iID first and strDealerCode second.
            this.InvokeAsync("SupplierForGlobalID", paramValues, this.SupplierForGlobalIDOperationCompleted, userState);
        }
        
        private void OnSupplierForGlobalIDOperationCompleted(object arg) {
            if ((this.SupplierForGlobalIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises SupplierForGlobalIDCompleted with the typed argument when there are
                // handlers.
                this.SupplierForGlobalIDCompleted(this, new SupplierForGlobalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized as XML into the request. The DataSet returned is a new
            // object built from the response, not the one passed in, so the caller's copy is not
            // updated by this call.
            object[] results = this.Invoke("SupplierSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The DataSet returned by the service is taken from reply element 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Adds a null userState and keeps dsChanges first.
            this.SupplierSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazily creates the SupplierSave callback.
            if ((this.SupplierSaveOperationCompleted == null)) {
                this.SupplierSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSaveOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = dsChanges;
            paramValues[1] = strDealerCode;
            // dsChanges is serialized when the request is sent, so changes made to it before then
            // can still affect what is sent.
            this.InvokeAsync("SupplierSave", paramValues, this.SupplierSaveOperationCompleted, userState);
        }
        
        private void OnSupplierSaveOperationCompleted(object arg) {
            if ((this.SupplierSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet is reachable through the typed argument's result.
                this.SupplierSaveCompleted(this, new SupplierSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSaveWithTransection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSaveWithTransection(System.Data.DataSet dsChanges, string strDealerCode) {
            // Same arguments as SupplierSave, sent to a separate SOAP action with its own name.
            object[] results = this.Invoke("SupplierSaveWithTransection", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns reply element 0 as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierSaveWithTransectionAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with null userState.
            this.SupplierSaveWithTransectionAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierSaveWithTransectionAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The callback field for this operation is created once.
            if ((this.SupplierSaveWithTransectionOperationCompleted == null)) {
                this.SupplierSaveWithTransectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSaveWithTransectionOperationCompleted);
            }
            object[] paramValues = new object[2];
            paramValues[0] = dsChanges;
            paramValues[1] = strDealerCode;
            // Queues the request with dsChanges in slot 0 and the dealer code in slot 1.
            this.InvokeAsync("SupplierSaveWithTransection", paramValues, this.SupplierSaveWithTransectionOperationCompleted, userState);
        }
        
        private void OnSupplierSaveWithTransectionOperationCompleted(object arg) {
            if ((this.SupplierSaveWithTransectionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised only when SupplierSaveWithTransectionCompleted has subscribers.
                this.SupplierSaveWithTransectionCompleted(this, new SupplierSaveWithTransectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSetupSaveWithTransection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSetupSaveWithTransection(System.Data.DataSet dsChanges, System.Data.DataSet dsOtherContacts, System.Data.DataSet dsProductSupplier, string strDealerCode) {
            // Three DataSets and the dealer code go in a single request, in the order dsChanges,
            // dsOtherContacts, dsProductSupplier, strDealerCode. The three DataSets share a type,
            // so a wrong order would not be caught on the client.
            object[] results = this.Invoke("SupplierSetupSaveWithTransection", new object[] {
                        dsChanges,
                        dsOtherContacts,
                        dsProductSupplier,
                        strDealerCode});
            // A single DataSet comes back at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierSetupSaveWithTransectionAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsOtherContacts, System.Data.DataSet dsProductSupplier, string strDealerCode) {
            // Keeps all four arguments in order and adds a null userState.
            this.SupplierSetupSaveWithTransectionAsync(dsChanges, dsOtherContacts, dsProductSupplier, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierSetupSaveWithTransectionAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsOtherContacts, System.Data.DataSet dsProductSupplier, string strDealerCode, object userState) {
            // Lazily creates the SupplierSetupSaveWithTransection callback.
            if ((this.SupplierSetupSaveWithTransectionOperationCompleted == null)) {
                this.SupplierSetupSaveWithTransectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSetupSaveWithTransectionOperationCompleted);
            }
            // Array length 4: slots 0 to 2 hold the DataSets and slot 3 holds the dealer code,
            // matching the blocking method.
            object[] paramValues = new object[4];
            paramValues[0] = dsChanges;
            paramValues[1] = dsOtherContacts;
            paramValues[2] = dsProductSupplier;
            paramValues[3] = strDealerCode;
            // Starts the request and returns at once. The reply is handled by the
            // OnSupplierSetupSaveWithTransectionOperationCompleted callback.
            this.InvokeAsync("SupplierSetupSaveWithTransection", paramValues, this.SupplierSetupSaveWithTransectionOperationCompleted, userState);
        }
    }
}

#pragma warning restore 1591
