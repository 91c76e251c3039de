namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each callback field stays null until the first asynchronous call of its operation, which
        /// creates it on demand.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerReturnDeatailSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerReturnDeatailSelectWithDealerInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerReturnReceiveOpenSelected1OperationCompleted;
        
        private System.Threading.SendOrPostCallback ListDealerReturnOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListDealerReturnDetailStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerReturnSavedDataListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCouriersOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelectSoldTrackableItemOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerDBSchemaUpdateAvailabilityUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerNetworkListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveDealerNetworkOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelfBillingPeriodListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealersToBePaidPaymentsOperationCompleted;
        
        private System.Threading.SendOrPostCallback BACSpaymentListOperationCompleted;
        
        /// <remarks/>
        public event DealerReturnDeatailSelectCompletedEventHandler DealerReturnDeatailSelectCompleted;
        
        /// <remarks/>
        public event DealerReturnDeatailSelectWithDealerInfoCompletedEventHandler DealerReturnDeatailSelectWithDealerInfoCompleted;
        
        /// <remarks/>
        public event DealerReturnReceiveOpenSelected1CompletedEventHandler DealerReturnReceiveOpenSelected1Completed;
        
        /// <remarks/>
        public event ListDealerReturnCompletedEventHandler ListDealerReturnCompleted;
        
        /// <remarks/>
        public event ListDealerReturnDetailStatusCompletedEventHandler ListDealerReturnDetailStatusCompleted;
        
        /// <remarks/>
        public event DealerReturnSavedDataListCompletedEventHandler DealerReturnSavedDataListCompleted;
        
        #if false // repeated: built from wsMain.DealerAndClockInEvents.cs
        /// <remarks/>
        public event ListCouriersCompletedEventHandler ListCouriersCompleted;
        
        /// <remarks/>
        public event SelectSoldTrackableItemCompletedEventHandler SelectSoldTrackableItemCompleted;
        
        /// <remarks/>
        public event DealerDBSchemaUpdateAvailabilityUpdateCompletedEventHandler DealerDBSchemaUpdateAvailabilityUpdateCompleted;
        
        /// <remarks/>
        public event DealerNetworkListCompletedEventHandler DealerNetworkListCompleted;
        
        /// <remarks/>
        public event SaveDealerNetworkCompletedEventHandler SaveDealerNetworkCompleted;
        
        /// <remarks/>
        public event SelfBillingPeriodListCompletedEventHandler SelfBillingPeriodListCompleted;
        
        /// <remarks/>
        public event DealersToBePaidPaymentsCompletedEventHandler DealersToBePaidPaymentsCompleted;
        
        /// <remarks/>
        public event BACSpaymentListCompletedEventHandler BACSpaymentListCompleted;
        #endif
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnDeatailSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnDeatailSelect(int iDealerReturnID, int iDealerReturnDetailID, bool bAuthorisedOnly, string strDealerCode) {
            // This call blocks the calling thread until the SOAP response arrives or the Timeout
            // set on the proxy expires. On a Windows Forms UI thread, prefer the Async form. A
            // SOAP fault from the service is thrown as a SoapException, and transport failures
            // surface as a WebException.
            object[] results = this.Invoke("DealerReturnDeatailSelect", new object[] {
                        iDealerReturnID,
                        iDealerReturnDetailID,
                        bAuthorisedOnly,
                        strDealerCode});
            // results[0] holds the wrapped return value. For a DataSet it can be null if the
            // service returned no element, so callers should check before using tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnDeatailSelectAsync(int iDealerReturnID, int iDealerReturnDetailID, bool bAuthorisedOnly, string strDealerCode) {
            // Passes a null userState. When several calls run at the same time, use the overload
            // with a distinct userState object so the Completed handler can tell the results
            // apart.
            this.DealerReturnDeatailSelectAsync(iDealerReturnID, iDealerReturnDetailID, bAuthorisedOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnDeatailSelectAsync(int iDealerReturnID, int iDealerReturnDetailID, bool bAuthorisedOnly, string strDealerCode, object userState) {
            // The SendOrPostCallback is created on the first asynchronous call and reused for
            // every later one, so each operation allocates its delegate at most once per proxy.
            if ((this.DealerReturnDeatailSelectOperationCompleted == null)) {
                this.DealerReturnDeatailSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnDeatailSelectOperationCompleted);
            }
            // InvokeAsync returns at once. The completion callback is posted through the
            // AsyncOperation captured here, so on a Windows Forms thread the Completed event runs
            // back on that thread. Controls can then be touched in the handler without Invoke.
            this.InvokeAsync("DealerReturnDeatailSelect", new object[] {
                        iDealerReturnID,
                        iDealerReturnDetailID,
                        bAuthorisedOnly,
                        strDealerCode}, this.DealerReturnDeatailSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the InvokeCompletedEventArgs produced by InvokeAsync and re-raises it as the
        /// typed Completed event.
        /// </summary>
        private void OnDealerReturnDeatailSelectOperationCompleted(object arg) {
            // With no subscriber the result is dropped without notice, and any error the call
            // produced is lost as well. Subscribe before starting the call.
            if ((this.DealerReturnDeatailSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are passed on unchanged. A handler should check
                // Error and Cancelled before reading the result.
                this.DealerReturnDeatailSelectCompleted(this, new DealerReturnDeatailSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnDeatailSelectWithDealerInfo" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DealerReturnDeatailSelectWithDealerInfo(int iDealerReturnID, int iDealerReturnDetailID, bool bAuthorisedOnly, int iDealerID, string strDealerCode) {
            // This call takes iDealerID in addition to the arguments of DealerReturnDeatailSelect.
            // The array order must match the parameter order declared on the service.
            object[] results = this.Invoke("DealerReturnDeatailSelectWithDealerInfo", new object[] {
                        iDealerReturnID,
                        iDealerReturnDetailID,
                        bAuthorisedOnly,
                        iDealerID,
                        strDealerCode});
            // The response element is declared base64Binary, so the service sends raw bytes rather
            // than a DataSet. The caller must know how to interpret them. An absent element comes
            // back as null.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnDeatailSelectWithDealerInfoAsync(int iDealerReturnID, int iDealerReturnDetailID, bool bAuthorisedOnly, int iDealerID, string strDealerCode) {
            this.DealerReturnDeatailSelectWithDealerInfoAsync(iDealerReturnID, iDealerReturnDetailID, bAuthorisedOnly, iDealerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnDeatailSelectWithDealerInfoAsync(int iDealerReturnID, int iDealerReturnDetailID, bool bAuthorisedOnly, int iDealerID, string strDealerCode, object userState) {
            // Same lazy creation as the other operations. The field is shared by every call of
            // this operation on this proxy instance.
            if ((this.DealerReturnDeatailSelectWithDealerInfoOperationCompleted == null)) {
                this.DealerReturnDeatailSelectWithDealerInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnDeatailSelectWithDealerInfoOperationCompleted);
            }
            this.InvokeAsync("DealerReturnDeatailSelectWithDealerInfo", new object[] {
                        iDealerReturnID,
                        iDealerReturnDetailID,
                        bAuthorisedOnly,
                        iDealerID,
                        strDealerCode}, this.DealerReturnDeatailSelectWithDealerInfoOperationCompleted, userState);
        }
        
        private void OnDealerReturnDeatailSelectWithDealerInfoOperationCompleted(object arg) {
            if ((this.DealerReturnDeatailSelectWithDealerInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is forwarded as-is. The typed args decide how results[0] is exposed,
                // here as bytes rather than a DataSet.
                this.DealerReturnDeatailSelectWithDealerInfoCompleted(this, new DealerReturnDeatailSelectWithDealerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceiveOpenSelectedForNewDe" +
            "alerReturn", RequestElementName="DealerReturnReceiveOpenSelectedForNewDealerReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DealerReturnReceiveOpenSelectedForNewDealerReturnResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DealerReturnReceiveOpenSelected1")]
        [return: System.Xml.Serialization.XmlElementAttribute("DealerReturnReceiveOpenSelectedForNewDealerReturnResult")]
        public System.Data.DataSet DealerReturnReceiveOpenSelected(int DealerReturnID, bool bGetCustomerData, bool bGetSaleData, string strDealerCode) {
            // The string passed to Invoke is the WebMethod MessageName,
            // "DealerReturnReceiveOpenSelected1", not the C# method name and not the SOAP element
            // name. The proxy looks the method up by this name. The attributes above then map it
            // to the wire element DealerReturnReceiveOpenSelectedForNewDealerReturn. Renaming the
            // method, the MessageName or this string separately breaks the lookup.
            object[] results = this.Invoke("DealerReturnReceiveOpenSelected1", new object[] {
                        DealerReturnID,
                        bGetCustomerData,
                        bGetSaleData,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnReceiveOpenSelected1Async(int DealerReturnID, bool bGetCustomerData, bool bGetSaleData, string strDealerCode) {
            this.DealerReturnReceiveOpenSelected1Async(DealerReturnID, bGetCustomerData, bGetSaleData, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnReceiveOpenSelected1Async(int DealerReturnID, bool bGetCustomerData, bool bGetSaleData, string strDealerCode, object userState) {
            // The callback field and the event are named after the MessageName
            // "DealerReturnReceiveOpenSelected1", while the blocking method keeps the shorter C#
            // name. Keep all of them in step when renaming.
            if ((this.DealerReturnReceiveOpenSelected1OperationCompleted == null)) {
                this.DealerReturnReceiveOpenSelected1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceiveOpenSelected1OperationCompleted);
            }
            // The asynchronous form must use the same MessageName string as the blocking form. The
            // overload is renamed this way so that its Async method and Completed event get
            // distinct names.
            this.InvokeAsync("DealerReturnReceiveOpenSelected1", new object[] {
                        DealerReturnID,
                        bGetCustomerData,
                        bGetSaleData,
                        strDealerCode}, this.DealerReturnReceiveOpenSelected1OperationCompleted, userState);
        }
        
        private void OnDealerReturnReceiveOpenSelected1OperationCompleted(object arg) {
            if ((this.DealerReturnReceiveOpenSelected1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnReceiveOpenSelected1Completed(this, new DealerReturnReceiveOpenSelected1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturn(int iDealerReturnID, string strDealerCode) {
            // An iDealerReturnID and the dealer code are the only filters sent. What the service
            // does with zero or an unknown ID is decided on the server.
            object[] results = this.Invoke("ListDealerReturn", new object[] {
                        iDealerReturnID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnAsync(int iDealerReturnID, string strDealerCode) {
            this.ListDealerReturnAsync(iDealerReturnID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnAsync(int iDealerReturnID, string strDealerCode, object userState) {
            if ((this.ListDealerReturnOperationCompleted == null)) {
                this.ListDealerReturnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnOperationCompleted);
            }
            this.InvokeAsync("ListDealerReturn", new object[] {
                        iDealerReturnID,
                        strDealerCode}, this.ListDealerReturnOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListDealerReturnCompleted only when a handler is attached. Otherwise the outcome
        /// is discarded.
        /// </summary>
        private void OnListDealerReturnOperationCompleted(object arg) {
            if ((this.ListDealerReturnCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListDealerReturnCompleted(this, new ListDealerReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnDetailStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnDetailStatus(string strDealerCode) {
            // strDealerCode is the only argument. Every call in this class sends the dealer code,
            // so the proxy itself keeps no dealer state between calls.
            object[] results = this.Invoke("ListDealerReturnDetailStatus", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnDetailStatusAsync(string strDealerCode) {
            this.ListDealerReturnDetailStatusAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnDetailStatusAsync(string strDealerCode, object userState) {
            if ((this.ListDealerReturnDetailStatusOperationCompleted == null)) {
                this.ListDealerReturnDetailStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnDetailStatusOperationCompleted);
            }
            this.InvokeAsync("ListDealerReturnDetailStatus", new object[] {
                        strDealerCode}, this.ListDealerReturnDetailStatusOperationCompleted, userState);
        }
        
        private void OnListDealerReturnDetailStatusOperationCompleted(object arg) {
            if ((this.ListDealerReturnDetailStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListDealerReturnDetailStatusCompleted(this, new ListDealerReturnDetailStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnSavedDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnSavedDataList(string Reference, string strDealerCode) {
            // Reference is sent as a string exactly as given. No trimming or validation happens on
            // the client.
            object[] results = this.Invoke("DealerReturnSavedDataList", new object[] {
                        Reference,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnSavedDataListAsync(string Reference, string strDealerCode) {
            this.DealerReturnSavedDataListAsync(Reference, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnSavedDataListAsync(string Reference, string strDealerCode, object userState) {
            if ((this.DealerReturnSavedDataListOperationCompleted == null)) {
                this.DealerReturnSavedDataListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnSavedDataListOperationCompleted);
            }
            this.InvokeAsync("DealerReturnSavedDataList", new object[] {
                        Reference,
                        strDealerCode}, this.DealerReturnSavedDataListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completion of DealerReturnSavedDataList to its typed event.
        /// </summary>
        private void OnDealerReturnSavedDataListOperationCompleted(object arg) {
            if ((this.DealerReturnSavedDataListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnSavedDataListCompleted(this, new DealerReturnSavedDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCouriers", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCouriers(string strDealerCode) {
            object[] results = this.Invoke("ListCouriers", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListCouriersAsync(string strDealerCode) {
            this.ListCouriersAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListCouriersAsync(string strDealerCode, object userState) {
            if ((this.ListCouriersOperationCompleted == null)) {
                this.ListCouriersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCouriersOperationCompleted);
            }
            this.InvokeAsync("ListCouriers", new object[] {
                        strDealerCode}, this.ListCouriersOperationCompleted, userState);
        }
        
        private void OnListCouriersOperationCompleted(object arg) {
            if ((this.ListCouriersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListCouriersCompleted(this, new ListCouriersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelectSoldTrackableItem", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelectSoldTrackableItem(string strTrackableNo, string strProductCode, int iProductID, int SaleOrderDetailID, bool IsTrackable, string strDealerCode) {
            // Six positional arguments. The order in this array must match the service signature,
            // because the wrapped request names the elements from the method parameters in
            // declaration order.
            object[] results = this.Invoke("SelectSoldTrackableItem", new object[] {
                        strTrackableNo,
                        strProductCode,
                        iProductID,
                        SaleOrderDetailID,
                        IsTrackable,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SelectSoldTrackableItemAsync(string strTrackableNo, string strProductCode, int iProductID, int SaleOrderDetailID, bool IsTrackable, string strDealerCode) {
            this.SelectSoldTrackableItemAsync(strTrackableNo, strProductCode, iProductID, SaleOrderDetailID, IsTrackable, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SelectSoldTrackableItemAsync(string strTrackableNo, string strProductCode, int iProductID, int SaleOrderDetailID, bool IsTrackable, string strDealerCode, object userState) {
            if ((this.SelectSoldTrackableItemOperationCompleted == null)) {
                this.SelectSoldTrackableItemOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelectSoldTrackableItemOperationCompleted);
            }
            // Uses the same argument order as the blocking call. A change to one must be copied to
            // the other.
            this.InvokeAsync("SelectSoldTrackableItem", new object[] {
                        strTrackableNo,
                        strProductCode,
                        iProductID,
                        SaleOrderDetailID,
                        IsTrackable,
                        strDealerCode}, this.SelectSoldTrackableItemOperationCompleted, userState);
        }
        
        private void OnSelectSoldTrackableItemOperationCompleted(object arg) {
            if ((this.SelectSoldTrackableItemCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelectSoldTrackableItemCompleted(this, new SelectSoldTrackableItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerDBSchemaUpdateAvailabilityUpdate"+
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DealerDBSchemaUpdateAvailabilityUpdate(bool blDBSchemaUpdateAvailable, string strDealerCode) {
            // blDBSchemaUpdateAvailable is sent to the service as the new availability flag for
            // the dealer code. The call writes to the service rather than only reading.
            object[] results = this.Invoke("DealerDBSchemaUpdateAvailabilityUpdate", new object[] {
                        blDBSchemaUpdateAvailable,
                        strDealerCode});
            // Unlike the DataSet calls, this result is a value type and is unboxed directly. The
            // bool reports the service's answer, so a false return is not an exception.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void DealerDBSchemaUpdateAvailabilityUpdateAsync(bool blDBSchemaUpdateAvailable, string strDealerCode) {
            this.DealerDBSchemaUpdateAvailabilityUpdateAsync(blDBSchemaUpdateAvailable, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerDBSchemaUpdateAvailabilityUpdateAsync(bool blDBSchemaUpdateAvailable, string strDealerCode, object userState) {
            if ((this.DealerDBSchemaUpdateAvailabilityUpdateOperationCompleted == null)) {
                this.DealerDBSchemaUpdateAvailabilityUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerDBSchemaUpdateAvailabilityUpdateOperationCompleted);
            }
            this.InvokeAsync("DealerDBSchemaUpdateAvailabilityUpdate", new object[] {
                        blDBSchemaUpdateAvailable,
                        strDealerCode}, this.DealerDBSchemaUpdateAvailabilityUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the update event. With no handler attached, a failed flag update goes unreported.
        /// </summary>
        private void OnDealerDBSchemaUpdateAvailabilityUpdateOperationCompleted(object arg) {
            if ((this.DealerDBSchemaUpdateAvailabilityUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerDBSchemaUpdateAvailabilityUpdateCompleted(this, new DealerDBSchemaUpdateAvailabilityUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerNetworkList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerNetworkList(string strDealerCode, int iDealerID) {
            // Here the dealer code comes before iDealerID, the reverse of
            // DealerReturnDeatailSelectWithDealerInfo. Watch the order when calling both.
            object[] results = this.Invoke("DealerNetworkList", new object[] {
                        strDealerCode,
                        iDealerID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerNetworkListAsync(string strDealerCode, int iDealerID) {
            this.DealerNetworkListAsync(strDealerCode, iDealerID, null);
        }
        
        /// <remarks/>
        public void DealerNetworkListAsync(string strDealerCode, int iDealerID, object userState) {
            if ((this.DealerNetworkListOperationCompleted == null)) {
                this.DealerNetworkListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerNetworkListOperationCompleted);
            }
            this.InvokeAsync("DealerNetworkList", new object[] {
                        strDealerCode,
                        iDealerID}, this.DealerNetworkListOperationCompleted, userState);
        }
        
        private void OnDealerNetworkListOperationCompleted(object arg) {
            if ((this.DealerNetworkListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerNetworkListCompleted(this, new DealerNetworkListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDealerNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveDealerNetwork(System.Data.DataSet DSChanges, string strDealerCode) {
            // The whole DSChanges DataSet is serialized into the request, so passing only the
            // changed rows keeps the message small. The DataSet returned is a new object built
            // from the response. It does not update DSChanges in place.
            object[] results = this.Invoke("SaveDealerNetwork", new object[] {
                        DSChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveDealerNetworkAsync(System.Data.DataSet DSChanges, string strDealerCode) {
            this.SaveDealerNetworkAsync(DSChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveDealerNetworkAsync(System.Data.DataSet DSChanges, string strDealerCode, object userState) {
            if ((this.SaveDealerNetworkOperationCompleted == null)) {
                this.SaveDealerNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveDealerNetworkOperationCompleted);
            }
            // The DataSet reference is captured in the argument array, and serialization happens
            // on the background request. Changing DSChanges before completion can affect what is
            // sent.
            this.InvokeAsync("SaveDealerNetwork", new object[] {
                        DSChanges,
                        strDealerCode}, this.SaveDealerNetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveDealerNetworkCompleted. Because this operation writes data, an unobserved
        /// Error means a failed save goes unnoticed.
        /// </summary>
        private void OnSaveDealerNetworkOperationCompleted(object arg) {
            if ((this.SaveDealerNetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveDealerNetworkCompleted(this, new SaveDealerNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillingPeriodList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillingPeriodList(string strDealerCode) {
            // Like the other list calls, this returns a DataSet whose table layout is defined by
            // the service.
            object[] results = this.Invoke("SelfBillingPeriodList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SelfBillingPeriodListAsync(string strDealerCode) {
            this.SelfBillingPeriodListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void SelfBillingPeriodListAsync(string strDealerCode, object userState) {
            if ((this.SelfBillingPeriodListOperationCompleted == null)) {
                this.SelfBillingPeriodListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillingPeriodListOperationCompleted);
            }
            this.InvokeAsync("SelfBillingPeriodList", new object[] {
                        strDealerCode}, this.SelfBillingPeriodListOperationCompleted, userState);
        }
        
        private void OnSelfBillingPeriodListOperationCompleted(object arg) {
            if ((this.SelfBillingPeriodListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillingPeriodListCompleted(this, new SelfBillingPeriodListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealersToBePaidPayments", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealersToBePaidPayments(System.DateTime CutOffDate, string strDealerCode) {
            // XmlSerializer writes a DateTime according to its Kind: a Local value carries the
            // machine's UTC offset, and an Unspecified value carries none. The same wall-clock
            // CutOffDate can therefore reach the service as different instants.
            object[] results = this.Invoke("DealersToBePaidPayments", new object[] {
                        CutOffDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealersToBePaidPaymentsAsync(System.DateTime CutOffDate, string strDealerCode) {
            this.DealersToBePaidPaymentsAsync(CutOffDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealersToBePaidPaymentsAsync(System.DateTime CutOffDate, string strDealerCode, object userState) {
            // Same lazy callback pattern. Completion is reported through
            // DealersToBePaidPaymentsCompleted.
            if ((this.DealersToBePaidPaymentsOperationCompleted == null)) {
                this.DealersToBePaidPaymentsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealersToBePaidPaymentsOperationCompleted);
            }
            this.InvokeAsync("DealersToBePaidPayments", new object[] {
                        CutOffDate,
                        strDealerCode}, this.DealersToBePaidPaymentsOperationCompleted, userState);
        }
        
        private void OnDealersToBePaidPaymentsOperationCompleted(object arg) {
            if ((this.DealersToBePaidPaymentsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealersToBePaidPaymentsCompleted(this, new DealersToBePaidPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BACSpaymentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BACSpaymentList(System.DateTime FromDate, System.DateTime Todate, string strDealerCode) {
            // FromDate and Todate are sent in this positional order. Swapping them at the call
            // site is not detected here. The same DateTime Kind rule applies to both values.
            object[] results = this.Invoke("BACSpaymentList", new object[] {
                        FromDate,
                        Todate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BACSpaymentListAsync(System.DateTime FromDate, System.DateTime Todate, string strDealerCode) {
            this.BACSpaymentListAsync(FromDate, Todate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BACSpaymentListAsync(System.DateTime FromDate, System.DateTime Todate, string strDealerCode, object userState) {
            // Same lazy callback pattern. Completion is reported through BACSpaymentListCompleted.
            if ((this.BACSpaymentListOperationCompleted == null)) {
                this.BACSpaymentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBACSpaymentListOperationCompleted);
            }
            this.InvokeAsync("BACSpaymentList", new object[] {
                        FromDate,
                        Todate,
                        strDealerCode}, this.BACSpaymentListOperationCompleted, userState);
        }
        
        private void OnBACSpaymentListOperationCompleted(object arg) {
            if ((this.BACSpaymentListCompleted != null)) {
                // The cast always succeeds here, because InvokeAsync always passes an
                // InvokeCompletedEventArgs to this callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BACSpaymentListCompleted(this, new BACSpaymentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
