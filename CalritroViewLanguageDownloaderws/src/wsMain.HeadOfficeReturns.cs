/*
 * Client-side proxy methods that call a remote SOAP service for head office returns, return-item
 * validation, stock return goods-received status and reason lists, and a commission reconciliation
 * save. Most operations come in two forms. The blocking form passes its arguments, in order, to
 * Invoke and casts the first result to a DataSet. The non-blocking form passes the same argument
 * array to InvokeAsync with a cached completion callback, and that callback wraps the outcome in a
 * typed event-args object and raises the matching Completed event. The per-operation callback
 * fields are created on first use and reused afterwards.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Cached callback for the commission reconciliation save; it stays null until the first
        /// async call creates it, and later calls reuse the same delegate instead of allocating a
        /// new one.
        /// </summary>
        private System.Threading.SendOrPostCallback AutoCommissionReconciliationSave_LogicInDALOperationCompleted;

        /// <summary>
        /// Completion callback for ReturnItemValidateAsync, created lazily the same way and shared
        /// by every later async validation call on this instance.
        /// </summary>
        private System.Threading.SendOrPostCallback ReturnItemValidateOperationCompleted;

        /// <summary>
        /// Callback handed to InvokeAsync for status-list requests; it routes the finished call to
        /// OnHeadOfficeReturnStatusListOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback HeadOfficeReturnStatusListOperationCompleted;

        private System.Threading.SendOrPostCallback HeadOfficeReturnReasonListOperationCompleted;

        /// <summary>
        /// Search and advanced search keep separate callbacks, so each one raises its own Completed
        /// event and a handler for one never receives the other's results.
        /// </summary>
        private System.Threading.SendOrPostCallback HeadOfficeReturnSearchOperationCompleted;

        private System.Threading.SendOrPostCallback HeadOfficeReturnAdvancedSearchOperationCompleted;

        /// <summary>
        /// Callback for the receiving-status update; without it set, InvokeAsync would have nothing
        /// to post the finished call to and UpdateReceivingStatusCompleted would never fire.
        /// </summary>
        private System.Threading.SendOrPostCallback UpdateReceivingStatusOperationCompleted;

        private System.Threading.SendOrPostCallback HeadOfficeReturnSelectOperationCompleted;

        private System.Threading.SendOrPostCallback HeadOfficeReturnUpdateOperationCompleted;

        private System.Threading.SendOrPostCallback HeadOfficeReturnDetailProductSearchOperationCompleted;

        /// <summary>
        /// The two stock return goods-received list operations each hold their own callback,
        /// following the same lazy creation as the head office lists above.
        /// </summary>
        private System.Threading.SendOrPostCallback StockReturnGRNStatusListOperationCompleted;

        private System.Threading.SendOrPostCallback StockReturnGRNReasonListOperationCompleted;
        
        /// <remarks/>
        public event AutoCommissionReconciliationSave_LogicInDALCompletedEventHandler AutoCommissionReconciliationSave_LogicInDALCompleted;
        
        /// <remarks/>
        public event ReturnItemValidateCompletedEventHandler ReturnItemValidateCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnStatusListCompletedEventHandler HeadOfficeReturnStatusListCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnReasonListCompletedEventHandler HeadOfficeReturnReasonListCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnSearchCompletedEventHandler HeadOfficeReturnSearchCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnAdvancedSearchCompletedEventHandler HeadOfficeReturnAdvancedSearchCompleted;
        
        /// <remarks/>
        public event UpdateReceivingStatusCompletedEventHandler UpdateReceivingStatusCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnSelectCompletedEventHandler HeadOfficeReturnSelectCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnUpdateCompletedEventHandler HeadOfficeReturnUpdateCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnDetailProductSearchCompletedEventHandler HeadOfficeReturnDetailProductSearchCompleted;
        
        /// <remarks/>
        public event StockReturnGRNStatusListCompletedEventHandler StockReturnGRNStatusListCompleted;
        
        /// <remarks/>
        public event StockReturnGRNReasonListCompletedEventHandler StockReturnGRNReasonListCompleted;

        /// <remarks/>
        public void AutoCommissionReconciliationSave_LogicInDALAsync(System.Data.DataSet mdsConfiguration, System.Data.DataSet mdsMain, System.Data.DataSet mdsLookup, System.Data.DataSet mdsCommissionStatement, int miMapFieldCommissionID, int miMapFieldIMEIID, int miMapFieldPhoneNumberID, int miMapFieldCommissionTypeID, int miMapFieldAgreementNumberID, int miMapFieldDateID, int miMapFieldTariffID, int miMapFieldPaymentReasonID, int miMapFieldCommentID, int miMapFieldUserNameID, string sSelectedNetworks, string strDealerCode, System.Data.DataSet mdsReconciliationSearch, System.Data.DataSet mdsConnectionElementPaymentDetail, System.Data.DataSet mdsConnectionCommissionPayment, decimal dCommissionDueForPeriod, bool bIsClawback, object userState) {
            // Lazy creation: the delegate is built only when this operation is first used
            // asynchronously, and the null test keeps later calls from replacing it.
            if ((this.AutoCommissionReconciliationSave_LogicInDALOperationCompleted == null)) {
                // Binds the callback to the private handler below, which turns the framework's
                // completion object into the typed event for this operation.
                this.AutoCommissionReconciliationSave_LogicInDALOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAutoCommissionReconciliationSave_LogicInDALOperationCompleted);
            }
            // The operation name must match a method of this class that carries the SOAP
            // attributes, because the message format is read from that method. The array must list
            // the 21 arguments in the same order as that method's parameters, since they are
            // serialized by position. userState is handed back unchanged in the completed event so
            // a caller can tell overlapping requests apart.
            this.InvokeAsync("AutoCommissionReconciliationSave_LogicInDAL", new object[] {
                        mdsConfiguration,
                        mdsMain,
                        mdsLookup,
                        mdsCommissionStatement,
                        miMapFieldCommissionID,
                        miMapFieldIMEIID,
                        miMapFieldPhoneNumberID,
                        miMapFieldCommissionTypeID,
                        miMapFieldAgreementNumberID,
                        miMapFieldDateID,
                        miMapFieldTariffID,
                        miMapFieldPaymentReasonID,
                        miMapFieldCommentID,
                        miMapFieldUserNameID,
                        sSelectedNetworks,
                        strDealerCode,
                        mdsReconciliationSearch,
                        mdsConnectionElementPaymentDetail,
                        mdsConnectionCommissionPayment,
                        dCommissionDueForPeriod,
                        bIsClawback}, this.AutoCommissionReconciliationSave_LogicInDALOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous save finishes, successfully or not; InvokeAsync posts it
        /// through the synchronization context captured when the call was started.
        /// </summary>
        private void OnAutoCommissionReconciliationSave_LogicInDALOperationCompleted(object arg) {
            // With no subscriber the outcome, including any error, is dropped silently, so a
            // caller that needs the result or failure must attach to the event before starting the
            // call.
            if ((this.AutoCommissionReconciliationSave_LogicInDALCompleted != null)) {
                // The framework passes the completion data as a plain object; the cast recovers
                // the results array, the error, the cancelled flag and the caller's userState.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // All four pieces go into the typed args unchanged; a failed call arrives here
                // with Error set rather than as a thrown exception.
                this.AutoCommissionReconciliationSave_LogicInDALCompleted(this, new AutoCommissionReconciliationSave_LogicInDALCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnItemValidate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReturnItemValidate(System.Data.DataSet ds, int SiteID, string strDealerCode) {
            // Blocks until the service replies. A SOAP fault or transport failure surfaces as an
            // exception thrown from Invoke rather than as a return value. The positional array
            // must match the parameter order of the attributed method.
            object[] results = this.Invoke("ReturnItemValidate", new object[] {
                        ds,
                        SiteID,
                        strDealerCode});
            // The service returns one value, so results holds it at index 0; if the reply carries
            // no DataSet the cast yields null instead of throwing.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void ReturnItemValidateAsync(System.Data.DataSet ds, int SiteID, string strDealerCode) {
            // Convenience overload: forwards with a null userState, which suits callers that never
            // run two validations at once and need not tell their completions apart.
            this.ReturnItemValidateAsync(ds, SiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void ReturnItemValidateAsync(System.Data.DataSet ds, int SiteID, string strDealerCode, object userState) {
            // Same lazy-creation check as the other operations; the delegate is built on the first
            // async validation and reused afterwards.
            if ((this.ReturnItemValidateOperationCompleted == null)) {
                this.ReturnItemValidateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnItemValidateOperationCompleted);
            }
            // Starts the request without blocking; the DataSet reaches the caller only through
            // ReturnItemValidateCompleted.
            this.InvokeAsync("ReturnItemValidate", new object[] {
                        ds,
                        SiteID,
                        strDealerCode}, this.ReturnItemValidateOperationCompleted, userState);
        }
        
        private void OnReturnItemValidateOperationCompleted(object arg) {
            // Skipped entirely when nothing is subscribed, so the validation outcome is lost
            // unless a handler was attached beforehand.
            if ((this.ReturnItemValidateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Repackages the generic completion data into the operation-specific args type
                // that the subscriber reads.
                this.ReturnItemValidateCompleted(this, new ReturnItemValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnStatusList(short HeadOfficeReturnStatusID, string strDealerCode) {
            // HeadOfficeReturnStatusID is a short, so it is serialized as a 16-bit value and the
            // service expects that width. The dealer code is sent along with it as the second
            // argument.
            object[] results = this.Invoke("HeadOfficeReturnStatusList", new object[] {
                        HeadOfficeReturnStatusID,
                        strDealerCode});
            // The status list comes back as the first element of the result array and is cast
            // directly to a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnStatusListAsync(short HeadOfficeReturnStatusID, string strDealerCode) {
            // Passes null as userState; completions from several such calls cannot then be matched
            // to their requests by state.
            this.HeadOfficeReturnStatusListAsync(HeadOfficeReturnStatusID, strDealerCode, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnStatusListAsync(short HeadOfficeReturnStatusID, string strDealerCode, object userState) {
            // Creates the status-list callback once per client instance; later async calls skip
            // this branch.
            if ((this.HeadOfficeReturnStatusListOperationCompleted == null)) {
                this.HeadOfficeReturnStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnStatusListOperationCompleted);
            }
            // Argument order here matches the blocking method above: the status ID first, then the
            // dealer code.
            this.InvokeAsync("HeadOfficeReturnStatusList", new object[] {
                        HeadOfficeReturnStatusID,
                        strDealerCode}, this.HeadOfficeReturnStatusListOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnStatusListOperationCompleted(object arg) {
            // The cast relies on InvokeAsync always posting an InvokeCompletedEventArgs to this
            // callback.
            if ((this.HeadOfficeReturnStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HeadOfficeReturnStatusListCompleted(this, new HeadOfficeReturnStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnReasonList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnReasonList(int HeadOfficeReturnReasonID, string strDealerCode) {
            // Unlike the status list, the reason ID is an int, so the two lookups differ in
            // parameter type even though their shape matches.
            object[] results = this.Invoke("HeadOfficeReturnReasonList", new object[] {
                        HeadOfficeReturnReasonID,
                        strDealerCode});
            // The reason list is returned as the single DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnReasonListAsync(int HeadOfficeReturnReasonID, string strDealerCode) {
            // Forwards to the userState overload with null.
            this.HeadOfficeReturnReasonListAsync(HeadOfficeReturnReasonID, strDealerCode, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnReasonListAsync(int HeadOfficeReturnReasonID, string strDealerCode, object userState) {
            // Builds the reason-list callback only on the first asynchronous request.
            if ((this.HeadOfficeReturnReasonListOperationCompleted == null)) {
                this.HeadOfficeReturnReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnReasonListOperationCompleted);
            }
            // Sends the reason ID and dealer code in the order the service method declares them.
            this.InvokeAsync("HeadOfficeReturnReasonList", new object[] {
                        HeadOfficeReturnReasonID,
                        strDealerCode}, this.HeadOfficeReturnReasonListOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnReasonListOperationCompleted(object arg) {
            // Raises HeadOfficeReturnReasonListCompleted only when at least one handler is
            // attached.
            if ((this.HeadOfficeReturnReasonListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HeadOfficeReturnReasonListCompleted(this, new HeadOfficeReturnReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnSearch(int HeadOfficeReturnID, string Reference, int ReturnSiteID, int SupplierID, int HeadOfficeReturnStatusID, int iTrackableItemID, string strDealerCode) {
            // Seven criteria are sent by position. Reference is a string and may be null, while
            // the numeric filters are value types and always carry a number. How the service
            // treats any given value, such as zero, as a filter is decided on the server.
            object[] results = this.Invoke("HeadOfficeReturnSearch", new object[] {
                        HeadOfficeReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        HeadOfficeReturnStatusID,
                        iTrackableItemID,
                        strDealerCode});
            // Search results come back as one DataSet; the cast fails only if the service returns
            // some other type.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnSearchAsync(int HeadOfficeReturnID, string Reference, int ReturnSiteID, int SupplierID, int HeadOfficeReturnStatusID, int iTrackableItemID, string strDealerCode) {
            // Supplies a null userState and otherwise passes all seven criteria through unchanged.
            this.HeadOfficeReturnSearchAsync(HeadOfficeReturnID, Reference, ReturnSiteID, SupplierID, HeadOfficeReturnStatusID, iTrackableItemID, strDealerCode, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnSearchAsync(int HeadOfficeReturnID, string Reference, int ReturnSiteID, int SupplierID, int HeadOfficeReturnStatusID, int iTrackableItemID, string strDealerCode, object userState) {
            // The search callback is created once and then reused by every later asynchronous
            // search.
            if ((this.HeadOfficeReturnSearchOperationCompleted == null)) {
                this.HeadOfficeReturnSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnSearchOperationCompleted);
            }
            // Must list the criteria in the same order as the blocking HeadOfficeReturnSearch,
            // because the serializer maps them by position and not by name.
            this.InvokeAsync("HeadOfficeReturnSearch", new object[] {
                        HeadOfficeReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        HeadOfficeReturnStatusID,
                        iTrackableItemID,
                        strDealerCode}, this.HeadOfficeReturnSearchOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnSearchOperationCompleted(object arg) {
            // No subscriber means the search results are discarded when they arrive.
            if ((this.HeadOfficeReturnSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps results, error, cancellation and userState for
                // HeadOfficeReturnSearchCompleted.
                this.HeadOfficeReturnSearchCompleted(this, new HeadOfficeReturnSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnAdvancedSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnAdvancedSearch(int HeadOfficeReturnID, string Reference, int ReturnSiteID, int SupplierID, int HeadOfficeReturnStatusID, string strDealerCode, string Product, System.DateTime Fromdate, System.DateTime ToDate) {
            // Unlike the plain search, this sends the dealer code before the product text and date
            // range and takes no trackable item ID. Fromdate and ToDate are DateTime values, so a
            // date range is always sent and cannot be left out.
            object[] results = this.Invoke("HeadOfficeReturnAdvancedSearch", new object[] {
                        HeadOfficeReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        HeadOfficeReturnStatusID,
                        strDealerCode,
                        Product,
                        Fromdate,
                        ToDate});
            // Returns the first element of the reply cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnAdvancedSearchAsync(int HeadOfficeReturnID, string Reference, int ReturnSiteID, int SupplierID, int HeadOfficeReturnStatusID, string strDealerCode, string Product, System.DateTime Fromdate, System.DateTime ToDate) {
            // Null userState overload; all nine search arguments pass through in the same order.
            this.HeadOfficeReturnAdvancedSearchAsync(HeadOfficeReturnID, Reference, ReturnSiteID, SupplierID, HeadOfficeReturnStatusID, strDealerCode, Product, Fromdate, ToDate, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnAdvancedSearchAsync(int HeadOfficeReturnID, string Reference, int ReturnSiteID, int SupplierID, int HeadOfficeReturnStatusID, string strDealerCode, string Product, System.DateTime Fromdate, System.DateTime ToDate, object userState) {
            // Lazy, one-time creation of the advanced-search completion callback.
            if ((this.HeadOfficeReturnAdvancedSearchOperationCompleted == null)) {
                this.HeadOfficeReturnAdvancedSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnAdvancedSearchOperationCompleted);
            }
            // Order here must match the blocking advanced search exactly, with strDealerCode sixth
            // and the two dates last.
            this.InvokeAsync("HeadOfficeReturnAdvancedSearch", new object[] {
                        HeadOfficeReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        HeadOfficeReturnStatusID,
                        strDealerCode,
                        Product,
                        Fromdate,
                        ToDate}, this.HeadOfficeReturnAdvancedSearchOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnAdvancedSearchOperationCompleted(object arg) {
            // Fires only when something listens to HeadOfficeReturnAdvancedSearchCompleted.
            if ((this.HeadOfficeReturnAdvancedSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the outcome, including any error from the remote call, to the subscriber
                // through the typed args.
                this.HeadOfficeReturnAdvancedSearchCompleted(this, new HeadOfficeReturnAdvancedSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateReceivingStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpdateReceivingStatus(int HeadOfficeReturnID, int UpdatedEmployeeID, string strDealerCode) {
            // A state-changing call: the return ID, the employee ID and the dealer code are sent
            // in that order. Any failure surfaces as an exception from Invoke.
            object[] results = this.Invoke("UpdateReceivingStatus", new object[] {
                        HeadOfficeReturnID,
                        UpdatedEmployeeID,
                        strDealerCode});
            // Even this update returns a DataSet, taken from index 0 of the reply.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void UpdateReceivingStatusAsync(int HeadOfficeReturnID, int UpdatedEmployeeID, string strDealerCode) {
            // Forwards with null userState, so overlapping updates raise events that cannot be
            // told apart by state.
            this.UpdateReceivingStatusAsync(HeadOfficeReturnID, UpdatedEmployeeID, strDealerCode, null);
        }

        /// <remarks/>
        public void UpdateReceivingStatusAsync(int HeadOfficeReturnID, int UpdatedEmployeeID, string strDealerCode, object userState) {
            // Creates the update callback on first use only.
            if ((this.UpdateReceivingStatusOperationCompleted == null)) {
                this.UpdateReceivingStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateReceivingStatusOperationCompleted);
            }
            // Starts the update without blocking; success or failure is reported only through
            // UpdateReceivingStatusCompleted.
            this.InvokeAsync("UpdateReceivingStatus", new object[] {
                        HeadOfficeReturnID,
                        UpdatedEmployeeID,
                        strDealerCode}, this.UpdateReceivingStatusOperationCompleted, userState);
        }
        
        private void OnUpdateReceivingStatusOperationCompleted(object arg) {
            // When no handler is attached, an error from the asynchronous update goes unreported.
            if ((this.UpdateReceivingStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed args from the framework's completion data.
                this.UpdateReceivingStatusCompleted(this, new UpdateReceivingStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnSelect(int HeadOfficeReturnID, string strDealerCode) {
            // Fetches a single head office return by its ID, scoped by dealer code.
            object[] results = this.Invoke("HeadOfficeReturnSelect", new object[] {
                        HeadOfficeReturnID,
                        strDealerCode});
            // The selected return is taken from index 0 of the reply and cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnSelectAsync(int HeadOfficeReturnID, string strDealerCode) {
            // Null userState convenience overload.
            this.HeadOfficeReturnSelectAsync(HeadOfficeReturnID, strDealerCode, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnSelectAsync(int HeadOfficeReturnID, string strDealerCode, object userState) {
            // The select callback is built once and kept for later calls.
            if ((this.HeadOfficeReturnSelectOperationCompleted == null)) {
                this.HeadOfficeReturnSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnSelectOperationCompleted);
            }
            // Same two-argument order as the blocking select: the ID, then the dealer code.
            this.InvokeAsync("HeadOfficeReturnSelect", new object[] {
                        HeadOfficeReturnID,
                        strDealerCode}, this.HeadOfficeReturnSelectOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnSelectOperationCompleted(object arg) {
            // Skipped when nothing is subscribed to HeadOfficeReturnSelectCompleted.
            if ((this.HeadOfficeReturnSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the completion data on in the operation's own args type.
                this.HeadOfficeReturnSelectCompleted(this, new HeadOfficeReturnSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // The whole dsChanges DataSet is serialized into the request, so a large DataSet means
            // a large message. The service's reply is returned as a separate DataSet object;
            // dsChanges is not updated by this call.
            object[] results = this.Invoke("HeadOfficeReturnUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns the DataSet sent back by the service, read from index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with null userState.
            this.HeadOfficeReturnUpdateAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazy creation of the update completion callback.
            if ((this.HeadOfficeReturnUpdateOperationCompleted == null)) {
                this.HeadOfficeReturnUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnUpdateOperationCompleted);
            }
            // Sends the changes DataSet and dealer code asynchronously; the reply DataSet arrives
            // only through HeadOfficeReturnUpdateCompleted.
            this.InvokeAsync("HeadOfficeReturnUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.HeadOfficeReturnUpdateOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnUpdateOperationCompleted(object arg) {
            // With no subscriber, neither the reply nor any save error reaches the caller.
            if ((this.HeadOfficeReturnUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the update outcome for the subscriber.
                this.HeadOfficeReturnUpdateCompleted(this, new HeadOfficeReturnUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnDetailProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnDetailProductSearch(int HeadOfficeReturnID, int ReturnSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode) {
            // Eleven arguments sent by position. Three free-text fields (product name, code and
            // bar code) may be null, and bReturnedProductsOnly is always sent as true or false.
            // Reordering any entry would bind it to the wrong service parameter.
            object[] results = this.Invoke("HeadOfficeReturnDetailProductSearch", new object[] {
                        HeadOfficeReturnID,
                        ReturnSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode});
            // The product matches arrive as one DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void HeadOfficeReturnDetailProductSearchAsync(int HeadOfficeReturnID, int ReturnSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode) {
            // Null userState overload that passes the eleven search arguments through in order.
            this.HeadOfficeReturnDetailProductSearchAsync(HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, ProductName, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bReturnedProductsOnly, strDealerCode, null);
        }

        /// <remarks/>
        public void HeadOfficeReturnDetailProductSearchAsync(int HeadOfficeReturnID, int ReturnSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, object userState) {
            // Creates the product-search callback only on the first asynchronous call.
            if ((this.HeadOfficeReturnDetailProductSearchOperationCompleted == null)) {
                this.HeadOfficeReturnDetailProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnDetailProductSearchOperationCompleted);
            }
            // Must keep the same order as the blocking version, with bReturnedProductsOnly tenth
            // and strDealerCode last.
            this.InvokeAsync("HeadOfficeReturnDetailProductSearch", new object[] {
                        HeadOfficeReturnID,
                        ReturnSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode}, this.HeadOfficeReturnDetailProductSearchOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnDetailProductSearchOperationCompleted(object arg) {
            // Fires HeadOfficeReturnDetailProductSearchCompleted only if it has subscribers.
            if ((this.HeadOfficeReturnDetailProductSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Repackages the search outcome into the typed args.
                this.HeadOfficeReturnDetailProductSearchCompleted(this, new HeadOfficeReturnDetailProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNStatusList(short StockReturnGRNStatusID, string strDealerCode) {
            // Like the head office status list, this takes a short status ID followed by the
            // dealer code.
            object[] results = this.Invoke("StockReturnGRNStatusList", new object[] {
                        StockReturnGRNStatusID,
                        strDealerCode});
            // Returns the goods-received status list from index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void StockReturnGRNStatusListAsync(short StockReturnGRNStatusID, string strDealerCode) {
            // Forwards with null userState.
            this.StockReturnGRNStatusListAsync(StockReturnGRNStatusID, strDealerCode, null);
        }

        /// <remarks/>
        public void StockReturnGRNStatusListAsync(short StockReturnGRNStatusID, string strDealerCode, object userState) {
            // Builds the goods-received status callback once per client instance.
            if ((this.StockReturnGRNStatusListOperationCompleted == null)) {
                this.StockReturnGRNStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNStatusListOperationCompleted);
            }
            // Sends the status ID, then the dealer code, without blocking.
            this.InvokeAsync("StockReturnGRNStatusList", new object[] {
                        StockReturnGRNStatusID,
                        strDealerCode}, this.StockReturnGRNStatusListOperationCompleted, userState);
        }
        
        private void OnStockReturnGRNStatusListOperationCompleted(object arg) {
            // Nothing is raised when no handler is attached.
            if ((this.StockReturnGRNStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Delivers the status list outcome through the typed args.
                this.StockReturnGRNStatusListCompleted(this, new StockReturnGRNStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNReasonList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNReasonList(int StockReturnGRNReasonID, string strDealerCode) {
            // The goods-received reason ID is an int, matching the head office reason list's
            // parameter type.
            object[] results = this.Invoke("StockReturnGRNReasonList", new object[] {
                        StockReturnGRNReasonID,
                        strDealerCode});
            // Returns the reason list DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void StockReturnGRNReasonListAsync(int StockReturnGRNReasonID, string strDealerCode) {
            // Forwards with null userState.
            this.StockReturnGRNReasonListAsync(StockReturnGRNReasonID, strDealerCode, null);
        }

        /// <remarks/>
        public void StockReturnGRNReasonListAsync(int StockReturnGRNReasonID, string strDealerCode, object userState) {
            // Lazy creation of the goods-received reason callback.
            if ((this.StockReturnGRNReasonListOperationCompleted == null)) {
                this.StockReturnGRNReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNReasonListOperationCompleted);
            }
            // Sends the reason ID and dealer code asynchronously; the result comes through
            // StockReturnGRNReasonListCompleted.
            this.InvokeAsync("StockReturnGRNReasonList", new object[] {
                        StockReturnGRNReasonID,
                        strDealerCode}, this.StockReturnGRNReasonListOperationCompleted, userState);
        }
        
        private void OnStockReturnGRNReasonListOperationCompleted(object arg) {
            // Skipped when nothing is subscribed.
            if ((this.StockReturnGRNReasonListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the reason-list outcome for the subscriber.
                this.StockReturnGRNReasonListCompleted(this, new StockReturnGRNReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnOutstandingSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnOutstandingSearch(int StockReturnID, string Reference, int ReturnRegionID, int ReturnSiteID, int ReceivingSiteID, int StockReturnStatusID, int iTrackableItemID, string strDealerCode) {
            // Eight positional arguments, among them the region, return site and receiving site
            // IDs and a trackable item ID. The string Reference may be null, while the int filters
            // always carry a value.
            object[] results = this.Invoke("StockReturnOutstandingSearch", new object[] {
                        StockReturnID,
                        Reference,
                        ReturnRegionID,
                        ReturnSiteID,
                        ReceivingSiteID,
                        StockReturnStatusID,
                        iTrackableItemID,
                        strDealerCode});
            // Outstanding stock returns come back as one DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void StockReturnOutstandingSearchAsync(int StockReturnID, string Reference, int ReturnRegionID, int ReturnSiteID, int ReceivingSiteID, int StockReturnStatusID, int iTrackableItemID, string strDealerCode) {
            // Forwards every search argument in the same order with a null userState, so
            // completions of overlapping calls cannot be told apart by state.
            this.StockReturnOutstandingSearchAsync(StockReturnID, Reference, ReturnRegionID, ReturnSiteID, ReceivingSiteID, StockReturnStatusID, iTrackableItemID, strDealerCode, null);
        }
    }
}
