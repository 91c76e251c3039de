/*
 * Proxy methods that send fulfilment despatch, fulfilment sale rule and URU profile operations to
 * a SOAP web service, as part of the partial wsMain client class. Most operations come as a
 * blocking method that calls Invoke with the operation name and an ordered argument array and then
 * casts the first result element, plus a pair of Async methods that start InvokeAsync without
 * blocking. Each async call passes a cached SendOrPostCallback, which routes completion to a
 * private handler. That handler unwraps InvokeCompletedEventArgs and raises the operation's
 * completed event with the results, error, cancelled flag and caller state. The shared state is
 * the per-operation callback fields, which are filled on the first async call and reused
 * afterwards, and the events that callers subscribe to.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Convenience overload that passes null as the caller state, so the completed event
        /// reports a null UserState and concurrent calls cannot be told apart by state.
        /// </summary>
        public void FulfillmentSupplierOrderStatusListAsync(string strDealerCode) {
            this.FulfillmentSupplierOrderStatusListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Starts FulfillmentSupplierOrderStatusList without blocking. The reply arrives later
        /// through OnFulfillmentSupplierOrderStatusListOperationCompleted, not as a return value.
        /// </summary>
        public void FulfillmentSupplierOrderStatusListAsync(string strDealerCode, object userState) {
            // The callback delegate is built on the first async call only and stored in the field,
            // so every later call reuses that one instance.
            if ((this.FulfillmentSupplierOrderStatusListOperationCompleted == null)) {
                this.FulfillmentSupplierOrderStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfillmentSupplierOrderStatusListOperationCompleted);
            }
            // InvokeAsync resolves the SOAP action and namespaces from the method named by this
            // string, so the string must keep matching that method name exactly. The dealer code
            // is the only element in the argument array.
            this.InvokeAsync("FulfillmentSupplierOrderStatusList", new object[] {
                        strDealerCode}, this.FulfillmentSupplierOrderStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the async call finishes. The base class supplies arg as an
        /// InvokeCompletedEventArgs holding the deserialized results or the failure.
        /// </summary>
        private void OnFulfillmentSupplierOrderStatusListOperationCompleted(object arg) {
            // With no subscriber the completion is dropped, and any result or error from the
            // server is discarded without notice.
            if ((this.FulfillmentSupplierOrderStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies Results, Error, Cancelled and UserState into the operation's own event
                // args type. A server fault appears in Error instead of being thrown on this path.
                this.FulfillmentSupplierOrderStatusListCompleted(this, new FulfillmentSupplierOrderStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The attribute fixes the SOAP action and the request and response namespaces. With
        /// literal use and wrapped style, each parameter becomes a child element named after the C#
        /// parameter, so renaming a parameter changes the message the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfillmentDespatchpendingUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object FulfillmentDespatchpendingUpdate(string strSaleOrderIds, string strPoReferences, string status, int sectionId, string strDealerCode) {
            // Invoke blocks until the reply is read and throws on a SOAP fault or transport
            // failure. The array order must follow the parameter order of the attributed method.
            // sectionId is boxed as an int here.
            object[] results = this.Invoke("FulfillmentDespatchpendingUpdate", new object[] {
                        strSaleOrderIds,
                        strPoReferences,
                        status,
                        sectionId,
                        strDealerCode});
            // The declared return type is object, so the first result element is passed back
            // without a type check. The caller must inspect its runtime type.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Overload that forwards all five values unchanged and passes null as caller state.
        /// </summary>
        public void FulfillmentDespatchpendingUpdateAsync(string strSaleOrderIds, string strPoReferences, string status, int sectionId, string strDealerCode) {
            this.FulfillmentDespatchpendingUpdateAsync(strSaleOrderIds, strPoReferences, status, sectionId, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form of FulfillmentDespatchpendingUpdate. Its argument array has the same
        /// five values in the same order as the blocking call.
        /// </summary>
        public void FulfillmentDespatchpendingUpdateAsync(string strSaleOrderIds, string strPoReferences, string status, int sectionId, string strDealerCode, object userState) {
            // The completion delegate is created lazily and cached, as for the other operations in
            // this class.
            if ((this.FulfillmentDespatchpendingUpdateOperationCompleted == null)) {
                this.FulfillmentDespatchpendingUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfillmentDespatchpendingUpdateOperationCompleted);
            }
            // The operation name here must be spelled exactly as the blocking method (including
            // the lower-case "pending"), because the SOAP metadata is looked up by name.
            this.InvokeAsync("FulfillmentDespatchpendingUpdate", new object[] {
                        strSaleOrderIds,
                        strPoReferences,
                        status,
                        sectionId,
                        strDealerCode}, this.FulfillmentDespatchpendingUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the finished async call and forwards it to
        /// FulfillmentDespatchpendingUpdateCompleted subscribers.
        /// </summary>
        private void OnFulfillmentDespatchpendingUpdateOperationCompleted(object arg) {
            if ((this.FulfillmentDespatchpendingUpdateCompleted != null)) {
                // The cast relies on the base class always passing InvokeCompletedEventArgs to
                // callbacks given to InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfillmentDespatchpendingUpdateCompleted(this, new FulfillmentDespatchpendingUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Report call that returns a DataSet. The two DateTime parameters are written as
        /// xs:dateTime, and the Kind of each value decides whether a time zone offset is written
        /// into the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfillmentOrderProductReceivedReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfillmentOrderProductReceivedReport(int iSupplierID, System.DateTime GRNReceivedDateFrom, System.DateTime GRNReceivedDateTo, int bIsGroupByProduct, string strDealerCode) {
            // bIsGroupByProduct is an int, so any integer the caller passes goes to the server
            // as-is. For example, the arguments (5, from, to, 1, code) build the array [5, from,
            // to, 1, code].
            object[] results = this.Invoke("FulfillmentOrderProductReceivedReport", new object[] {
                        iSupplierID,
                        GRNReceivedDateFrom,
                        GRNReceivedDateTo,
                        bIsGroupByProduct,
                        strDealerCode});
            // The cast throws InvalidCastException if the reply deserializes to a type other than
            // DataSet. A null reply comes back as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state that keeps the same five arguments in the same order.
        /// </summary>
        public void FulfillmentOrderProductReceivedReportAsync(int iSupplierID, System.DateTime GRNReceivedDateFrom, System.DateTime GRNReceivedDateTo, int bIsGroupByProduct, string strDealerCode) {
            this.FulfillmentOrderProductReceivedReportAsync(iSupplierID, GRNReceivedDateFrom, GRNReceivedDateTo, bIsGroupByProduct, strDealerCode, null);
        }
        
        /// <summary>
        /// The async form of the report call. The DataSet result reaches the caller only through
        /// FulfillmentOrderProductReceivedReportCompleted.
        /// </summary>
        public void FulfillmentOrderProductReceivedReportAsync(int iSupplierID, System.DateTime GRNReceivedDateFrom, System.DateTime GRNReceivedDateTo, int bIsGroupByProduct, string strDealerCode, object userState) {
            if ((this.FulfillmentOrderProductReceivedReportOperationCompleted == null)) {
                this.FulfillmentOrderProductReceivedReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfillmentOrderProductReceivedReportOperationCompleted);
            }
            // The argument array is built in the same order as in the blocking call, so the two
            // forms send identical request bodies.
            this.InvokeAsync("FulfillmentOrderProductReceivedReport", new object[] {
                        iSupplierID,
                        GRNReceivedDateFrom,
                        GRNReceivedDateTo,
                        bIsGroupByProduct,
                        strDealerCode}, this.FulfillmentOrderProductReceivedReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the report. Error is set and Results should not be relied on when
        /// the call failed or was cancelled.
        /// </summary>
        private void OnFulfillmentOrderProductReceivedReportOperationCompleted(object arg) {
            if ((this.FulfillmentOrderProductReceivedReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfillmentOrderProductReceivedReportCompleted(this, new FulfillmentOrderProductReceivedReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a whole DataSet, which is serialized with its schema and rows, and receives a
        /// DataSet back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveFulfilmentDespatchImport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveFulfilmentDespatchImport(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet returned from the reply is a new object deserialized from the response.
            // It is not the dsChanges instance the caller passed in.
            object[] results = this.Invoke("SaveFulfilmentDespatchImport", new object[] {
                        dsChanges,
                        strDealerCode});
            // Cast of the single result element. A mismatch in the reply type surfaces here as an
            // InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void SaveFulfilmentDespatchImportAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveFulfilmentDespatchImportAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking save. The caller's dsChanges reference is handed to InvokeAsync, and the
        /// reply comes back through SaveFulfilmentDespatchImportCompleted.
        /// </summary>
        public void SaveFulfilmentDespatchImportAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The callback is cached on first use, so the same delegate serves every async save
            // made on this client instance.
            if ((this.SaveFulfilmentDespatchImportOperationCompleted == null)) {
                this.SaveFulfilmentDespatchImportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveFulfilmentDespatchImportOperationCompleted);
            }
            this.InvokeAsync("SaveFulfilmentDespatchImport", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveFulfilmentDespatchImportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveFulfilmentDespatchImportCompleted with the results array and the error or
        /// cancel state of the call.
        /// </summary>
        private void OnSaveFulfilmentDespatchImportOperationCompleted(object arg) {
            if ((this.SaveFulfilmentDespatchImportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveFulfilmentDespatchImportCompleted(this, new SaveFulfilmentDespatchImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code and returns whatever DataSet the service sends back for this
        /// operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentDespatchImportEmptyList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfilmentDespatchImportEmptyList(string strDealerCode) {
            // The single-element array carries the dealer code. A null code is still placed in the
            // array and serialized.
            object[] results = this.Invoke("FulfilmentDespatchImportEmptyList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void FulfilmentDespatchImportEmptyListAsync(string strDealerCode) {
            this.FulfilmentDespatchImportEmptyListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Async form. Completion goes to OnFulfilmentDespatchImportEmptyListOperationCompleted
        /// through the cached delegate.
        /// </summary>
        public void FulfilmentDespatchImportEmptyListAsync(string strDealerCode, object userState) {
            if ((this.FulfilmentDespatchImportEmptyListOperationCompleted == null)) {
                this.FulfilmentDespatchImportEmptyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentDespatchImportEmptyListOperationCompleted);
            }
            this.InvokeAsync("FulfilmentDespatchImportEmptyList", new object[] {
                        strDealerCode}, this.FulfilmentDespatchImportEmptyListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completed call to FulfilmentDespatchImportEmptyListCompleted subscribers.
        /// Nothing happens when there are none.
        /// </summary>
        private void OnFulfilmentDespatchImportEmptyListOperationCompleted(object arg) {
            if ((this.FulfilmentDespatchImportEmptyListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentDespatchImportEmptyListCompleted(this, new FulfilmentDespatchImportEmptyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Six parameters become six wrapped elements. The parameter name workSatationID is written
        /// as it stands and is part of the wire contract.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProcessFulfillmentDespatchOrders", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProcessFulfillmentDespatchOrders(System.Data.DataSet ds, int EmployeeID, int SiteID, int workSatationID, int ShiftID, string strDealerCode) {
            // The four int identifiers are boxed into the array between the DataSet and the dealer
            // code, and their positions must stay aligned with the method signature.
            object[] results = this.Invoke("ProcessFulfillmentDespatchOrders", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        workSatationID,
                        ShiftID,
                        strDealerCode});
            // Returns the DataSet from the reply after the cast. A cast failure surfaces here
            // rather than inside Invoke.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state that keeps all six arguments in order.
        /// </summary>
        public void ProcessFulfillmentDespatchOrdersAsync(System.Data.DataSet ds, int EmployeeID, int SiteID, int workSatationID, int ShiftID, string strDealerCode) {
            this.ProcessFulfillmentDespatchOrdersAsync(ds, EmployeeID, SiteID, workSatationID, ShiftID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form that takes the same six arguments. Completion is routed through
        /// ProcessFulfillmentDespatchOrdersOperationCompleted.
        /// </summary>
        public void ProcessFulfillmentDespatchOrdersAsync(System.Data.DataSet ds, int EmployeeID, int SiteID, int workSatationID, int ShiftID, string strDealerCode, object userState) {
            if ((this.ProcessFulfillmentDespatchOrdersOperationCompleted == null)) {
                this.ProcessFulfillmentDespatchOrdersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProcessFulfillmentDespatchOrdersOperationCompleted);
            }
            // The argument order matches the blocking call exactly, so both forms send the same
            // request body.
            this.InvokeAsync("ProcessFulfillmentDespatchOrders", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        workSatationID,
                        ShiftID,
                        strDealerCode}, this.ProcessFulfillmentDespatchOrdersOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProcessFulfillmentDespatchOrdersCompleted. Without a subscriber, the processed
        /// DataSet from the server is discarded.
        /// </summary>
        private void OnProcessFulfillmentDespatchOrdersOperationCompleted(object arg) {
            if ((this.ProcessFulfillmentDespatchOrdersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProcessFulfillmentDespatchOrdersCompleted(this, new ProcessFulfillmentDespatchOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same inputs as ProcessFulfillmentDespatchOrders, but this operation has its own action
        /// and its reply is read as a string instead of a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProcessFulfillmentDespatchOrdersUBL", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string ProcessFulfillmentDespatchOrdersUBL(System.Data.DataSet ds, int EmployeeID, int SiteID, int workSatationID, int ShiftID, string strDealerCode) {
            // The request body is built exactly as for the DataSet-returning variant. Only the
            // operation name and action differ.
            object[] results = this.Invoke("ProcessFulfillmentDespatchOrdersUBL", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        workSatationID,
                        ShiftID,
                        strDealerCode});
            // The string cast succeeds for a null reply, which is returned as null. Any other
            // non-string result throws InvalidCastException.
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void ProcessFulfillmentDespatchOrdersUBLAsync(System.Data.DataSet ds, int EmployeeID, int SiteID, int workSatationID, int ShiftID, string strDealerCode) {
            this.ProcessFulfillmentDespatchOrdersUBLAsync(ds, EmployeeID, SiteID, workSatationID, ShiftID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form of the string-returning variant, using its own cached completion delegate.
        /// </summary>
        public void ProcessFulfillmentDespatchOrdersUBLAsync(System.Data.DataSet ds, int EmployeeID, int SiteID, int workSatationID, int ShiftID, string strDealerCode, object userState) {
            if ((this.ProcessFulfillmentDespatchOrdersUBLOperationCompleted == null)) {
                this.ProcessFulfillmentDespatchOrdersUBLOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProcessFulfillmentDespatchOrdersUBLOperationCompleted);
            }
            this.InvokeAsync("ProcessFulfillmentDespatchOrdersUBL", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        workSatationID,
                        ShiftID,
                        strDealerCode}, this.ProcessFulfillmentDespatchOrdersUBLOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the string result through ProcessFulfillmentDespatchOrdersUBLCompleted.
        /// </summary>
        private void OnProcessFulfillmentDespatchOrdersUBLOperationCompleted(object arg) {
            if ((this.ProcessFulfillmentDespatchOrdersUBLCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProcessFulfillmentDespatchOrdersUBLCompleted(this, new ProcessFulfillmentDespatchOrdersUBLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a rule identifier and the dealer code. The integer is sent unchanged, so whatever
        /// value the caller passes reaches the server.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentSaleRuleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfilmentSaleRuleList(int intFulfilmentSaleRuleID, string strDealerCode) {
            // Two-element array in parameter order: the rule identifier, then the dealer code.
            object[] results = this.Invoke("FulfilmentSaleRuleList", new object[] {
                        intFulfilmentSaleRuleID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void FulfilmentSaleRuleListAsync(int intFulfilmentSaleRuleID, string strDealerCode) {
            this.FulfilmentSaleRuleListAsync(intFulfilmentSaleRuleID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form that uses the cached FulfilmentSaleRuleListOperationCompleted delegate.
        /// </summary>
        public void FulfilmentSaleRuleListAsync(int intFulfilmentSaleRuleID, string strDealerCode, object userState) {
            if ((this.FulfilmentSaleRuleListOperationCompleted == null)) {
                this.FulfilmentSaleRuleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentSaleRuleListOperationCompleted);
            }
            this.InvokeAsync("FulfilmentSaleRuleList", new object[] {
                        intFulfilmentSaleRuleID,
                        strDealerCode}, this.FulfilmentSaleRuleListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the result of the rule list call to FulfilmentSaleRuleListCompleted
        /// subscribers.
        /// </summary>
        private void OnFulfilmentSaleRuleListOperationCompleted(object arg) {
            if ((this.FulfilmentSaleRuleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentSaleRuleListCompleted(this, new FulfilmentSaleRuleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends dsSource as a serialized DataSet and returns the DataSet the server replies with.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentSaleRuleUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfilmentSaleRuleUpdate(System.Data.DataSet dsSource, string strDealerCode) {
            // The returned DataSet is separate from dsSource, so any values the server sets appear
            // only in the result and not in the caller's copy.
            object[] results = this.Invoke("FulfilmentSaleRuleUpdate", new object[] {
                        dsSource,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void FulfilmentSaleRuleUpdateAsync(System.Data.DataSet dsSource, string strDealerCode) {
            this.FulfilmentSaleRuleUpdateAsync(dsSource, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking update. The dsSource reference is passed straight into the InvokeAsync
        /// argument array.
        /// </summary>
        public void FulfilmentSaleRuleUpdateAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            if ((this.FulfilmentSaleRuleUpdateOperationCompleted == null)) {
                this.FulfilmentSaleRuleUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentSaleRuleUpdateOperationCompleted);
            }
            this.InvokeAsync("FulfilmentSaleRuleUpdate", new object[] {
                        dsSource,
                        strDealerCode}, this.FulfilmentSaleRuleUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises FulfilmentSaleRuleUpdateCompleted with the reply or the error.
        /// </summary>
        private void OnFulfilmentSaleRuleUpdateOperationCompleted(object arg) {
            if ((this.FulfilmentSaleRuleUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentSaleRuleUpdateCompleted(this, new FulfilmentSaleRuleUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name, the SOAP action and the method name all carry the spelling "Datail".
        /// All three must match for the name lookup and the server action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentSaleRuleDatailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfilmentSaleRuleDatailList(int intFulfilmentSaleRuleDetailID, int intFulfilmentSaleRuleID, string strDealerCode) {
            // Three-element array: the detail identifier, then the rule identifier, then the
            // dealer code, in signature order.
            object[] results = this.Invoke("FulfilmentSaleRuleDatailList", new object[] {
                        intFulfilmentSaleRuleDetailID,
                        intFulfilmentSaleRuleID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void FulfilmentSaleRuleDatailListAsync(int intFulfilmentSaleRuleDetailID, int intFulfilmentSaleRuleID, string strDealerCode) {
            this.FulfilmentSaleRuleDatailListAsync(intFulfilmentSaleRuleDetailID, intFulfilmentSaleRuleID, strDealerCode, null);
        }
        
        /// <summary>
        /// Async form. The three arguments are repeated in the same order as in the blocking call.
        /// </summary>
        public void FulfilmentSaleRuleDatailListAsync(int intFulfilmentSaleRuleDetailID, int intFulfilmentSaleRuleID, string strDealerCode, object userState) {
            if ((this.FulfilmentSaleRuleDatailListOperationCompleted == null)) {
                this.FulfilmentSaleRuleDatailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentSaleRuleDatailListOperationCompleted);
            }
            this.InvokeAsync("FulfilmentSaleRuleDatailList", new object[] {
                        intFulfilmentSaleRuleDetailID,
                        intFulfilmentSaleRuleID,
                        strDealerCode}, this.FulfilmentSaleRuleDatailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completed detail list call to FulfilmentSaleRuleDatailListCompleted.
        /// </summary>
        private void OnFulfilmentSaleRuleDatailListOperationCompleted(object arg) {
            if ((this.FulfilmentSaleRuleDatailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentSaleRuleDatailListCompleted(this, new FulfilmentSaleRuleDatailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends dsSource and receives a DataSet under the "Datail" operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentSaleRuleDatailInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfilmentSaleRuleDatailInsert(System.Data.DataSet dsSource, string strDealerCode) {
            // The reply DataSet is a fresh object built from the response, separate from dsSource.
            object[] results = this.Invoke("FulfilmentSaleRuleDatailInsert", new object[] {
                        dsSource,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void FulfilmentSaleRuleDatailInsertAsync(System.Data.DataSet dsSource, string strDealerCode) {
            this.FulfilmentSaleRuleDatailInsertAsync(dsSource, strDealerCode, null);
        }
        
        /// <summary>
        /// Async insert that uses the cached FulfilmentSaleRuleDatailInsertOperationCompleted
        /// delegate.
        /// </summary>
        public void FulfilmentSaleRuleDatailInsertAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            if ((this.FulfilmentSaleRuleDatailInsertOperationCompleted == null)) {
                this.FulfilmentSaleRuleDatailInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentSaleRuleDatailInsertOperationCompleted);
            }
            this.InvokeAsync("FulfilmentSaleRuleDatailInsert", new object[] {
                        dsSource,
                        strDealerCode}, this.FulfilmentSaleRuleDatailInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// This handler raises the event named FulfilmentSaleRuleDatailInsertCompletedEvent, with
        /// the "Event" suffix, so subscribers must attach to that name.
        /// </summary>
        private void OnFulfilmentSaleRuleDatailInsertOperationCompleted(object arg) {
            if ((this.FulfilmentSaleRuleDatailInsertCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentSaleRuleDatailInsertCompletedEvent(this, new FulfilmentSaleRuleDatailInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Dealer code only. Returns the DataSet the service sends back for this operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfilmentSaleRuleActiveList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfilmentSaleRuleActiveList(string strDealerCode) {
            // Single-element argument array holding the dealer code.
            object[] results = this.Invoke("FulfilmentSaleRuleActiveList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void FulfilmentSaleRuleActiveListAsync(string strDealerCode) {
            this.FulfilmentSaleRuleActiveListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Async form. Completion is routed through the cached
        /// FulfilmentSaleRuleActiveListOperationCompleted delegate.
        /// </summary>
        public void FulfilmentSaleRuleActiveListAsync(string strDealerCode, object userState) {
            if ((this.FulfilmentSaleRuleActiveListOperationCompleted == null)) {
                this.FulfilmentSaleRuleActiveListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFulfilmentSaleRuleActiveListOperationCompleted);
            }
            this.InvokeAsync("FulfilmentSaleRuleActiveList", new object[] {
                        strDealerCode}, this.FulfilmentSaleRuleActiveListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises FulfilmentSaleRuleActiveListCompletedEvent, whose name also uses the "Event"
        /// suffix.
        /// </summary>
        private void OnFulfilmentSaleRuleActiveListOperationCompleted(object arg) {
            if ((this.FulfilmentSaleRuleActiveListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FulfilmentSaleRuleActiveListCompletedEvent(this, new FulfilmentSaleRuleActiveListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Dealer code only. The reply is cast to DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/URUProfileRuleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet URUProfileRuleList(string strDealerCode) {
            // Single-element array. The operation name must match this method's name for the
            // metadata lookup.
            object[] results = this.Invoke("URUProfileRuleList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void URUProfileRuleListAsync(string strDealerCode) {
            this.URUProfileRuleListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Async form of URUProfileRuleList, using its own cached delegate.
        /// </summary>
        public void URUProfileRuleListAsync(string strDealerCode, object userState) {
            if ((this.URUProfileRuleListOperationCompleted == null)) {
                this.URUProfileRuleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnURUProfileRuleListOperationCompleted);
            }
            this.InvokeAsync("URUProfileRuleList", new object[] {
                        strDealerCode}, this.URUProfileRuleListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the result to URUProfileRuleListCompletedEvent subscribers, if any are
        /// attached.
        /// </summary>
        private void OnURUProfileRuleListOperationCompleted(object arg) {
            if ((this.URUProfileRuleListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.URUProfileRuleListCompletedEvent(this, new URUProfileRuleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Dealer code only. Returns a DataSet under its own SOAP action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/URUConnectionTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet URUConnectionTypeList(string strDealerCode) {
            // One-element argument array holding the dealer code.
            object[] results = this.Invoke("URUConnectionTypeList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload with null caller state.
        /// </summary>
        public void URUConnectionTypeListAsync(string strDealerCode) {
            this.URUConnectionTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Async form that lazily creates and caches URUConnectionTypeListOperationCompleted.
        /// </summary>
        public void URUConnectionTypeListAsync(string strDealerCode, object userState) {
            if ((this.URUConnectionTypeListOperationCompleted == null)) {
                this.URUConnectionTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnURUConnectionTypeListOperationCompleted);
            }
            this.InvokeAsync("URUConnectionTypeList", new object[] {
                        strDealerCode}, this.URUConnectionTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises URUConnectionTypeListCompletedEvent with the results, error, cancelled flag and
        /// caller state.
        /// </summary>
        private void OnURUConnectionTypeListOperationCompleted(object arg) {
            if ((this.URUConnectionTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.URUConnectionTypeListCompletedEvent(this, new URUConnectionTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends dsChanges and the dealer code, and receives a DataSet in reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/URUProfileRuleSetupSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet URUProfileRuleSetupSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet is serialized into the request, and the reply is deserialized into a new
            // DataSet that is cast on the next statement.
            object[] results = this.Invoke("URUProfileRuleSetupSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes both arguments unchanged with null caller state to the three-argument overload.
        /// </summary>
        public void URUProfileRuleSetupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.URUProfileRuleSetupSaveAsync(dsChanges, strDealerCode, null);
        }
    }
}
