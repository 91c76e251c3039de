/*
 * Calls a remote SOAP service for a set of report-style queries, each of which returns a DataSet,
 * through the SoapHttpClientProtocol base class. Each blocking method packs its arguments into an
 * object array in a fixed order, passes it to Invoke with the operation name, and casts the first
 * element of the returned array to DataSet. Each Async method creates one SendOrPostCallback per
 * operation the first time it is needed, keeps it in a private field so later calls reuse it, and
 * starts the request with InvokeAsync. When the request ends, the base class hands an
 * InvokeCompletedEventArgs to that callback, which copies its results, error, cancellation flag
 * and caller state into an operation-specific event args object and raises the matching public
 * event. Overloads without a userState argument forward to the ones that take it, passing null.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain: System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Cached completion delegate for GPTotals_EmployeesWithDetail. It stays null until the
        /// first async call creates it, and every later call reuses that same instance instead of
        /// allocating a new one.
        /// </summary>
        private System.Threading.SendOrPostCallback GPTotals_EmployeesWithDetailOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the fifteen-argument GPAnalysis operation. It is filled
        /// lazily by GPAnalysisAsync and points at OnGPAnalysisOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback GPAnalysisOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the GPAnalysis1 message, which is the customer-filtered
        /// GPAnalysis overload. It is kept apart from the GPAnalysis field so each overload raises
        /// its own event.
        /// </summary>
        private System.Threading.SendOrPostCallback GPAnalysis1OperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for GPAnalysisBySaleOrder. It is created on the first call to
        /// GPAnalysisBySaleOrderAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback GPAnalysisBySaleOrderOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for GPAnalysisByProduct. It is created on the first call to
        /// GPAnalysisByProductAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback GPAnalysisByProductOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for GPAnalysisConnectionComponentElements. It is created on
        /// the first call to its Async method.
        /// </summary>
        private System.Threading.SendOrPostCallback GPAnalysisConnectionComponentElementsOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for GPAnalysisByCustomerSource. It is created on the first
        /// call to its Async method.
        /// </summary>
        private System.Threading.SendOrPostCallback GPAnalysisByCustomerSourceOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for ChequeToBeBanked. It is created on the first call to
        /// ChequeToBeBankedAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ChequeToBeBankedOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for ShiftToBeBanked. It is created on the first call to
        /// ShiftToBeBankedAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ShiftToBeBankedOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for ShiftOpenSelect. It is created on the first call to
        /// ShiftOpenSelectAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ShiftOpenSelectOperationCompleted;
        
        /// <remarks/>
        public event GPTotals_EmployeesWithDetailCompletedEventHandler GPTotals_EmployeesWithDetailCompleted;
        
        /// <remarks/>
        public event GPAnalysisCompletedEventHandler GPAnalysisCompleted;
        
        /// <remarks/>
        public event GPAnalysis1CompletedEventHandler GPAnalysis1Completed;
        
        /// <remarks/>
        public event GPAnalysisBySaleOrderCompletedEventHandler GPAnalysisBySaleOrderCompleted;
        
        /// <remarks/>
        public event GPAnalysisByProductCompletedEventHandler GPAnalysisByProductCompleted;
        
        /// <remarks/>
        public event GPAnalysisConnectionComponentElementsCompletedEventHandler GPAnalysisConnectionComponentElementsCompleted;
        
        /// <remarks/>
        public event GPAnalysisByCustomerSourceCompletedEventHandler GPAnalysisByCustomerSourceCompleted;
        
        /// <remarks/>
        public event ChequeToBeBankedCompletedEventHandler ChequeToBeBankedCompleted;
        
        /// <remarks/>
        public event ShiftToBeBankedCompletedEventHandler ShiftToBeBankedCompleted;
        
        /// <remarks/>
        public event ShiftOpenSelectCompletedEventHandler ShiftOpenSelectCompleted;

        /// <remarks/>
        public void GPTotals_EmployeesWithDetailAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode, object userState) {
            // The null check makes delegate creation happen once per client instance. Later calls
            // skip straight to InvokeAsync with the stored callback.
            if ((this.GPTotals_EmployeesWithDetailOperationCompleted == null)) {
                // The delegate is bound to this instance's handler, so completions are reported
                // through this client's event and not through another client's.
                this.GPTotals_EmployeesWithDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPTotals_EmployeesWithDetailOperationCompleted);
            }
            // Values are sent by position. The eleven entries must stay in the order of the
            // operation's parameters, from dtDateFrom through strDealerCode. userState is not sent
            // to the server; it comes back unchanged in the completion event args so a handler can
            // tell overlapping calls apart.
            this.InvokeAsync("GPTotals_EmployeesWithDetail", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        blIncludeGPWorkings,
                        blIncludeTarget,
                        blUseSpPriceAsCost,
                        strDealerCode}, this.GPTotals_EmployeesWithDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs after InvokeAsync finishes. It is posted to the synchronization context that was
        /// current when the call started, so in a forms application the event is raised on the
        /// thread that began the call.
        /// </summary>
        private void OnGPTotals_EmployeesWithDetailOperationCompleted(object arg) {
            // If nothing is subscribed, the response is dropped here. Nothing stores it for later
            // retrieval, so subscribe before starting the call.
            if ((this.GPTotals_EmployeesWithDetailCompleted != null)) {
                // The base class passes an InvokeCompletedEventArgs as the callback's single
                // object argument. The cast recovers the response array, the error, the
                // cancellation flag and the caller's state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Errors are not thrown on this path. A failed or cancelled call still raises the
                // event, with Error or Cancelled set. Handlers must check those before using the
                // result carried in Results.
                this.GPTotals_EmployeesWithDetailCompleted(this, new GPTotals_EmployeesWithDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPAnalysis", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPAnalysis(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, int intAnalysisType, bool blUseSpPriceAsCost, int costCenter, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. A SOAP fault surfaces
            // as a SoapException and a transport failure typically as a WebException, so callers
            // get an exception and never a partial result. The fifteen values keep the parameter
            // order, with blUseSpPriceAsCost, costCenter and strDealerCode last.
            object[] results = this.Invoke("GPAnalysis", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intProductID,
                        intProductCategoryID,
                        intProductDepartmentID,
                        intServiceProviderID,
                        intAnalysisType,
                        blUseSpPriceAsCost,
                        costCenter,
                        strDealerCode});
            // The operation has one return value, so index 0 holds it. A response element with no
            // content gives null, which the cast passes through. An unexpected type would raise
            // InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPAnalysisAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, int intAnalysisType, bool blUseSpPriceAsCost, int costCenter, string strDealerCode) {
            // This overload is only a shorthand that forwards with a null userState. For example,
            // GPAnalysisAsync(from, to, 1, 2, 3, 0, 0, 0, 0, 0, 0, 1, true, 0, code) starts the
            // same request as the sixteen-argument form with null as its last argument.
            this.GPAnalysisAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, intProductID, intProductCategoryID, intProductDepartmentID, intServiceProviderID, intAnalysisType, blUseSpPriceAsCost, costCenter, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPAnalysisAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, int intAnalysisType, bool blUseSpPriceAsCost, int costCenter, string strDealerCode, object userState) {
            // This is the same lazy, once-only creation of the callback as in the other Async
            // methods. The field keeps it for every later GPAnalysisAsync call on this client.
            if ((this.GPAnalysisOperationCompleted == null)) {
                this.GPAnalysisOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPAnalysisOperationCompleted);
            }
            // The array must match the blocking GPAnalysis above entry for entry. Most entries are
            // int, so swapping two of them still compiles but silently sends the wrong filter to
            // the service.
            this.InvokeAsync("GPAnalysis", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intProductID,
                        intProductCategoryID,
                        intProductDepartmentID,
                        intServiceProviderID,
                        intAnalysisType,
                        blUseSpPriceAsCost,
                        costCenter,
                        strDealerCode}, this.GPAnalysisOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the fifteen-argument GPAnalysis. It raises GPAnalysisCompleted
        /// and never the event of the customer-filtered overload.
        /// </summary>
        private void OnGPAnalysisOperationCompleted(object arg) {
            // With no subscriber the result is discarded.
            if ((this.GPAnalysisCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The new event args wrap the raw Results array together with Error, Cancelled and
                // UserState. Reading the DataSet out of them is left to that args type.
                this.GPAnalysisCompleted(this, new GPAnalysisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPAnalysisByCustome", RequestElementName="GPAnalysisByCustome", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="GPAnalysisByCustomeResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("GPAnalysisByCustomeResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="GPAnalysis1")]
        public System.Data.DataSet GPAnalysis(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intRegionID, int intSiteID, int intAnalysisType, bool blUseSpPriceAsCost, string strCustomerRef, string strCustomerName, string strDealerCode) {
            // This overload shares the C# name GPAnalysis with the fifteen-argument version, so
            // the base class finds it by message name. The string here must equal the MessageName
            // GPAnalysis1 on this method, while the SOAP request on the wire uses the request and
            // response element names given in SoapDocumentMethod. Changing either name without the
            // other breaks the lookup or the message.
            object[] results = this.Invoke("GPAnalysis1", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intRegionID,
                        intSiteID,
                        intAnalysisType,
                        blUseSpPriceAsCost,
                        strCustomerRef,
                        strCustomerName,
                        strDealerCode});
            // Returns the first response element, read as GPAnalysisByCustomeResult because of the
            // return attribute, cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPAnalysis1Async(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intRegionID, int intSiteID, int intAnalysisType, bool blUseSpPriceAsCost, string strCustomerRef, string strCustomerName, string strDealerCode) {
            // The async form is named after the message name rather than the C# name. Results of
            // this overload therefore arrive on GPAnalysis1Completed and never on
            // GPAnalysisCompleted.
            this.GPAnalysis1Async(dtDateFrom, dtDateTo, intRegionID, intSiteID, intAnalysisType, blUseSpPriceAsCost, strCustomerRef, strCustomerName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPAnalysis1Async(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intRegionID, int intSiteID, int intAnalysisType, bool blUseSpPriceAsCost, string strCustomerRef, string strCustomerName, string strDealerCode, object userState) {
            // This callback field is separate from the one for GPAnalysis, so both overloads can
            // be pending at the same time and each completion reaches its own handler.
            if ((this.GPAnalysis1OperationCompleted == null)) {
                this.GPAnalysis1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPAnalysis1OperationCompleted);
            }
            // This uses GPAnalysis1 for the same lookup reason as the blocking overload. The nine
            // values follow its order: two dates, intRegionID, intSiteID, intAnalysisType, the
            // cost flag, then three strings.
            this.InvokeAsync("GPAnalysis1", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intRegionID,
                        intSiteID,
                        intAnalysisType,
                        blUseSpPriceAsCost,
                        strCustomerRef,
                        strCustomerName,
                        strDealerCode}, this.GPAnalysis1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GPAnalysis1Completed. The event args type carries the customer-filtered result.
        /// </summary>
        private void OnGPAnalysis1OperationCompleted(object arg) {
            // If nothing is subscribed, the completed response is not kept.
            if ((this.GPAnalysis1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The state passed to GPAnalysis1Async is handed back here as UserState,
                // untouched.
                this.GPAnalysis1Completed(this, new GPAnalysis1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPAnalysisBySaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPAnalysisBySaleOrder(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intRegionID, int intSiteID, int intAnalysisType, bool blUseSpPriceAsCost, string strCustomerRef, string strCustomerName, string strDealerCode) {
            // This takes the same nine parameters, in the same order, as the customer-filtered
            // GPAnalysis overload, but goes to a different operation. Code switching between the
            // two only needs to change the method called.
            object[] results = this.Invoke("GPAnalysisBySaleOrder", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intRegionID,
                        intSiteID,
                        intAnalysisType,
                        blUseSpPriceAsCost,
                        strCustomerRef,
                        strCustomerName,
                        strDealerCode});
            // Returns the single DataSet element of the response, or null if that element was
            // empty.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPAnalysisBySaleOrderAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intRegionID, int intSiteID, int intAnalysisType, bool blUseSpPriceAsCost, string strCustomerRef, string strCustomerName, string strDealerCode) {
            // Forwards with null as userState.
            this.GPAnalysisBySaleOrderAsync(dtDateFrom, dtDateTo, intRegionID, intSiteID, intAnalysisType, blUseSpPriceAsCost, strCustomerRef, strCustomerName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPAnalysisBySaleOrderAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intRegionID, int intSiteID, int intAnalysisType, bool blUseSpPriceAsCost, string strCustomerRef, string strCustomerName, string strDealerCode, object userState) {
            // The callback is created once and reused for every later GPAnalysisBySaleOrderAsync
            // call.
            if ((this.GPAnalysisBySaleOrderOperationCompleted == null)) {
                this.GPAnalysisBySaleOrderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPAnalysisBySaleOrderOperationCompleted);
            }
            // The positional order here must match the blocking method. strCustomerRef and
            // strCustomerName are both strings, so transposing them compiles but changes the
            // query.
            this.InvokeAsync("GPAnalysisBySaleOrder", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intRegionID,
                        intSiteID,
                        intAnalysisType,
                        blUseSpPriceAsCost,
                        strCustomerRef,
                        strCustomerName,
                        strDealerCode}, this.GPAnalysisBySaleOrderOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that turns the base-class result into
        /// GPAnalysisBySaleOrderCompletedEventArgs.
        /// </summary>
        private void OnGPAnalysisBySaleOrderOperationCompleted(object arg) {
            // With no subscriber nothing happens, and the response is lost.
            if ((this.GPAnalysisBySaleOrderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through so the handler sees failures that the
                // blocking form would throw.
                this.GPAnalysisBySaleOrderCompleted(this, new GPAnalysisBySaleOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPAnalysisByProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPAnalysisByProduct(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, int intGroupType, int intNoOfRecords, bool blWithReturns, bool blUseSpPriceAsCost, int costCenter, string strCustomer, string strDealerCode) {
            // This is the widest call in the class, with eighteen values. intGroupType,
            // intNoOfRecords and blWithReturns sit between intServiceProviderID and
            // blUseSpPriceAsCost, and strCustomer comes just before strDealerCode. Eleven of the
            // values are int, so order mistakes are not caught by the compiler.
            object[] results = this.Invoke("GPAnalysisByProduct", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intProductID,
                        intProductCategoryID,
                        intProductDepartmentID,
                        intServiceProviderID,
                        intGroupType,
                        intNoOfRecords,
                        blWithReturns,
                        blUseSpPriceAsCost,
                        costCenter,
                        strCustomer,
                        strDealerCode});
            // Casts the single response element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPAnalysisByProductAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, int intGroupType, int intNoOfRecords, bool blWithReturns, bool blUseSpPriceAsCost, int costCenter, string strCustomer, string strDealerCode) {
            // Example: calling this with eighteen arguments forwards the same eighteen plus a null
            // userState to the overload below.
            this.GPAnalysisByProductAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, intProductID, intProductCategoryID, intProductDepartmentID, intServiceProviderID, intGroupType, intNoOfRecords, blWithReturns, blUseSpPriceAsCost, costCenter, strCustomer, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPAnalysisByProductAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, int intGroupType, int intNoOfRecords, bool blWithReturns, bool blUseSpPriceAsCost, int costCenter, string strCustomer, string strDealerCode, object userState) {
            // The callback is created on first use and stored for reuse.
            if ((this.GPAnalysisByProductOperationCompleted == null)) {
                this.GPAnalysisByProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPAnalysisByProductOperationCompleted);
            }
            // The eighteen entries must mirror the blocking GPAnalysisByProduct array exactly. The
            // server binds them by position within the wrapped request.
            this.InvokeAsync("GPAnalysisByProduct", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intProductID,
                        intProductCategoryID,
                        intProductDepartmentID,
                        intServiceProviderID,
                        intGroupType,
                        intNoOfRecords,
                        blWithReturns,
                        blUseSpPriceAsCost,
                        costCenter,
                        strCustomer,
                        strDealerCode}, this.GPAnalysisByProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for GPAnalysisByProduct.
        /// </summary>
        private void OnGPAnalysisByProductOperationCompleted(object arg) {
            // The response is dropped if no handler is attached.
            if ((this.GPAnalysisByProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps Results, Error, Cancelled and UserState into
                // GPAnalysisByProductCompletedEventArgs for the subscriber.
                this.GPAnalysisByProductCompleted(this, new GPAnalysisByProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPAnalysisConnectionComponentElements" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPAnalysisConnectionComponentElements(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, string strDealerCode) {
            // Sends twelve values: the same filters as GPAnalysis up to intServiceProviderID, then
            // strDealerCode. There is no analysis type, cost flag or cost centre.
            object[] results = this.Invoke("GPAnalysisConnectionComponentElements", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intProductID,
                        intProductCategoryID,
                        intProductDepartmentID,
                        intServiceProviderID,
                        strDealerCode});
            // Casts the single response element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPAnalysisConnectionComponentElementsAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, string strDealerCode) {
            // Forwards with a null userState.
            this.GPAnalysisConnectionComponentElementsAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, intProductID, intProductCategoryID, intProductDepartmentID, intServiceProviderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPAnalysisConnectionComponentElementsAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intProductID, int intProductCategoryID, int intProductDepartmentID, int intServiceProviderID, string strDealerCode, object userState) {
            // The callback is created once per client.
            if ((this.GPAnalysisConnectionComponentElementsOperationCompleted == null)) {
                this.GPAnalysisConnectionComponentElementsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPAnalysisConnectionComponentElementsOperationCompleted);
            }
            // The order must match the blocking method's twelve entries.
            this.InvokeAsync("GPAnalysisConnectionComponentElements", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intProductID,
                        intProductCategoryID,
                        intProductDepartmentID,
                        intServiceProviderID,
                        strDealerCode}, this.GPAnalysisConnectionComponentElementsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for GPAnalysisConnectionComponentElements.
        /// </summary>
        private void OnGPAnalysisConnectionComponentElementsOperationCompleted(object arg) {
            // The result is lost if no handler is subscribed.
            if ((this.GPAnalysisConnectionComponentElementsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Failures and cancellation reach the subscriber through the event args, not as
                // exceptions.
                this.GPAnalysisConnectionComponentElementsCompleted(this, new GPAnalysisConnectionComponentElementsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPAnalysisByCustomerSource", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPAnalysisByCustomerSource(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intSiteID, int intEmployeeID, bool blUseSpPrice, int intCustomerSourceID, string strDealerCode) {
            // Eight values, in a shorter order than the other analysis calls: dates, intChannelID,
            // intSiteID, intEmployeeID, then blUseSpPrice, intCustomerSourceID and strDealerCode.
            // There is no region or employee group.
            object[] results = this.Invoke("GPAnalysisByCustomerSource", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        blUseSpPrice,
                        intCustomerSourceID,
                        strDealerCode});
            // Casts the single response element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPAnalysisByCustomerSourceAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intSiteID, int intEmployeeID, bool blUseSpPrice, int intCustomerSourceID, string strDealerCode) {
            // Forwards with a null userState.
            this.GPAnalysisByCustomerSourceAsync(dtDateFrom, dtDateTo, intChannelID, intSiteID, intEmployeeID, blUseSpPrice, intCustomerSourceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPAnalysisByCustomerSourceAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intSiteID, int intEmployeeID, bool blUseSpPrice, int intCustomerSourceID, string strDealerCode, object userState) {
            // The callback is created on first use only.
            if ((this.GPAnalysisByCustomerSourceOperationCompleted == null)) {
                this.GPAnalysisByCustomerSourceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPAnalysisByCustomerSourceOperationCompleted);
            }
            // The eight entries must follow the blocking method's order.
            this.InvokeAsync("GPAnalysisByCustomerSource", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        blUseSpPrice,
                        intCustomerSourceID,
                        strDealerCode}, this.GPAnalysisByCustomerSourceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for GPAnalysisByCustomerSource.
        /// </summary>
        private void OnGPAnalysisByCustomerSourceOperationCompleted(object arg) {
            // With no subscriber the response is discarded.
            if ((this.GPAnalysisByCustomerSourceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are passed through untouched.
                this.GPAnalysisByCustomerSourceCompleted(this, new GPAnalysisByCustomerSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChequeToBeBanked", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ChequeToBeBanked(int SiteID, string strDealerCode) {
            // Only two values are sent: SiteID first, then strDealerCode.
            object[] results = this.Invoke("ChequeToBeBanked", new object[] {
                        SiteID,
                        strDealerCode});
            // Casts the single response element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ChequeToBeBankedAsync(int SiteID, string strDealerCode) {
            // Example: ChequeToBeBankedAsync(5, code) becomes ChequeToBeBankedAsync(5, code,
            // null).
            this.ChequeToBeBankedAsync(SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ChequeToBeBankedAsync(int SiteID, string strDealerCode, object userState) {
            // The callback is created once and reused.
            if ((this.ChequeToBeBankedOperationCompleted == null)) {
                this.ChequeToBeBankedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnChequeToBeBankedOperationCompleted);
            }
            // Same two-value order as the blocking call.
            this.InvokeAsync("ChequeToBeBanked", new object[] {
                        SiteID,
                        strDealerCode}, this.ChequeToBeBankedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ChequeToBeBanked.
        /// </summary>
        private void OnChequeToBeBankedOperationCompleted(object arg) {
            // The result is discarded if nothing listens.
            if ((this.ChequeToBeBankedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler must check Error before reading the result from these event args.
                this.ChequeToBeBankedCompleted(this, new ChequeToBeBankedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftToBeBanked", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ShiftToBeBanked(int SiteID, bool bDoNotUsePutAway, string strDealerCode) {
            // Three values in order: SiteID, bDoNotUsePutAway, strDealerCode. The flag is sent as
            // given; it is not interpreted here.
            object[] results = this.Invoke("ShiftToBeBanked", new object[] {
                        SiteID,
                        bDoNotUsePutAway,
                        strDealerCode});
            // Casts the single response element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ShiftToBeBankedAsync(int SiteID, bool bDoNotUsePutAway, string strDealerCode) {
            // Forwards with a null userState.
            this.ShiftToBeBankedAsync(SiteID, bDoNotUsePutAway, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ShiftToBeBankedAsync(int SiteID, bool bDoNotUsePutAway, string strDealerCode, object userState) {
            // The callback is created on first use only.
            if ((this.ShiftToBeBankedOperationCompleted == null)) {
                this.ShiftToBeBankedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftToBeBankedOperationCompleted);
            }
            // Same three-value order as the blocking ShiftToBeBanked.
            this.InvokeAsync("ShiftToBeBanked", new object[] {
                        SiteID,
                        bDoNotUsePutAway,
                        strDealerCode}, this.ShiftToBeBankedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ShiftToBeBanked.
        /// </summary>
        private void OnShiftToBeBankedOperationCompleted(object arg) {
            // With no subscriber nothing is raised.
            if ((this.ShiftToBeBankedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The caller's userState comes back as UserState so overlapping requests can be
                // matched.
                this.ShiftToBeBankedCompleted(this, new ShiftToBeBankedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftOpenSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ShiftOpenSelect(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
            // Four values in order: ShiftID, SiteID, WorkstationID, strDealerCode. All three ids
            // are int, so swapping them still compiles.
            object[] results = this.Invoke("ShiftOpenSelect", new object[] {
                        ShiftID,
                        SiteID,
                        WorkstationID,
                        strDealerCode});
            // Casts the single response element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ShiftOpenSelectAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
            // Forwards with a null userState.
            this.ShiftOpenSelectAsync(ShiftID, SiteID, WorkstationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ShiftOpenSelectAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode, object userState) {
            // The callback is created once per client.
            if ((this.ShiftOpenSelectOperationCompleted == null)) {
                this.ShiftOpenSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftOpenSelectOperationCompleted);
            }
            // The four entries keep the blocking method's order.
            this.InvokeAsync("ShiftOpenSelect", new object[] {
                        ShiftID,
                        SiteID,
                        WorkstationID,
                        strDealerCode}, this.ShiftOpenSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ShiftOpenSelect.
        /// </summary>
        private void OnShiftOpenSelectOperationCompleted(object arg) {
            // The response is dropped if no handler is attached.
            if ((this.ShiftOpenSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState move into
                // ShiftOpenSelectCompletedEventArgs for the subscriber.
                this.ShiftOpenSelectCompleted(this, new ShiftOpenSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockStatusDetails_AgeItems", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockStatusDetails_AgeItems(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intTrackableItemStatus, string strDealerCode, int intSupplierID, bool bSupCredit) {
            // Unlike the other operations, strDealerCode is not last here. It is the ninth of
            // eleven values, followed by intSupplierID and bSupCredit. Only one date, dtDateFrom,
            // is sent.
            object[] results = this.Invoke("StockStatusDetails_AgeItems", new object[] {
                        dtDateFrom,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intTrackableItemStatus,
                        strDealerCode,
                        intSupplierID,
                        bSupCredit});
            // Casts the single response element to DataSet. Errors surface as exceptions from
            // Invoke, as with the other blocking calls.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
