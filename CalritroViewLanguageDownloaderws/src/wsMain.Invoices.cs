/*
 * Wraps calls to a remote SOAP service for invoice work: printing and payment lookups, saving
 * invoice changes, distribution saves built from despatch ID lists, and several invoice searches.
 * Each operation follows one path: the blocking method packs its arguments into an object array in
 * signature order and passes it to the base class Invoke, which sends the request and returns the
 * reply values with the return value at index 0. The background overloads forward to a fuller
 * overload, which creates the operation's SendOrPostCallback field on first use and calls
 * InvokeAsync with the caller's user state. When the reply arrives, the base class calls that
 * callback, which raises the operation's typed completed event only if a handler is attached. Each
 * call relies on the endpoint and settings held by the base SoapHttpClientProtocol, so those must
 * be set before any of these methods run.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The completion handler for MarkInvoiceCompletedSaleOrders follows the same pattern as
        /// the others: it wraps results, error, cancel flag and user state in a typed event
        /// argument.
        /// </summary>
        private void OnMarkInvoiceCompletedSaleOrdersOperationCompleted(object arg) {
            // With no handler attached, the reply is discarded here, including any Error or
            // cancellation; nothing is retried or thrown.
            if ((this.MarkInvoiceCompletedSaleOrdersCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed event argument gets the base class values unchanged and adds no
                // checks, so which of them are set depends only on how the call ended.
                this.MarkInvoiceCompletedSaleOrdersCompletedEvent(this, new MarkInvoiceCompletedSaleOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// The action URI and the request and response namespaces must match the service's WSDL
        /// exactly, otherwise the server rejects the message or the reply cannot be read back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoicePrinting", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoicePrinting(int iInvoiceID, string strDealerCode) {
            // Invoke looks up the operation's SOAP metadata by this method name on the proxy type,
            // so the string must stay equal to the C# method name. Renaming one without the other
            // makes every call fail before anything is sent. The array follows the parameter order
            // because the serializer writes the wrapped request's child elements in that order.
            object[] results = this.Invoke("InvoicePrinting", new object[] {
                        iInvoiceID,
                        strDealerCode});
            // The service returns one value, so the whole reply is results[0]; a null DataSet from
            // the server passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The overload without userState passes null, so two such calls in flight cannot be told
        /// apart in the completion event.
        /// </summary>
        public void InvoicePrintingAsync(int iInvoiceID, string strDealerCode) {
            this.InvoicePrintingAsync(iInvoiceID, strDealerCode, null);
        }
        
        /// <summary>
        /// userState is also the key that the base class CancelAsync takes to stop a pending call
        /// started with it.
        /// </summary>
        public void InvoicePrintingAsync(int iInvoiceID, string strDealerCode, object userState) {
            // The callback delegate is created once and then reused for every later background
            // call of this operation, so repeated calls do not allocate new delegates.
            if ((this.InvoicePrintingOperationCompleted == null)) {
                this.InvoicePrintingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoicePrintingOperationCompleted);
            }
            // Several background calls may run at once; the userState passed here is the only
            // thing that tells their completion events apart, and the base class raises the event
            // through the captured synchronisation context, which in a Windows Forms app is the UI
            // thread.
            this.InvokeAsync("InvoicePrinting", new object[] {
                        iInvoiceID,
                        strDealerCode}, this.InvoicePrintingOperationCompleted, userState);
        }
        
        /// <summary>
        /// The event is raised only if a handler is attached when the call finishes; a handler
        /// attached later never sees this result, and errors from the call are then dropped
        /// silently.
        /// </summary>
        private void OnInvoicePrintingOperationCompleted(object arg) {
            if ((this.InvoicePrintingCompletedEvent != null)) {
                // The argument is always the InvokeCompletedEventArgs the base class built for
                // this call, so the cast holds; Results is null when Error is set or the call was
                // cancelled.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InvoicePrintingCompletedEvent(this, new InvoicePrintingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// InvoicePayments has the same request shape as InvoicePrinting, an invoice ID plus a
        /// dealer code. Only the action URI and the wrapper element name, taken from the method
        /// name, tell the service which operation is meant.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoicePayments", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoicePayments(int iInvoiceID, string strDealerCode) {
            // A SOAP fault from the service comes out of Invoke as a SoapException, and a
            // transport failure as a WebException. In either case the cast and return below never
            // run.
            object[] results = this.Invoke("InvoicePayments", new object[] {
                        iInvoiceID,
                        strDealerCode});
            // The reply is deserialised into a new DataSet, so editing it changes only the local
            // copy and nothing on the service side.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState to the full overload below, so both entry points share one
        /// callback field and one completed event.
        /// </summary>
        public void InvoicePaymentsAsync(int iInvoiceID, string strDealerCode) {
            this.InvoicePaymentsAsync(iInvoiceID, strDealerCode, null);
        }
        
        public void InvoicePaymentsAsync(int iInvoiceID, string strDealerCode, object userState) {
            if ((this.InvoicePaymentsOperationCompleted == null)) {
                this.InvoicePaymentsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoicePaymentsOperationCompleted);
            }
            // InvokeAsync returns at once. The reply, or the error, arrives later and only through
            // OnInvoicePaymentsOperationCompleted.
            this.InvokeAsync("InvoicePayments", new object[] {
                        iInvoiceID,
                        strDealerCode}, this.InvoicePaymentsOperationCompleted, userState);
        }
        
        private void OnInvoicePaymentsOperationCompleted(object arg) {
            // If no handler is attached to the payments event when the reply lands, the payments
            // DataSet is dropped.
            if ((this.InvoicePaymentsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed argument receives the same Results array, so the payments DataSet is
                // at index 0, as in the blocking form.
                this.InvoicePaymentsCompletedEvent(this, new InvoicePaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// InvoiceSave sends a whole DataSet together with site, employee and dealer values, and
        /// reads a DataSet back from the same operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoiceSave(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, string strDealerCode) {
            // A DataSet writes its own schema and a diffgram into the message, so each row's state
            // (added, modified or deleted) and the original values of modified rows travel with
            // it, not only the current values.
            object[] results = this.Invoke("InvoiceSave", new object[] {
                        dsChanges,
                        SiteID,
                        EmployeeID,
                        strDealerCode});
            // The returned DataSet is a separate object built from the reply, not dsChanges
            // updated in place. A caller that keeps showing dsChanges will not see any values the
            // service set.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The DataSet is serialised when the request is written, so changing it before the call
        /// starts can change what gets sent.
        /// </summary>
        public void InvoiceSaveAsync(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, string strDealerCode) {
            this.InvoiceSaveAsync(dsChanges, SiteID, EmployeeID, strDealerCode, null);
        }
        
        public void InvoiceSaveAsync(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, string strDealerCode, object userState) {
            if ((this.InvoiceSaveOperationCompleted == null)) {
                this.InvoiceSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoiceSaveOperationCompleted);
            }
            // Nothing is copied here: the array holds the caller's own dsChanges reference with
            // SiteID, EmployeeID and the dealer code, in the same order as the blocking
            // InvoiceSave.
            this.InvokeAsync("InvoiceSave", new object[] {
                        dsChanges,
                        SiteID,
                        EmployeeID,
                        strDealerCode}, this.InvoiceSaveOperationCompleted, userState);
        }
        
        private void OnInvoiceSaveOperationCompleted(object arg) {
            // A background save whose completion has no handler loses both the saved DataSet and
            // any error the save raised.
            if ((this.InvoiceSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler gets the saved DataSet through InvoiceSaveCompletedEventArgs built
                // from Results, or an Error in its place when the save failed on the server or in
                // transit.
                this.InvoiceSaveCompletedEvent(this, new InvoiceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The reply for this operation carries two values, the byte array and the updated
        /// sMessage. The return attribute that follows marks the array as base64Binary, so it
        /// crosses the wire as base64 text and comes back here as raw bytes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DistributionInvoiceSaveDataSet", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DistributionInvoiceSaveDataSet(int[] iDespatchIDs, int[] iAfterDespatchDespatchIDs, int iSiteID, int iEmployeeID, int iCurrencyID, int iWorkstationID, string sUserName, bool bByDispatchDate, ref string sMessage, bool bCheckProcessControl, string strDealerCode) {
            // sMessage travels to the service as an input value, and the reply replaces it, so
            // whatever the caller put there is overwritten only when the call succeeds.
            object[] results = this.Invoke("DistributionInvoiceSaveDataSet", new object[] {
                        iDespatchIDs,
                        iAfterDespatchDespatchIDs,
                        iSiteID,
                        iEmployeeID,
                        iCurrencyID,
                        iWorkstationID,
                        sUserName,
                        bByDispatchDate,
                        sMessage,
                        bCheckProcessControl,
                        strDealerCode});
            // results[0] is always the method's return value and the ref parameter's updated value
            // follows at index 1, so both indexes must move together if the signature changes; a
            // call that throws leaves sMessage as it was.
            sMessage = ((string)(results[1]));
            // The bytes are handed back unread; what they contain is left to the caller to
            // interpret.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Unlike the blocking form, the background form takes sMessage by value, so the server's
        /// message is not written back to the caller's variable and can only be read from the
        /// completion event arguments.
        /// </summary>
        public void DistributionInvoiceSaveDataSetAsync(int[] iDespatchIDs, int[] iAfterDespatchDespatchIDs, int iSiteID, int iEmployeeID, int iCurrencyID, int iWorkstationID, string sUserName, bool bByDispatchDate, string sMessage, bool bCheckProcessControl, string strDealerCode) {
            this.DistributionInvoiceSaveDataSetAsync(iDespatchIDs, iAfterDespatchDespatchIDs, iSiteID, iEmployeeID, iCurrencyID, iWorkstationID, sUserName, bByDispatchDate, sMessage, bCheckProcessControl, strDealerCode, null);
        }
        
        public void DistributionInvoiceSaveDataSetAsync(int[] iDespatchIDs, int[] iAfterDespatchDespatchIDs, int iSiteID, int iEmployeeID, int iCurrencyID, int iWorkstationID, string sUserName, bool bByDispatchDate, string sMessage, bool bCheckProcessControl, string strDealerCode, object userState) {
            if ((this.DistributionInvoiceSaveDataSetOperationCompleted == null)) {
                // The callback field is shared by every background call of this operation,
                // whatever despatch lists each one sends.
                this.DistributionInvoiceSaveDataSetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDistributionInvoiceSaveDataSetOperationCompleted);
            }
            // The argument order here must match the blocking call exactly, because the completion
            // arguments read results by position and the server binds parameters by the wrapped
            // element names.
            this.InvokeAsync("DistributionInvoiceSaveDataSet", new object[] {
                        iDespatchIDs,
                        iAfterDespatchDespatchIDs,
                        iSiteID,
                        iEmployeeID,
                        iCurrencyID,
                        iWorkstationID,
                        sUserName,
                        bByDispatchDate,
                        sMessage,
                        bCheckProcessControl,
                        strDealerCode}, this.DistributionInvoiceSaveDataSetOperationCompleted, userState);
        }
        
        private void OnDistributionInvoiceSaveDataSetOperationCompleted(object arg) {
            // With no handler attached, the service's returned message and bytes are dropped along
            // with any error.
            if ((this.DistributionInvoiceSaveDataSetCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results keeps the layout the blocking call reads, with the byte array at index 0
                // and the message at index 1, and is handed over whole to the typed argument.
                this.DistributionInvoiceSaveDataSetCompletedEvent(this, new DistributionInvoiceSaveDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// DistributionInvoiceSave takes the same despatch inputs as
        /// DistributionInvoiceSaveDataSet, minus sMessage and bCheckProcessControl, and answers
        /// with a single bool instead of bytes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DistributionInvoiceSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DistributionInvoiceSave(int[] iDespatchIDs, int[] iAfterDespatchDespatchIDs, int iSiteID, int iEmployeeID, int iCurrencyID, int iWorkstationID, string sUserName, bool bByDispatchDate, string strDealerCode) {
            // The two ID arrays go through as XML element lists; an empty array and a null array
            // can look different to the server, so keep what the callers pass.
            object[] results = this.Invoke("DistributionInvoiceSave", new object[] {
                        iDespatchIDs,
                        iAfterDespatchDespatchIDs,
                        iSiteID,
                        iEmployeeID,
                        iCurrencyID,
                        iWorkstationID,
                        sUserName,
                        bByDispatchDate,
                        strDealerCode});
            // results[0] is unboxed to bool. The reply carries no message, so a false result gives
            // the caller nothing further to go on.
            return ((bool)(results[0]));
        }
        
        public void DistributionInvoiceSaveAsync(int[] iDespatchIDs, int[] iAfterDespatchDespatchIDs, int iSiteID, int iEmployeeID, int iCurrencyID, int iWorkstationID, string sUserName, bool bByDispatchDate, string strDealerCode) {
            // Passes null as userState; the bool result still comes back only through the
            // completed event.
            this.DistributionInvoiceSaveAsync(iDespatchIDs, iAfterDespatchDespatchIDs, iSiteID, iEmployeeID, iCurrencyID, iWorkstationID, sUserName, bByDispatchDate, strDealerCode, null);
        }
        
        public void DistributionInvoiceSaveAsync(int[] iDespatchIDs, int[] iAfterDespatchDespatchIDs, int iSiteID, int iEmployeeID, int iCurrencyID, int iWorkstationID, string sUserName, bool bByDispatchDate, string strDealerCode, object userState) {
            if ((this.DistributionInvoiceSaveOperationCompleted == null)) {
                this.DistributionInvoiceSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDistributionInvoiceSaveOperationCompleted);
            }
            // The two ID arrays go into the argument array by reference, not as copies, together
            // with the other values in the order of the blocking DistributionInvoiceSave.
            this.InvokeAsync("DistributionInvoiceSave", new object[] {
                        iDespatchIDs,
                        iAfterDespatchDespatchIDs,
                        iSiteID,
                        iEmployeeID,
                        iCurrencyID,
                        iWorkstationID,
                        sUserName,
                        bByDispatchDate,
                        strDealerCode}, this.DistributionInvoiceSaveOperationCompleted, userState);
        }
        
        private void OnDistributionInvoiceSaveOperationCompleted(object arg) {
            // A background distribution save whose completion has no handler leaves the caller
            // with no way to learn its bool result.
            if ((this.DistributionInvoiceSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bool sits at index 0 of the Results array passed to
                // DistributionInvoiceSaveCompletedEventArgs, matching the blocking form's read.
                this.DistributionInvoiceSaveCompletedEvent(this, new DistributionInvoiceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// InvoiceSaveWithOutAllocation extends InvoiceSave's inputs with bSettleFromOutstanding
        /// and OriginalSaleOrderID, placed between EmployeeID and strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceSaveWithOutAllocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoiceSaveWithOutAllocation(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, bool bSettleFromOutstanding, int OriginalSaleOrderID, string strDealerCode) {
            // The six values go out in signature order. The bool is written as xs:boolean text and
            // the sale order ID as an integer element inside the wrapped request.
            object[] results = this.Invoke("InvoiceSaveWithOutAllocation", new object[] {
                        dsChanges,
                        SiteID,
                        EmployeeID,
                        bSettleFromOutstanding,
                        OriginalSaleOrderID,
                        strDealerCode});
            // As with InvoiceSave, the DataSet returned is a new object built from the reply
            // rather than dsChanges changed in place.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void InvoiceSaveWithOutAllocationAsync(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, bool bSettleFromOutstanding, int OriginalSaleOrderID, string strDealerCode) {
            // Passes a null userState to the full overload.
            this.InvoiceSaveWithOutAllocationAsync(dsChanges, SiteID, EmployeeID, bSettleFromOutstanding, OriginalSaleOrderID, strDealerCode, null);
        }
        
        public void InvoiceSaveWithOutAllocationAsync(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, bool bSettleFromOutstanding, int OriginalSaleOrderID, string strDealerCode, object userState) {
            if ((this.InvoiceSaveWithOutAllocationOperationCompleted == null)) {
                this.InvoiceSaveWithOutAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoiceSaveWithOutAllocationOperationCompleted);
            }
            // The argument array repeats the blocking call's order exactly, so a parameter added
            // to one form has to be added to the other in the same slot.
            this.InvokeAsync("InvoiceSaveWithOutAllocation", new object[] {
                        dsChanges,
                        SiteID,
                        EmployeeID,
                        bSettleFromOutstanding,
                        OriginalSaleOrderID,
                        strDealerCode}, this.InvoiceSaveWithOutAllocationOperationCompleted, userState);
        }
        
        private void OnInvoiceSaveWithOutAllocationOperationCompleted(object arg) {
            if ((this.InvoiceSaveWithOutAllocationCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The resulting DataSet reaches the handler at index 0 of the Results array passed
                // to the typed argument.
                this.InvoiceSaveWithOutAllocationCompletedEvent(this, new InvoiceSaveWithOutAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// FromDate and ToDate are value types, so both ends of the date range are always sent. A
        /// caller cannot leave either end out; it has to pass some date the service will accept as
        /// a bound.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchPendingInvoice", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchPendingInvoice(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int iInvoiceStatusID, int LogedInEmployeeID, string strDealerCode) {
            // The dates are written as xs:dateTime text. XmlSerializer writes an offset for local
            // values, a Z for UTC values and no zone for unspecified ones, so the Kind of each
            // DateTime changes what the service receives.
            object[] results = this.Invoke("SearchPendingInvoice", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        iInvoiceStatusID,
                        LogedInEmployeeID,
                        strDealerCode});
            // Each search call returns its own DataSet instance, built fresh from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchPendingInvoiceAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int iInvoiceStatusID, int LogedInEmployeeID, string strDealerCode) {
            // Passes a null userState to the full overload.
            this.SearchPendingInvoiceAsync(InvoiceRef, CustomerName, FromDate, ToDate, ChannelID, iInvoiceStatusID, LogedInEmployeeID, strDealerCode, null);
        }
        
        public void SearchPendingInvoiceAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int iInvoiceStatusID, int LogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.SearchPendingInvoiceOperationCompleted == null)) {
                this.SearchPendingInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchPendingInvoiceOperationCompleted);
            }
            // The eight search values are packed in the same order as the blocking
            // SearchPendingInvoice, followed by the shared callback and the caller's userState.
            this.InvokeAsync("SearchPendingInvoice", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        iInvoiceStatusID,
                        LogedInEmployeeID,
                        strDealerCode}, this.SearchPendingInvoiceOperationCompleted, userState);
        }
        
        private void OnSearchPendingInvoiceOperationCompleted(object arg) {
            // A search started in the background with no handler attached has its result rows
            // dropped when the reply arrives.
            if ((this.SearchPendingInvoiceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The found rows reach the handler at index 0 of Results, through
                // SearchPendingInvoiceCompletedEventArgs.
                this.SearchPendingInvoiceCompletedEvent(this, new SearchPendingInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SearchPrintPendingInvoice adds two bool filters after LogedInEmployeeID.
        /// bInvoiceAfterDespatch and bPrinted are adjacent and of the same type, so swapping them
        /// at a call site compiles cleanly and sends a different search.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchPrintPendingInvoice", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchPrintPendingInvoice(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int iInvoiceStatusID, int LogedInEmployeeID, bool bInvoiceAfterDespatch, bool bPrinted, string strDealerCode) {
            // The ten values keep signature order, with the two bools in the eighth and ninth
            // slots, before strDealerCode.
            object[] results = this.Invoke("SearchPrintPendingInvoice", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        iInvoiceStatusID,
                        LogedInEmployeeID,
                        bInvoiceAfterDespatch,
                        bPrinted,
                        strDealerCode});
            // The DataSet comes back as a new object from the reply, in the same way as the other
            // searches.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchPrintPendingInvoiceAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int iInvoiceStatusID, int LogedInEmployeeID, bool bInvoiceAfterDespatch, bool bPrinted, string strDealerCode) {
            // Passes a null userState to the full overload.
            this.SearchPrintPendingInvoiceAsync(InvoiceRef, CustomerName, FromDate, ToDate, ChannelID, iInvoiceStatusID, LogedInEmployeeID, bInvoiceAfterDespatch, bPrinted, strDealerCode, null);
        }
        
        public void SearchPrintPendingInvoiceAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int iInvoiceStatusID, int LogedInEmployeeID, bool bInvoiceAfterDespatch, bool bPrinted, string strDealerCode, object userState) {
            if ((this.SearchPrintPendingInvoiceOperationCompleted == null)) {
                this.SearchPrintPendingInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchPrintPendingInvoiceOperationCompleted);
            }
            // The order here must stay aligned with the blocking SearchPrintPendingInvoice,
            // including the position of the two bools.
            this.InvokeAsync("SearchPrintPendingInvoice", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        iInvoiceStatusID,
                        LogedInEmployeeID,
                        bInvoiceAfterDespatch,
                        bPrinted,
                        strDealerCode}, this.SearchPrintPendingInvoiceOperationCompleted, userState);
        }
        
        private void OnSearchPrintPendingInvoiceOperationCompleted(object arg) {
            if ((this.SearchPrintPendingInvoiceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed argument receives the search DataSet at index 0 of Results.
                this.SearchPrintPendingInvoiceCompletedEvent(this, new SearchPrintPendingInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SearchInvoice is the narrowest of the searches: it sends only the reference, customer
        /// name, date range and channel filters plus the dealer code, with no status, employee or
        /// order-reference filters.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchInvoice", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchInvoice(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, string strDealerCode) {
            // Both DateTime values are always serialised, as in the other searches, so the range
            // is always bounded on both ends.
            object[] results = this.Invoke("SearchInvoice", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        strDealerCode});
            // The reply DataSet is returned as it was deserialised, with no filtering or checks
            // here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchInvoiceAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, string strDealerCode) {
            // Passes a null userState to the full overload.
            this.SearchInvoiceAsync(InvoiceRef, CustomerName, FromDate, ToDate, ChannelID, strDealerCode, null);
        }
        
        public void SearchInvoiceAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, string strDealerCode, object userState) {
            if ((this.SearchInvoiceOperationCompleted == null)) {
                this.SearchInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchInvoiceOperationCompleted);
            }
            // Same six values in the same order as the blocking SearchInvoice.
            this.InvokeAsync("SearchInvoice", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        strDealerCode}, this.SearchInvoiceOperationCompleted, userState);
        }
        
        private void OnSearchInvoiceOperationCompleted(object arg) {
            if ((this.SearchInvoiceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is passed whole to SearchInvoiceCompletedEventArgs, with the DataSet at
                // index 0.
                this.SearchInvoiceCompletedEvent(this, new SearchInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// In this search strDealerCode sits in the middle of the list, after SOref, while
        /// SearchInvoiceWithOrderRef puts it last. With several string parameters in a row, a call
        /// copied between the two can put a value in the wrong slot without any compile error.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchInvoicewithSaleNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchInvoicewithSaleNote(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int InvoiceStatusID, string SOref, string strDealerCode, string strSaleNote, int EmployeeID, string DespatchReference) {
            // The eleven values are packed in signature order, with strDealerCode eighth, between
            // SOref and strSaleNote.
            object[] results = this.Invoke("SearchInvoicewithSaleNote", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        InvoiceStatusID,
                        SOref,
                        strDealerCode,
                        strSaleNote,
                        EmployeeID,
                        DespatchReference});
            // The matching rows come back as a new DataSet taken from index 0 of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchInvoicewithSaleNoteAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int InvoiceStatusID, string SOref, string strDealerCode, string strSaleNote, int EmployeeID, string DespatchReference) {
            // Passes a null userState to the full overload.
            this.SearchInvoicewithSaleNoteAsync(InvoiceRef, CustomerName, FromDate, ToDate, ChannelID, InvoiceStatusID, SOref, strDealerCode, strSaleNote, EmployeeID, DespatchReference, null);
        }
        
        public void SearchInvoicewithSaleNoteAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int InvoiceStatusID, string SOref, string strDealerCode, string strSaleNote, int EmployeeID, string DespatchReference, object userState) {
            if ((this.SearchInvoicewithSaleNoteOperationCompleted == null)) {
                this.SearchInvoicewithSaleNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchInvoicewithSaleNoteOperationCompleted);
            }
            // The order must match the blocking SearchInvoicewithSaleNote, including strDealerCode
            // in the middle rather than at the end.
            this.InvokeAsync("SearchInvoicewithSaleNote", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        InvoiceStatusID,
                        SOref,
                        strDealerCode,
                        strSaleNote,
                        EmployeeID,
                        DespatchReference}, this.SearchInvoicewithSaleNoteOperationCompleted, userState);
        }
        
        private void OnSearchInvoicewithSaleNoteOperationCompleted(object arg) {
            // When no handler is attached, the search result is dropped at this point.
            if ((this.SearchInvoicewithSaleNoteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet reaches the handler at index 0 of Results, through
                // SearchInvoicewithSaleNoteCompletedEventArgs.
                this.SearchInvoicewithSaleNoteCompletedEvent(this, new SearchInvoicewithSaleNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SearchInvoiceWithOrderRef takes the same filters as SearchInvoicewithSaleNote except
        /// strSaleNote, in a different order: EmployeeID and DespatchReference come before
        /// strDealerCode, which is last.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchInvoiceWithOrderRef", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchInvoiceWithOrderRef(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int InvoiceStatusID, string SOref, int EmployeeID, string DespatchReference, string strDealerCode) {
            // The ten values go out in signature order, ending with strDealerCode.
            object[] results = this.Invoke("SearchInvoiceWithOrderRef", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        InvoiceStatusID,
                        SOref,
                        EmployeeID,
                        DespatchReference,
                        strDealerCode});
            // The result DataSet is a fresh object built from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SearchInvoiceWithOrderRefAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int InvoiceStatusID, string SOref, int EmployeeID, string DespatchReference, string strDealerCode) {
            // Passes a null userState to the full overload.
            this.SearchInvoiceWithOrderRefAsync(InvoiceRef, CustomerName, FromDate, ToDate, ChannelID, InvoiceStatusID, SOref, EmployeeID, DespatchReference, strDealerCode, null);
        }
        
        public void SearchInvoiceWithOrderRefAsync(string InvoiceRef, string CustomerName, System.DateTime FromDate, System.DateTime ToDate, int ChannelID, int InvoiceStatusID, string SOref, int EmployeeID, string DespatchReference, string strDealerCode, object userState) {
            if ((this.SearchInvoiceWithOrderRefOperationCompleted == null)) {
                this.SearchInvoiceWithOrderRefOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchInvoiceWithOrderRefOperationCompleted);
            }
            // The argument order here mirrors the blocking SearchInvoiceWithOrderRef, with
            // strDealerCode last.
            this.InvokeAsync("SearchInvoiceWithOrderRef", new object[] {
                        InvoiceRef,
                        CustomerName,
                        FromDate,
                        ToDate,
                        ChannelID,
                        InvoiceStatusID,
                        SOref,
                        EmployeeID,
                        DespatchReference,
                        strDealerCode}, this.SearchInvoiceWithOrderRefOperationCompleted, userState);
        }
        
        private void OnSearchInvoiceWithOrderRefOperationCompleted(object arg) {
            // A background search with no handler attached when it finishes loses its result rows.
            if ((this.SearchInvoiceWithOrderRefCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed argument receives the search DataSet at index 0 of Results, as in the
                // blocking form.
                this.SearchInvoiceWithOrderRefCompletedEvent(this, new SearchInvoiceWithOrderRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
