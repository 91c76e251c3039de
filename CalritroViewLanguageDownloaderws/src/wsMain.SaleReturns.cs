/*
 * Client-side SOAP calls for sale-return operations, each offered in up to three forms: a blocking
 * method and a pair of Async methods. The blocking method sends the request through Invoke and
 * casts the first result entry. In each async pair, the shorter overload forwards with a null user
 * state. The longer one lazily creates a SendOrPostCallback, caches it in a per-operation field on
 * the proxy and passes it to InvokeAsync. When the call finishes, that callback unpacks the
 * InvokeCompletedEventArgs and raises the operation's Completed event with a typed args object,
 * and every request sends strDealerCode as its final argument.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// This method returns before the server answers, so a caller must subscribe to
        /// SaleReturnListExistingSaleOrderBySaleOrderDetailIDCompleted before calling it to see the
        /// outcome.
        /// </summary>
        public void SaleReturnListExistingSaleOrderBySaleOrderDetailIDAsync(int iSaleOrderDetailID, string strDealerCode) {
            // Passing null as the user state means the completion args carry null in UserState.
            // Two overlapping calls started through this overload therefore cannot be told apart
            // by that value.
            this.SaleReturnListExistingSaleOrderBySaleOrderDetailIDAsync(iSaleOrderDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// userState is not sent to the server; it rides along with the pending call and comes back
        /// in the completed args. This lets a caller match each result to the request that started
        /// it when several are in flight.
        /// </summary>
        public void SaleReturnListExistingSaleOrderBySaleOrderDetailIDAsync(int iSaleOrderDetailID, string strDealerCode, object userState) {
            // The callback delegate is built on first use and then kept in the field, so later
            // calls on the same proxy reuse one delegate instead of allocating a new one each
            // time.
            if ((this.SaleReturnListExistingSaleOrderBySaleOrderDetailIDOperationCompleted == null)) {
                // The delegate points at the private handler below. InvokeAsync posts it through
                // the synchronization context captured when the call began, so in a UI client the
                // handler runs on the thread that started the request.
                this.SaleReturnListExistingSaleOrderBySaleOrderDetailIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnListExistingSaleOrderBySaleOrderDetailIDOperationCompleted);
            }
            // The string names the web method and must match a method of this class carrying the
            // SOAP attribute, because the protocol reads the action and namespaces from that
            // attribute. The object array is matched to that method's parameters by position, so
            // iSaleOrderDetailID must stay first and strDealerCode second.
            this.InvokeAsync("SaleReturnListExistingSaleOrderBySaleOrderDetailID", new object[] {
                        iSaleOrderDetailID,
                        strDealerCode}, this.SaleReturnListExistingSaleOrderBySaleOrderDetailIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once the asynchronous request ends, whether it succeeded, failed or was cancelled.
        /// arg is the InvokeCompletedEventArgs that the protocol built for that call.
        /// </summary>
        private void OnSaleReturnListExistingSaleOrderBySaleOrderDetailIDOperationCompleted(object arg) {
            // With no subscriber, the outcome, including any error, is dropped without notice,
            // since nothing else reads it.
            if ((this.SaleReturnListExistingSaleOrderBySaleOrderDetailIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results holds the raw response array. Error, Cancelled and UserState are handed
                // on unchanged, so a handler should look at Error and Cancelled before using any
                // result.
                this.SaleReturnListExistingSaleOrderBySaleOrderDetailIDCompleted(this, new SaleReturnListExistingSaleOrderBySaleOrderDetailIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal with wrapped parameters: the arguments are serialized as child elements
        /// of one request element named after the operation. The first attribute argument is sent
        /// as the SOAPAction header, so the server must expect that action and both namespaces
        /// exactly as written.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnLoadEmptySale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnLoadEmptySale(string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives; a SOAP fault returned
            // by the server is thrown here as a SoapException rather than returned.
            object[] results = this.Invoke("SaleReturnLoadEmptySale", new object[] {
                        strDealerCode});
            // Entry 0 holds the operation's return value. If that entry is null, the reference
            // cast passes null straight through to the caller instead of throwing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking form of SaleReturnLoadEmptySale; the resulting DataSet is delivered only
        /// through SaleReturnLoadEmptySaleCompleted.
        /// </summary>
        public void SaleReturnLoadEmptySaleAsync(string strDealerCode) {
            this.SaleReturnLoadEmptySaleAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Apart from the operation name and its single strDealerCode argument, this follows the
        /// same lazy-callback pattern as every other long async overload here.
        /// </summary>
        public void SaleReturnLoadEmptySaleAsync(string strDealerCode, object userState) {
            if ((this.SaleReturnLoadEmptySaleOperationCompleted == null)) {
                this.SaleReturnLoadEmptySaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnLoadEmptySaleOperationCompleted);
            }
            // The array must mirror SaleReturnLoadEmptySale's parameter list, which here is
            // strDealerCode alone, so it has exactly one entry.
            this.InvokeAsync("SaleReturnLoadEmptySale", new object[] {
                        strDealerCode}, this.SaleReturnLoadEmptySaleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the protocol's untyped completion into
        /// SaleReturnLoadEmptySaleCompletedEventArgs for subscribers, and does nothing at all when
        /// none are attached.
        /// </summary>
        private void OnSaleReturnLoadEmptySaleOperationCompleted(object arg) {
            if ((this.SaleReturnLoadEmptySaleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnLoadEmptySaleCompleted(this, new SaleReturnLoadEmptySaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding as the other operations; only the action and element name differ, and they
        /// must match what the server exposes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnProductCodeSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnProductCodeSearch(string sTrackableNumber, string strDealerCode) {
            // sTrackableNumber goes first and strDealerCode second. Swapping them would still
            // compile, since both are strings, but each value would reach the server under the
            // wrong parameter.
            object[] results = this.Invoke("SaleReturnProductCodeSearch", new object[] {
                        sTrackableNumber,
                        strDealerCode});
            // The search result comes back as a DataSet, and a null entry is returned as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking form of SaleReturnProductCodeSearch; its DataSet comes back in
        /// SaleReturnProductCodeSearchCompleted.
        /// </summary>
        public void SaleReturnProductCodeSearchAsync(string sTrackableNumber, string strDealerCode) {
            this.SaleReturnProductCodeSearchAsync(sTrackableNumber, strDealerCode, null);
        }
        
        /// <summary>
        /// Both string arguments keep the order of the synchronous call, for the same reason: the
        /// compiler cannot catch a swap between two strings.
        /// </summary>
        public void SaleReturnProductCodeSearchAsync(string sTrackableNumber, string strDealerCode, object userState) {
            if ((this.SaleReturnProductCodeSearchOperationCompleted == null)) {
                this.SaleReturnProductCodeSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnProductCodeSearchOperationCompleted);
            }
            this.InvokeAsync("SaleReturnProductCodeSearch", new object[] {
                        sTrackableNumber,
                        strDealerCode}, this.SaleReturnProductCodeSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnProductCodeSearchCompleted with the response array, error, cancel flag
        /// and user state taken from the finished call.
        /// </summary>
        private void OnSaleReturnProductCodeSearchOperationCompleted(object arg) {
            if ((this.SaleReturnProductCodeSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnProductCodeSearchCompleted(this, new SaleReturnProductCodeSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends three values, with iExcludeReturnOrderID between the detail ID and the dealer
        /// code; the packing below must follow that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnQuantityReturnedCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnQuantityReturnedCheck(int iSaleOrderDetailID, int iExcludeReturnOrderID, string strDealerCode) {
            // Both IDs are int, so a mix-up between iSaleOrderDetailID and iExcludeReturnOrderID
            // would type-check and go to the server silently.
            object[] results = this.Invoke("SaleReturnQuantityReturnedCheck", new object[] {
                        iSaleOrderDetailID,
                        iExcludeReturnOrderID,
                        strDealerCode});
            // The check answers with a DataSet rather than a scalar, so callers read its outcome
            // from the returned tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all three values plus a null state to the four-argument overload.
        /// </summary>
        public void SaleReturnQuantityReturnedCheckAsync(int iSaleOrderDetailID, int iExcludeReturnOrderID, string strDealerCode) {
            this.SaleReturnQuantityReturnedCheckAsync(iSaleOrderDetailID, iExcludeReturnOrderID, strDealerCode, null);
        }
        
        public void SaleReturnQuantityReturnedCheckAsync(int iSaleOrderDetailID, int iExcludeReturnOrderID, string strDealerCode, object userState) {
            if ((this.SaleReturnQuantityReturnedCheckOperationCompleted == null)) {
                this.SaleReturnQuantityReturnedCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnQuantityReturnedCheckOperationCompleted);
            }
            // The argument order here has to match the synchronous SaleReturnQuantityReturnedCheck
            // exactly, because the protocol binds the array to that method's parameters by
            // position.
            this.InvokeAsync("SaleReturnQuantityReturnedCheck", new object[] {
                        iSaleOrderDetailID,
                        iExcludeReturnOrderID,
                        strDealerCode}, this.SaleReturnQuantityReturnedCheckOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion in SaleReturnQuantityReturnedCheckCompletedEventArgs; if no handler
        /// is attached, the result and any error are discarded.
        /// </summary>
        private void OnSaleReturnQuantityReturnedCheckOperationCompleted(object arg) {
            if ((this.SaleReturnQuantityReturnedCheckCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnQuantityReturnedCheckCompleted(this, new SaleReturnQuantityReturnedCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnConnectionList(int iSaleOrderDetailID, string strDealerCode) {
            // Same two-value shape as the first operation in this file: an int detail ID followed
            // by the dealer code.
            object[] results = this.Invoke("SaleReturnConnectionList", new object[] {
                        iSaleOrderDetailID,
                        strDealerCode});
            // A null entry 0 reaches the caller as a null DataSet, so callers that index into its
            // tables need to allow for that.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts SaleReturnConnectionList without blocking; its outcome arrives only in
        /// SaleReturnConnectionListCompleted.
        /// </summary>
        public void SaleReturnConnectionListAsync(int iSaleOrderDetailID, string strDealerCode) {
            this.SaleReturnConnectionListAsync(iSaleOrderDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// The field check makes the delegate creation a one-time cost per proxy instance.
        /// </summary>
        public void SaleReturnConnectionListAsync(int iSaleOrderDetailID, string strDealerCode, object userState) {
            if ((this.SaleReturnConnectionListOperationCompleted == null)) {
                this.SaleReturnConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnConnectionListOperationCompleted);
            }
            this.InvokeAsync("SaleReturnConnectionList", new object[] {
                        iSaleOrderDetailID,
                        strDealerCode}, this.SaleReturnConnectionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands SaleReturnConnectionListCompleted the raw results, the error and cancel flag, and
        /// the caller's state.
        /// </summary>
        private void OnSaleReturnConnectionListOperationCompleted(object arg) {
            if ((this.SaleReturnConnectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnConnectionListCompleted(this, new SaleReturnConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike its neighbours, this operation returns a bool, so the wrapped response carries a
        /// single boolean element instead of a serialized DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnCachBackPaidCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleReturnCachBackPaidCheck(int iConnectionID, string strDealerCode) {
            // iConnectionID is the only int sent, followed by the dealer code.
            object[] results = this.Invoke("SaleReturnCachBackPaidCheck", new object[] {
                        iConnectionID,
                        strDealerCode});
            // Unboxing entry 0 to bool throws NullReferenceException if the entry is null and
            // InvalidCastException if it holds another type. The DataSet casts elsewhere in this
            // class instead pass a null through.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking form of SaleReturnCachBackPaidCheck that passes a null user state.
        /// </summary>
        public void SaleReturnCachBackPaidCheckAsync(int iConnectionID, string strDealerCode) {
            this.SaleReturnCachBackPaidCheckAsync(iConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy delegate setup as the other operations, keyed to this operation's own callback
        /// field so completions of different operations never share a handler.
        /// </summary>
        public void SaleReturnCachBackPaidCheckAsync(int iConnectionID, string strDealerCode, object userState) {
            if ((this.SaleReturnCachBackPaidCheckOperationCompleted == null)) {
                this.SaleReturnCachBackPaidCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnCachBackPaidCheckOperationCompleted);
            }
            this.InvokeAsync("SaleReturnCachBackPaidCheck", new object[] {
                        iConnectionID,
                        strDealerCode}, this.SaleReturnCachBackPaidCheckOperationCompleted, userState);
        }
        
        /// <summary>
        /// The typed args carry the boolean answer inside the same Results array used by the
        /// DataSet operations.
        /// </summary>
        private void OnSaleReturnCachBackPaidCheckOperationCompleted(object arg) {
            if ((this.SaleReturnCachBackPaidCheckCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnCachBackPaidCheckCompleted(this, new SaleReturnCachBackPaidCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes five values: three int IDs, a bool flag and the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnProductList(int iCountryID, int iSiteID, int iProductID, bool bActiveOnly, string strDealerCode) {
            // Three int IDs lead the array, so their relative order is not checked by the compiler
            // and must be kept by hand.
            object[] results = this.Invoke("SaleReturnProductList", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        bActiveOnly,
                        strDealerCode});
            // The product list arrives as a DataSet cast from entry 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards the five values with a null state.
        /// </summary>
        public void SaleReturnProductListAsync(int iCountryID, int iSiteID, int iProductID, bool bActiveOnly, string strDealerCode) {
            this.SaleReturnProductListAsync(iCountryID, iSiteID, iProductID, bActiveOnly, strDealerCode, null);
        }
        
        /// <summary>
        /// The packed order must stay iCountryID, iSiteID, iProductID, bActiveOnly, strDealerCode,
        /// as in the synchronous call.
        /// </summary>
        public void SaleReturnProductListAsync(int iCountryID, int iSiteID, int iProductID, bool bActiveOnly, string strDealerCode, object userState) {
            if ((this.SaleReturnProductListOperationCompleted == null)) {
                this.SaleReturnProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnProductListOperationCompleted);
            }
            this.InvokeAsync("SaleReturnProductList", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        bActiveOnly,
                        strDealerCode}, this.SaleReturnProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnProductListCompleted only when a handler is attached.
        /// </summary>
        private void OnSaleReturnProductListOperationCompleted(object arg) {
            if ((this.SaleReturnProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnProductListCompleted(this, new SaleReturnProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Shares its first four parameters with SaleReturnProductList and adds supplierID before
        /// the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductForSaleFulfilment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductForSaleFulfilment(int iCountryID, int iSiteID, int iProductID, bool bActiveOnly, int supplierID, string strDealerCode) {
            // supplierID is fifth, after bActiveOnly. Adding or moving a parameter means editing
            // the signature, this array and both async overloads together, or the request elements
            // will not line up.
            object[] results = this.Invoke("ListProductForSaleFulfilment", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        bActiveOnly,
                        supplierID,
                        strDealerCode});
            // The product list arrives as a DataSet cast from entry 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards the six values with a null state.
        /// </summary>
        public void ListProductForSaleFulfilmentAsync(int iCountryID, int iSiteID, int iProductID, bool bActiveOnly, int supplierID, string strDealerCode) {
            this.ListProductForSaleFulfilmentAsync(iCountryID, iSiteID, iProductID, bActiveOnly, supplierID, strDealerCode, null);
        }
        
        public void ListProductForSaleFulfilmentAsync(int iCountryID, int iSiteID, int iProductID, bool bActiveOnly, int supplierID, string strDealerCode, object userState) {
            if ((this.ListProductForSaleFulfilmentOperationCompleted == null)) {
                this.ListProductForSaleFulfilmentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductForSaleFulfilmentOperationCompleted);
            }
            // Six entries, in the same order as ListProductForSaleFulfilment's signature.
            this.InvokeAsync("ListProductForSaleFulfilment", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        bActiveOnly,
                        supplierID,
                        strDealerCode}, this.ListProductForSaleFulfilmentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion in ListProductForSaleFulfilmentCompletedEventArgs for any attached
        /// handler.
        /// </summary>
        private void OnListProductForSaleFulfilmentOperationCompleted(object arg) {
            if ((this.ListProductForSaleFulfilmentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListProductForSaleFulfilmentCompleted(this, new ListProductForSaleFulfilmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes thirteen search values, two of them DateTime, which the XML serializer writes as
        /// xs:dateTime elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnSearch(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, string strDealerCode) {
            // This order must match the thirteen-parameter signature one for one. Several
            // neighbouring values share a type (strings, ints and the two dates), so a slip here
            // would not be caught at compile time.
            object[] results = this.Invoke("SaleReturnSearch", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        strDealerCode});
            // The matching rows come back as a DataSet cast from entry 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all thirteen criteria with a null state.
        /// </summary>
        public void SaleReturnSearchAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, string strDealerCode) {
            this.SaleReturnSearchAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, RestrictedEmployeeID, strDealerCode, null);
        }
        
        public void SaleReturnSearchAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, string strDealerCode, object userState) {
            if ((this.SaleReturnSearchOperationCompleted == null)) {
                this.SaleReturnSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnSearchOperationCompleted);
            }
            // Must pack the same thirteen values in the same order as SaleReturnSearch.
            this.InvokeAsync("SaleReturnSearch", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        strDealerCode}, this.SaleReturnSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnSearchCompleted with the typed args built from the finished call.
        /// </summary>
        private void OnSaleReturnSearchOperationCompleted(object arg) {
            if ((this.SaleReturnSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnSearchCompleted(this, new SaleReturnSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SaleReturnsSearch takes the same first twelve values as SaleReturnSearch, then five more
        /// before the dealer code: bShowAll, bSalesearchCall, bRetailReturn, iChannelID and
        /// bStartWith. That makes eighteen in all.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnsSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnsSearch(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, bool bShowAll, bool bSalesearchCall, bool bRetailReturn, int iChannelID, bool bStartWith, string strDealerCode) {
            // Four bools and one int follow RestrictedEmployeeID. Keep them in signature order,
            // since three adjacent bools can be swapped without any compile error.
            object[] results = this.Invoke("SaleReturnsSearch", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        bShowAll,
                        bSalesearchCall,
                        bRetailReturn,
                        iChannelID,
                        bStartWith,
                        strDealerCode});
            // Entry 0 is cast to DataSet just as in SaleReturnSearch; the extra flags change only
            // what is sent, not the result type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all eighteen values with a null state.
        /// </summary>
        public void SaleReturnsSearchAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, bool bShowAll, bool bSalesearchCall, bool bRetailReturn, int iChannelID, bool bStartWith, string strDealerCode) {
            this.SaleReturnsSearchAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, RestrictedEmployeeID, bShowAll, bSalesearchCall, bRetailReturn, iChannelID, bStartWith, strDealerCode, null);
        }
        
        public void SaleReturnsSearchAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, bool bShowAll, bool bSalesearchCall, bool bRetailReturn, int iChannelID, bool bStartWith, string strDealerCode, object userState) {
            if ((this.SaleReturnsSearchOperationCompleted == null)) {
                this.SaleReturnsSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnsSearchOperationCompleted);
            }
            // The eighteen entries must follow the synchronous signature exactly, including the
            // order of the bool flags.
            this.InvokeAsync("SaleReturnsSearch", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        bShowAll,
                        bSalesearchCall,
                        bRetailReturn,
                        iChannelID,
                        bStartWith,
                        strDealerCode}, this.SaleReturnsSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnsSearchCompleted with the raw results, error, cancel flag and state.
        /// </summary>
        private void OnSaleReturnsSearchOperationCompleted(object arg) {
            if ((this.SaleReturnsSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnsSearchCompleted(this, new SaleReturnsSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same thirteen criteria as SaleReturnSearch but returns a byte array instead of
        /// a DataSet. The return attribute that follows marks the result as base64Binary, so the
        /// bytes travel as base64 text in the SOAP response and are decoded before Invoke returns.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnSearchByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleReturnSearchByte(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, string strDealerCode) {
            // The argument list is identical to SaleReturnSearch's, so any change to one search
            // should be checked against the other.
            object[] results = this.Invoke("SaleReturnSearchByte", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        strDealerCode});
            // Entry 0 is already a decoded byte array; its layout is whatever the server produces,
            // and nothing here interprets it.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards the thirteen criteria with a null state.
        /// </summary>
        public void SaleReturnSearchByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, string strDealerCode) {
            this.SaleReturnSearchByteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, RestrictedEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses its own callback field, separate from SaleReturnSearch's, so the DataSet and byte
        /// forms can run side by side without sharing a handler.
        /// </summary>
        public void SaleReturnSearchByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, string strDealerCode, object userState) {
            if ((this.SaleReturnSearchByteOperationCompleted == null)) {
                this.SaleReturnSearchByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnSearchByteOperationCompleted);
            }
            this.InvokeAsync("SaleReturnSearchByte", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        strDealerCode}, this.SaleReturnSearchByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnSearchByteCompleted; the byte array sits inside the Results array
        /// passed to the typed args.
        /// </summary>
        private void OnSaleReturnSearchByteOperationCompleted(object arg) {
            if ((this.SaleReturnSearchByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnSearchByteCompleted(this, new SaleReturnSearchByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Byte-returning counterpart of SaleReturnsSearch, with the same eighteen parameters and
        /// the same base64Binary return handling.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnsSearchByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleReturnsSearchByte(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, bool bShowAll, bool bSalesearchCall, bool bRetailReturn, int iChannelID, bool bStartWith, string strDealerCode) {
            // The eighteen values are packed exactly as for SaleReturnsSearch, and their order is
            // bound by position to this method's parameters.
            object[] results = this.Invoke("SaleReturnsSearchByte", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        RestrictedEmployeeID,
                        bShowAll,
                        bSalesearchCall,
                        bRetailReturn,
                        iChannelID,
                        bStartWith,
                        strDealerCode});
            // The cast yields the decoded bytes, or null if entry 0 is null.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Non-blocking form of SaleReturnsSearchByte, with its result reported through the same
        /// event pattern as the other operations.
        /// </summary>
        public void SaleReturnsSearchByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, bool bShowAll, bool bSalesearchCall, bool bRetailReturn, int iChannelID, bool bStartWith, string strDealerCode) {
            // Null is appended as the nineteenth argument, taking the place of the user state.
            this.SaleReturnsSearchByteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, RestrictedEmployeeID, bShowAll, bSalesearchCall, bRetailReturn, iChannelID, bStartWith, strDealerCode, null);
        }
    }
    #pragma warning restore 1591
}
