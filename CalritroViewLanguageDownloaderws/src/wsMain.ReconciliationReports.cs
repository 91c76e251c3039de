/*
 * Sends the reconciliation, commission-payment and report operations of the wsMain SOAP service,
 * each in a blocking form and an asynchronous form. Every blocking method packs its arguments into
 * an object array in signature order, passes it to Invoke, and casts the first element of the
 * returned array to its result type. Every asynchronous method creates its completion callback on
 * first use and passes it, the arguments and an optional user state to InvokeAsync. When the
 * request ends, a private handler wraps the results, error, cancel flag and user state in an
 * event-arguments object and raises the matching Completed event, but only if something has
 * subscribed to it.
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
        /// The first string is sent as the SOAPAction header and must match the server's action for
        /// this operation. Wrapped style nests the parameters inside one element named after the
        /// operation in the request namespace, and Literal use writes them by XML schema rather
        /// than SOAP encoding. The parameter names below become the element names on the wire, so
        /// renaming a parameter changes the message the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationMarkEnqWithNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationMarkEnqWithNetwork(int[] iConnectionIDs, int iCurrentEmployeeID, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. A SOAP fault from the
            // server surfaces as a thrown SoapException and a transport failure as a WebException;
            // nothing here catches either, so both reach the caller. The array is positional:
            // Invoke pairs each value with this method's parameters in order, so the three values
            // must stay in signature order.
            object[] results = this.Invoke("ReconciliationMarkEnqWithNetwork", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        strDealerCode});
            // The service declares an untyped result, so the caller gets whatever the XML
            // serializer produced for the reply and must check its runtime type before converting
            // it. The cast to object changes nothing.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards null as the user state, so a Completed handler cannot tell this request apart
        /// from other requests of the same kind started the same way.
        /// </summary>
        public void ReconciliationMarkEnqWithNetworkAsync(int[] iConnectionIDs, int iCurrentEmployeeID, string strDealerCode) {
            this.ReconciliationMarkEnqWithNetworkAsync(iConnectionIDs, iCurrentEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns at once without waiting for the server; the outcome arrives later through
        /// ReconciliationMarkEnqWithNetworkCompleted. userState is never sent to the server. It
        /// comes back unchanged in the event arguments, so the subscriber can match each completion
        /// to the call that started it.
        /// </summary>
        public void ReconciliationMarkEnqWithNetworkAsync(int[] iConnectionIDs, int iCurrentEmployeeID, string strDealerCode, object userState) {
            // The callback delegate is built only on the first asynchronous call and then kept in
            // the field, so every later call reuses the same instance instead of allocating a new
            // one.
            if ((this.ReconciliationMarkEnqWithNetworkOperationCompleted == null)) {
                this.ReconciliationMarkEnqWithNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationMarkEnqWithNetworkOperationCompleted);
            }
            // InvokeAsync captures the synchronization context current at this point. When the
            // call is started from a UI thread, the completion callback is posted back to that
            // thread, so handlers may update controls directly.
            this.InvokeAsync("ReconciliationMarkEnqWithNetwork", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        strDealerCode}, this.ReconciliationMarkEnqWithNetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the framework's completion data once the request has finished, failed or been
        /// cancelled.
        /// </summary>
        private void OnReconciliationMarkEnqWithNetworkOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped here, including any error, because nothing
            // else stores or rethrows it.
            if ((this.ReconciliationMarkEnqWithNetworkCompleted != null)) {
                // InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                // what the framework supplies.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed on as received. A handler
                // should test Error and Cancelled before it reads the result, since a failed call
                // has no usable reply.
                this.ReconciliationMarkEnqWithNetworkCompleted(this, new ReconciliationMarkEnqWithNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding style and argument list as ReconciliationMarkEnqWithNetwork. Only the
        /// SOAPAction differs, so the server routes this request to a separate operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationAwaitingPayment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationAwaitingPayment(int[] iConnectionIDs, int iCurrentEmployeeID, string strDealerCode) {
            // Invoke finds this method's SOAP metadata by the name string. If the C# method is
            // renamed without changing the string, the lookup no longer matches this method.
            object[] results = this.Invoke("ReconciliationAwaitingPayment", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        strDealerCode});
            // Untyped like the mark-enquiry result, so callers must inspect what came back before
            // treating it as any particular type.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Null user state, as in the other short overloads; concurrent completions of this kind
        /// then look alike to a handler.
        /// </summary>
        public void ReconciliationAwaitingPaymentAsync(int[] iConnectionIDs, int iCurrentEmployeeID, string strDealerCode) {
            this.ReconciliationAwaitingPaymentAsync(iConnectionIDs, iCurrentEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking twin of ReconciliationAwaitingPayment; its outcome is delivered through
        /// ReconciliationAwaitingPaymentCompleted.
        /// </summary>
        public void ReconciliationAwaitingPaymentAsync(int[] iConnectionIDs, int iCurrentEmployeeID, string strDealerCode, object userState) {
            // Lazily creates and caches the callback delegate, exactly as the other asynchronous
            // starters do.
            if ((this.ReconciliationAwaitingPaymentOperationCompleted == null)) {
                this.ReconciliationAwaitingPaymentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationAwaitingPaymentOperationCompleted);
            }
            // Carries the same three values in the same order as the blocking call, so both paths
            // send an identical request body.
            this.InvokeAsync("ReconciliationAwaitingPayment", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        strDealerCode}, this.ReconciliationAwaitingPaymentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured when the call started, not necessarily on the thread that
        /// issued the request.
        /// </summary>
        private void OnReconciliationAwaitingPaymentOperationCompleted(object arg) {
            // Skips all work when nothing is subscribed, so the completion is then silently
            // discarded.
            if ((this.ReconciliationAwaitingPaymentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed arguments from the raw completion data and raises the event
                // with this proxy as sender.
                this.ReconciliationAwaitingPaymentCompleted(this, new ReconciliationAwaitingPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the two calls above, this operation returns a DataSet and takes the selected
        /// connections as a single string, not an int array.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationEnquiryWithNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationEnquiryWithNetwork(int iServiceProviderID, string sSelectedConnectionIDs, bool bWithBreakDown, string strDealerCode) {
            // sSelectedConnectionIDs travels as one string value, so the caller must build it in
            // the form the service expects. bWithBreakDown goes third, between the ID string and
            // the dealer code.
            object[] results = this.Invoke("ReconciliationEnquiryWithNetwork", new object[] {
                        iServiceProviderID,
                        sSelectedConnectionIDs,
                        bWithBreakDown,
                        strDealerCode});
            // The DataSet is rebuilt on the client from the XML reply. If the reply carries no
            // result, results[0] is null and the cast returns null, so callers should check before
            // reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards null as the user state to the five-argument overload.
        /// </summary>
        public void ReconciliationEnquiryWithNetworkAsync(int iServiceProviderID, string sSelectedConnectionIDs, bool bWithBreakDown, string strDealerCode) {
            this.ReconciliationEnquiryWithNetworkAsync(iServiceProviderID, sSelectedConnectionIDs, bWithBreakDown, strDealerCode, null);
        }
        
        /// <summary>
        /// The outcome arrives through ReconciliationEnquiryWithNetworkCompleted, together with the
        /// userState passed here.
        /// </summary>
        public void ReconciliationEnquiryWithNetworkAsync(int iServiceProviderID, string sSelectedConnectionIDs, bool bWithBreakDown, string strDealerCode, object userState) {
            // One delegate per operation, created on first use and reused afterwards.
            if ((this.ReconciliationEnquiryWithNetworkOperationCompleted == null)) {
                this.ReconciliationEnquiryWithNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationEnquiryWithNetworkOperationCompleted);
            }
            // Four values in signature order; a different order would pair them with the wrong
            // request elements.
            this.InvokeAsync("ReconciliationEnquiryWithNetwork", new object[] {
                        iServiceProviderID,
                        sSelectedConnectionIDs,
                        bWithBreakDown,
                        strDealerCode}, this.ReconciliationEnquiryWithNetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the framework's completion data into the typed arguments for this operation's
        /// event.
        /// </summary>
        private void OnReconciliationEnquiryWithNetworkOperationCompleted(object arg) {
            // Returns without doing anything if no handler is attached.
            if ((this.ReconciliationEnquiryWithNetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes results, error, cancel flag and state through unchanged; the handler's
                // check of Error decides whether the DataSet can be used.
                this.ReconciliationEnquiryWithNetworkCompleted(this, new ReconciliationEnquiryWithNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists data for one commission payment, chosen by iCommissionPaymentID together with the
        /// dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationCommissionPaymentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationCommissionPaymentList(int iCommissionPaymentID, string strDealerCode) {
            // Two arguments, in the order iCommissionPaymentID then strDealerCode.
            object[] results = this.Invoke("ReconciliationCommissionPaymentList", new object[] {
                        iCommissionPaymentID,
                        strDealerCode});
            // Null when the reply carries no DataSet, since casting null to DataSet does not
            // throw.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null user state is forwarded to the three-argument overload.
        /// </summary>
        public void ReconciliationCommissionPaymentListAsync(int iCommissionPaymentID, string strDealerCode) {
            this.ReconciliationCommissionPaymentListAsync(iCommissionPaymentID, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion is reported through ReconciliationCommissionPaymentListCompleted.
        /// </summary>
        public void ReconciliationCommissionPaymentListAsync(int iCommissionPaymentID, string strDealerCode, object userState) {
            // Caches the callback after the first call.
            if ((this.ReconciliationCommissionPaymentListOperationCompleted == null)) {
                this.ReconciliationCommissionPaymentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationCommissionPaymentListOperationCompleted);
            }
            this.InvokeAsync("ReconciliationCommissionPaymentList", new object[] {
                        iCommissionPaymentID,
                        strDealerCode}, this.ReconciliationCommissionPaymentListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the list event only if something is subscribed.
        /// </summary>
        private void OnReconciliationCommissionPaymentListOperationCompleted(object arg) {
            if ((this.ReconciliationCommissionPaymentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender is this proxy, so one handler can serve several proxy instances and
                // tell them apart by sender.
                this.ReconciliationCommissionPaymentListCompleted(this, new ReconciliationCommissionPaymentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action string is split across two literals and joined with an empty one; the value
        /// sent is their plain concatenation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationCommissionPaymentComponentList" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationCommissionPaymentComponentList(int iCommissionPaymentID, string strDealerCode) {
            // Takes the same two arguments as the payment list call but names a different
            // operation, so the server answers from a separate operation.
            object[] results = this.Invoke("ReconciliationCommissionPaymentComponentList", new object[] {
                        iCommissionPaymentID,
                        strDealerCode});
            // Same null rule as the other DataSet results: no returned value gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Delegates with a null user state.
        /// </summary>
        public void ReconciliationCommissionPaymentComponentListAsync(int iCommissionPaymentID, string strDealerCode) {
            this.ReconciliationCommissionPaymentComponentListAsync(iCommissionPaymentID, strDealerCode, null);
        }
        
        /// <summary>
        /// Outcome arrives through ReconciliationCommissionPaymentComponentListCompleted.
        /// </summary>
        public void ReconciliationCommissionPaymentComponentListAsync(int iCommissionPaymentID, string strDealerCode, object userState) {
            if ((this.ReconciliationCommissionPaymentComponentListOperationCompleted == null)) {
                this.ReconciliationCommissionPaymentComponentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationCommissionPaymentComponentListOperationCompleted);
            }
            this.InvokeAsync("ReconciliationCommissionPaymentComponentList", new object[] {
                        iCommissionPaymentID,
                        strDealerCode}, this.ReconciliationCommissionPaymentComponentListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps completion data for the component-list event.
        /// </summary>
        private void OnReconciliationCommissionPaymentComponentListOperationCompleted(object arg) {
            if ((this.ReconciliationCommissionPaymentComponentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationCommissionPaymentComponentListCompleted(this, new ReconciliationCommissionPaymentComponentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only call here that sends a DataSet to the server rather than just receiving one.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationPaymentSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationPaymentSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized in full as a DataSet, with its row states. Whatever rows the
            // caller leaves in it are sent, so the caller decides how much of its data goes over
            // the wire.
            object[] results = this.Invoke("ReconciliationPaymentSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The returned DataSet is a new object built from the reply, not dsChanges. The caller
            // must merge it or replace its own copy to see what the server sent back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards null as the user state.
        /// </summary>
        public void ReconciliationPaymentSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ReconciliationPaymentSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// A save started here finishes later through ReconciliationPaymentSaveCompleted. The
        /// caller should not assume the save has happened until that event reports no error.
        /// </summary>
        public void ReconciliationPaymentSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Callback is created once and reused.
            if ((this.ReconciliationPaymentSaveOperationCompleted == null)) {
                this.ReconciliationPaymentSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationPaymentSaveOperationCompleted);
            }
            this.InvokeAsync("ReconciliationPaymentSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ReconciliationPaymentSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the save event only when a handler is attached, so an unobserved save failure is
        /// lost.
        /// </summary>
        private void OnReconciliationPaymentSaveOperationCompleted(object arg) {
            if ((this.ReconciliationPaymentSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationPaymentSaveCompleted(this, new ReconciliationPaymentSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches the payment history for one connection and one of its components, named by the
        /// two IDs.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionPaymentHistory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionPaymentHistory(int iConnectionID, int iConnectionComponentID, string strDealerCode) {
            // iConnectionID comes before iConnectionComponentID, and both are ints, so swapping
            // them is not a compile error but sends a different request.
            object[] results = this.Invoke("CommissionPaymentHistory", new object[] {
                        iConnectionID,
                        iConnectionComponentID,
                        strDealerCode});
            // Null when the reply holds no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null user state forwarded.
        /// </summary>
        public void CommissionPaymentHistoryAsync(int iConnectionID, int iConnectionComponentID, string strDealerCode) {
            this.CommissionPaymentHistoryAsync(iConnectionID, iConnectionComponentID, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion arrives through CommissionPaymentHistoryCompleted.
        /// </summary>
        public void CommissionPaymentHistoryAsync(int iConnectionID, int iConnectionComponentID, string strDealerCode, object userState) {
            if ((this.CommissionPaymentHistoryOperationCompleted == null)) {
                this.CommissionPaymentHistoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionPaymentHistoryOperationCompleted);
            }
            this.InvokeAsync("CommissionPaymentHistory", new object[] {
                        iConnectionID,
                        iConnectionComponentID,
                        strDealerCode}, this.CommissionPaymentHistoryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the history outcome for its event.
        /// </summary>
        private void OnCommissionPaymentHistoryOperationCompleted(object arg) {
            if ((this.CommissionPaymentHistoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionPaymentHistoryCompleted(this, new CommissionPaymentHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Date-ranged report filtered by service provider and network.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationDisputeReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationDisputeReport(int iServiceprovider, int iNetworkID, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode) {
            // Each DateTime is written as an xsd:dateTime that reflects its Kind: a Local value
            // carries the machine's UTC offset, a Utc value is marked as UTC, and an Unspecified
            // one has no offset. How the server reads the range therefore depends on the Kind the
            // caller supplies.
            object[] results = this.Invoke("ReconciliationDisputeReport", new object[] {
                        iServiceprovider,
                        iNetworkID,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode});
            // Null when the reply holds no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards null as the user state.
        /// </summary>
        public void ReconciliationDisputeReportAsync(int iServiceprovider, int iNetworkID, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode) {
            this.ReconciliationDisputeReportAsync(iServiceprovider, iNetworkID, dtStartDate, dtEndDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion arrives through ReconciliationDisputeReportCompleted.
        /// </summary>
        public void ReconciliationDisputeReportAsync(int iServiceprovider, int iNetworkID, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode, object userState) {
            if ((this.ReconciliationDisputeReportOperationCompleted == null)) {
                this.ReconciliationDisputeReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationDisputeReportOperationCompleted);
            }
            this.InvokeAsync("ReconciliationDisputeReport", new object[] {
                        iServiceprovider,
                        iNetworkID,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode}, this.ReconciliationDisputeReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the dispute-report event if subscribed.
        /// </summary>
        private void OnReconciliationDisputeReportOperationCompleted(object arg) {
            if ((this.ReconciliationDisputeReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationDisputeReportCompleted(this, new ReconciliationDisputeReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same leading filters as the dispute report, plus StatementID before the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCommissionDisputeReportUnrecognized" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCommissionDisputeReportUnrecognized(int iServiceprovider, int iNetworkID, System.DateTime dtStartDate, System.DateTime dtEndDate, int StatementID, string strDealerCode) {
            // Six positional values. StatementID is fifth, after the end date, matching the method
            // signature.
            object[] results = this.Invoke("ListCommissionDisputeReportUnrecognized", new object[] {
                        iServiceprovider,
                        iNetworkID,
                        dtStartDate,
                        dtEndDate,
                        StatementID,
                        strDealerCode});
            // Null when no DataSet comes back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards null as the user state.
        /// </summary>
        public void ListCommissionDisputeReportUnrecognizedAsync(int iServiceprovider, int iNetworkID, System.DateTime dtStartDate, System.DateTime dtEndDate, int StatementID, string strDealerCode) {
            this.ListCommissionDisputeReportUnrecognizedAsync(iServiceprovider, iNetworkID, dtStartDate, dtEndDate, StatementID, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion arrives through ListCommissionDisputeReportUnrecognizedCompleted.
        /// </summary>
        public void ListCommissionDisputeReportUnrecognizedAsync(int iServiceprovider, int iNetworkID, System.DateTime dtStartDate, System.DateTime dtEndDate, int StatementID, string strDealerCode, object userState) {
            if ((this.ListCommissionDisputeReportUnrecognizedOperationCompleted == null)) {
                this.ListCommissionDisputeReportUnrecognizedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCommissionDisputeReportUnrecognizedOperationCompleted);
            }
            this.InvokeAsync("ListCommissionDisputeReportUnrecognized", new object[] {
                        iServiceprovider,
                        iNetworkID,
                        dtStartDate,
                        dtEndDate,
                        StatementID,
                        strDealerCode}, this.ListCommissionDisputeReportUnrecognizedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome for the unrecognized-dispute event.
        /// </summary>
        private void OnListCommissionDisputeReportUnrecognizedOperationCompleted(object arg) {
            if ((this.ListCommissionDisputeReportUnrecognizedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListCommissionDisputeReportUnrecognizedCompleted(this, new ListCommissionDisputeReportUnrecognizedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Adds iChannelID as a filter, placed third between network and start date.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationDescrepencyReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationDescrepencyReport(int iServiceprovider, int iNetworkID, int iChannelID, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode) {
            // Because iServiceprovider, iNetworkID and iChannelID are all ints, a wrong order
            // still compiles but filters on the wrong values.
            object[] results = this.Invoke("ReconciliationDescrepencyReport", new object[] {
                        iServiceprovider,
                        iNetworkID,
                        iChannelID,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode});
            // Null when the reply holds no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null user state forwarded.
        /// </summary>
        public void ReconciliationDescrepencyReportAsync(int iServiceprovider, int iNetworkID, int iChannelID, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode) {
            this.ReconciliationDescrepencyReportAsync(iServiceprovider, iNetworkID, iChannelID, dtStartDate, dtEndDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion arrives through ReconciliationDescrepencyReportCompleted.
        /// </summary>
        public void ReconciliationDescrepencyReportAsync(int iServiceprovider, int iNetworkID, int iChannelID, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode, object userState) {
            if ((this.ReconciliationDescrepencyReportOperationCompleted == null)) {
                this.ReconciliationDescrepencyReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationDescrepencyReportOperationCompleted);
            }
            this.InvokeAsync("ReconciliationDescrepencyReport", new object[] {
                        iServiceprovider,
                        iNetworkID,
                        iChannelID,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode}, this.ReconciliationDescrepencyReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome for the discrepancy-report event.
        /// </summary>
        private void OnReconciliationDescrepencyReportOperationCompleted(object arg) {
            if ((this.ReconciliationDescrepencyReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationDescrepencyReportCompleted(this, new ReconciliationDescrepencyReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The widest call here, with ten parameters. bPrePay is an int, not a bool, and is sent as
        /// an integer element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationReport(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, string sSelectedNetworks, int bPrePay, int iReconciliationStatusID, string sFilter, int iPaymentStatusID, int iConnectionTypeID, string strDealerCode) {
            // Ten positional values: provider, period start and end, networks string, bPrePay,
            // reconciliation status, filter string, payment status, connection type and dealer
            // code. Six of them are ints, so a mistake in order shows up only in the results.
            object[] results = this.Invoke("ReconciliationReport", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        sSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        sFilter,
                        iPaymentStatusID,
                        iConnectionTypeID,
                        strDealerCode});
            // Null when the reply holds no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards null as the user state to the eleven-argument overload.
        /// </summary>
        public void ReconciliationReportAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, string sSelectedNetworks, int bPrePay, int iReconciliationStatusID, string sFilter, int iPaymentStatusID, int iConnectionTypeID, string strDealerCode) {
            this.ReconciliationReportAsync(iServiceprovider, dtPeriodStartDate, dtPeriodEndDate, sSelectedNetworks, bPrePay, iReconciliationStatusID, sFilter, iPaymentStatusID, iConnectionTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion arrives through ReconciliationReportCompleted.
        /// </summary>
        public void ReconciliationReportAsync(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, string sSelectedNetworks, int bPrePay, int iReconciliationStatusID, string sFilter, int iPaymentStatusID, int iConnectionTypeID, string strDealerCode, object userState) {
            if ((this.ReconciliationReportOperationCompleted == null)) {
                this.ReconciliationReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationReportOperationCompleted);
            }
            this.InvokeAsync("ReconciliationReport", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        sSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        sFilter,
                        iPaymentStatusID,
                        iConnectionTypeID,
                        strDealerCode}, this.ReconciliationReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome for the reconciliation-report event.
        /// </summary>
        private void OnReconciliationReportOperationCompleted(object arg) {
            if ((this.ReconciliationReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationReportCompleted(this, new ReconciliationReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Claim report filtered by provider, date range, product type and paid status.
        /// CommisionClaimReport below takes one more flag.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationCommisionClaimReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationCommisionClaimReport(int iServiceprovider, System.DateTime dtStartDate, System.DateTime dtEndDate, int iProductType, int iCommisionPaidStatus, string strDealerCode) {
            // Six values in signature order, with the two dates second and third.
            object[] results = this.Invoke("ReconciliationCommisionClaimReport", new object[] {
                        iServiceprovider,
                        dtStartDate,
                        dtEndDate,
                        iProductType,
                        iCommisionPaidStatus,
                        strDealerCode});
            // Null when the reply holds no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null user state forwarded.
        /// </summary>
        public void ReconciliationCommisionClaimReportAsync(int iServiceprovider, System.DateTime dtStartDate, System.DateTime dtEndDate, int iProductType, int iCommisionPaidStatus, string strDealerCode) {
            this.ReconciliationCommisionClaimReportAsync(iServiceprovider, dtStartDate, dtEndDate, iProductType, iCommisionPaidStatus, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion arrives through ReconciliationCommisionClaimReportCompleted, not
        /// CommisionClaimReportCompleted.
        /// </summary>
        public void ReconciliationCommisionClaimReportAsync(int iServiceprovider, System.DateTime dtStartDate, System.DateTime dtEndDate, int iProductType, int iCommisionPaidStatus, string strDealerCode, object userState) {
            if ((this.ReconciliationCommisionClaimReportOperationCompleted == null)) {
                this.ReconciliationCommisionClaimReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationCommisionClaimReportOperationCompleted);
            }
            this.InvokeAsync("ReconciliationCommisionClaimReport", new object[] {
                        iServiceprovider,
                        dtStartDate,
                        dtEndDate,
                        iProductType,
                        iCommisionPaidStatus,
                        strDealerCode}, this.ReconciliationCommisionClaimReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises only the ReconciliationCommisionClaimReport event; handlers on the similarly
        /// named event are not called.
        /// </summary>
        private void OnReconciliationCommisionClaimReportOperationCompleted(object arg) {
            if ((this.ReconciliationCommisionClaimReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationCommisionClaimReportCompleted(this, new ReconciliationCommisionClaimReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same filters as ReconciliationCommisionClaimReport plus IncludeDisconnectedComponents,
        /// sent to a separate operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommisionClaimReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommisionClaimReport(int iServiceprovider, System.DateTime dtStartDate, System.DateTime dtEndDate, int iProductType, int iCommisionPaidStatus, bool IncludeDisconnectedComponents, string strDealerCode) {
            // Seven values; the bool goes sixth, just before the dealer code.
            object[] results = this.Invoke("CommisionClaimReport", new object[] {
                        iServiceprovider,
                        dtStartDate,
                        dtEndDate,
                        iProductType,
                        iCommisionPaidStatus,
                        IncludeDisconnectedComponents,
                        strDealerCode});
            // Null when the reply holds no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Its outcome is reported through CommisionClaimReportCompleted.
        /// </summary>
        public void CommisionClaimReportAsync(int iServiceprovider, System.DateTime dtStartDate, System.DateTime dtEndDate, int iProductType, int iCommisionPaidStatus, bool IncludeDisconnectedComponents, string strDealerCode) {
            // Passes null as the user state to the overload that also takes one.
            this.CommisionClaimReportAsync(iServiceprovider, dtStartDate, dtEndDate, iProductType, iCommisionPaidStatus, IncludeDisconnectedComponents, strDealerCode, null);
        }
    }
}
