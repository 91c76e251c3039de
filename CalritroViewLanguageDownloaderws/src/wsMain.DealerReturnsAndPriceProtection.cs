namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// One callback field per operation. Each is created on the first async call of that
        /// operation and reused for every later call, so the proxy never builds more than one
        /// delegate per operation.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerReturnSelectOperationCompleted;

        private System.Threading.SendOrPostCallback DealerReturnReceivedItemListOperationCompleted;

        private System.Threading.SendOrPostCallback DealerReturnListForManagerByteOperationCompleted;

        private System.Threading.SendOrPostCallback DealerReturnListForManagerOperationCompleted;

        private System.Threading.SendOrPostCallback DealerReturnCompleteOperationCompleted;

        private System.Threading.SendOrPostCallback DealerReturnUpdateStatusOperationCompleted;

        private System.Threading.SendOrPostCallback DealerConnectionReturnDetailOperationCompleted;

        private System.Threading.SendOrPostCallback DealerConnectionReturnSaveOperationCompleted;

        private System.Threading.SendOrPostCallback PriceProtectionLookupListOperationCompleted;

        private System.Threading.SendOrPostCallback PriceProtectionReportOperationCompleted;

        private System.Threading.SendOrPostCallback ListDealerReturnItemsOperationCompleted;

        private System.Threading.SendOrPostCallback DealerConnetionsErrorUpdateOperationCompleted;

        #if false // repeated: built from wsMain.MessageAndDealerReturnEvents.cs
        /// <summary>
        /// These events are the only way async results reach callers. If no handler is attached
        /// when a call finishes, its result is dropped, and so is any error it carried.
        /// </summary>
        public event DealerReturnSelectCompletedEventHandler DealerReturnSelectCompleted;
        
        public event DealerReturnReceivedItemListCompletedEventHandler DealerReturnReceivedItemListCompleted;
        
        public event DealerReturnListForManagerByteCompletedEventHandler DealerReturnListForManagerByteCompleted;
        
        public event DealerReturnListForManagerCompletedEventHandler DealerReturnListForManagerCompleted;
        
        public event DealerReturnCompleteCompletedEventHandler DealerReturnCompleteCompleted;
        
        public event DealerReturnUpdateStatusCompletedEventHandler DealerReturnUpdateStatusCompleted;
        
        public event DealerConnectionReturnDetailCompletedEventHandler DealerConnectionReturnDetailCompleted;
        
        public event DealerConnectionReturnSaveCompletedEventHandler DealerConnectionReturnSaveCompleted;
        
        public event PriceProtectionLookupListCompletedEventHandler PriceProtectionLookupListCompleted;
        
        public event PriceProtectionReportCompletedEventHandler PriceProtectionReportCompleted;
        
        public event ListDealerReturnItemsCompletedEventHandler ListDealerReturnItemsCompleted;
        
        public event DealerConnetionsErrorUpdateCompletedEventHandler DealerConnetionsErrorUpdateCompleted;
        #endif
        
        /// <summary>
        /// The SOAP action and the wrapped, literal binding must match the service contract
        /// exactly. A mismatch makes the server reject the call or fail to bind its parameters.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnSelect(string strDealerCode, int DealerReturnID, int DealerID) {
            object[] results = this.Invoke("DealerReturnSelect", new object[] {
                        strDealerCode,
                        DealerReturnID,
                        DealerID});
            // The first element of the results array holds the return value. If the service
            // returns nothing for it, the cast gives a null DataSet rather than throwing, so
            // callers must check for null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState. Callers that run several requests of this kind at once cannot
        /// tell their completions apart unless they use the overload that takes a userState.
        /// </summary>
        public void DealerReturnSelectAsync(string strDealerCode, int DealerReturnID, int DealerID) {
            this.DealerReturnSelectAsync(strDealerCode, DealerReturnID, DealerID, null);
        }
        
        /// <summary>
        /// Starts the request and returns at once. The completion event is raised through the
        /// synchronization context captured here. In Windows Forms, starting the call on the UI
        /// thread means handlers run on the UI thread.
        /// </summary>
        public void DealerReturnSelectAsync(string strDealerCode, int DealerReturnID, int DealerID, object userState) {
            if ((this.DealerReturnSelectOperationCompleted == null)) {
                this.DealerReturnSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnSelectOperationCompleted);
            }
            this.InvokeAsync("DealerReturnSelect", new object[] {
                        strDealerCode,
                        DealerReturnID,
                        DealerID}, this.DealerReturnSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when InvokeAsync finishes. The framework passes an InvokeCompletedEventArgs, so the
        /// cast only holds while this method is used as an InvokeAsync callback.
        /// </summary>
        private void OnDealerReturnSelectOperationCompleted(object arg) {
            // A handler that detaches between this check and the call below can still leave the
            // event null when it is raised. The check and the call read the field separately.
            if ((this.DealerReturnSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw results array, error, cancelled flag and userState are passed on
                // unchanged. Reading the typed result is left to the event-args class.
                this.DealerReturnSelectCompletedEvent(this, new DealerReturnSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceivedItemList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnReceivedItemList(string strDealerCode, int DealerReturnID) {
            object[] results = this.Invoke("DealerReturnReceivedItemList", new object[] {
                        strDealerCode,
                        DealerReturnID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerReturnReceivedItemListAsync(string strDealerCode, int DealerReturnID) {
            this.DealerReturnReceivedItemListAsync(strDealerCode, DealerReturnID, null);
        }
        
        public void DealerReturnReceivedItemListAsync(string strDealerCode, int DealerReturnID, object userState) {
            if ((this.DealerReturnReceivedItemListOperationCompleted == null)) {
                this.DealerReturnReceivedItemListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceivedItemListOperationCompleted);
            }
            this.InvokeAsync("DealerReturnReceivedItemList", new object[] {
                        strDealerCode,
                        DealerReturnID}, this.DealerReturnReceivedItemListOperationCompleted, userState);
        }
        
        private void OnDealerReturnReceivedItemListOperationCompleted(object arg) {
            if ((this.DealerReturnReceivedItemListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnReceivedItemListCompletedEvent(this, new DealerReturnReceivedItemListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return attribute makes the payload travel as base64 text. The proxy decodes it back
        /// into a byte array, so callers get raw bytes rather than a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnListForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DealerReturnListForManagerByte(string sDealer, string sRANumber, string sProduct, string sTrackableNumber, System.DateTime FromDate, System.DateTime ToDate, int iProductCategoryID, string strDealerCode) {
            // DateTime is a value type, so FromDate and ToDate are always sent. Callers must
            // choose values that mean "no limit", because there is no way to leave these filters
            // out.
            object[] results = this.Invoke("DealerReturnListForManagerByte", new object[] {
                        sDealer,
                        sRANumber,
                        sProduct,
                        sTrackableNumber,
                        FromDate,
                        ToDate,
                        iProductCategoryID,
                        strDealerCode});
            // Returns null if the response carries no element. An empty payload comes back as a
            // zero-length array, so callers must handle both cases.
            return ((byte[])(results[0]));
        }
        
        public void DealerReturnListForManagerByteAsync(string sDealer, string sRANumber, string sProduct, string sTrackableNumber, System.DateTime FromDate, System.DateTime ToDate, int iProductCategoryID, string strDealerCode) {
            this.DealerReturnListForManagerByteAsync(sDealer, sRANumber, sProduct, sTrackableNumber, FromDate, ToDate, iProductCategoryID, strDealerCode, null);
        }
        
        public void DealerReturnListForManagerByteAsync(string sDealer, string sRANumber, string sProduct, string sTrackableNumber, System.DateTime FromDate, System.DateTime ToDate, int iProductCategoryID, string strDealerCode, object userState) {
            if ((this.DealerReturnListForManagerByteOperationCompleted == null)) {
                this.DealerReturnListForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnListForManagerByteOperationCompleted);
            }
            this.InvokeAsync("DealerReturnListForManagerByte", new object[] {
                        sDealer,
                        sRANumber,
                        sProduct,
                        sTrackableNumber,
                        FromDate,
                        ToDate,
                        iProductCategoryID,
                        strDealerCode}, this.DealerReturnListForManagerByteOperationCompleted, userState);
        }
        
        private void OnDealerReturnListForManagerByteOperationCompleted(object arg) {
            if ((this.DealerReturnListForManagerByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnListForManagerByteCompletedEvent(this, new DealerReturnListForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same filters as the byte variant. The result is a DataSet deserialized from the response
        /// XML.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnListForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnListForManager(string sDealer, string sRANumber, string sProduct, string sTrackableNumber, System.DateTime FromDate, System.DateTime ToDate, int iProductCategoryID, string strDealerCode) {
            object[] results = this.Invoke("DealerReturnListForManager", new object[] {
                        sDealer,
                        sRANumber,
                        sProduct,
                        sTrackableNumber,
                        FromDate,
                        ToDate,
                        iProductCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerReturnListForManagerAsync(string sDealer, string sRANumber, string sProduct, string sTrackableNumber, System.DateTime FromDate, System.DateTime ToDate, int iProductCategoryID, string strDealerCode) {
            this.DealerReturnListForManagerAsync(sDealer, sRANumber, sProduct, sTrackableNumber, FromDate, ToDate, iProductCategoryID, strDealerCode, null);
        }

        public void DealerReturnListForManagerAsync(string sDealer, string sRANumber, string sProduct, string sTrackableNumber, System.DateTime FromDate, System.DateTime ToDate, int iProductCategoryID, string strDealerCode, object userState) {
            if ((this.DealerReturnListForManagerOperationCompleted == null)) {
                this.DealerReturnListForManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnListForManagerOperationCompleted);
            }
            this.InvokeAsync("DealerReturnListForManager", new object[] {
                        sDealer,
                        sRANumber,
                        sProduct,
                        sTrackableNumber,
                        FromDate,
                        ToDate,
                        iProductCategoryID,
                        strDealerCode}, this.DealerReturnListForManagerOperationCompleted, userState);
        }
        
        private void OnDealerReturnListForManagerOperationCompleted(object arg) {
            if ((this.DealerReturnListForManagerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnListForManagerCompletedEvent(this, new DealerReturnListForManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnComplete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DealerReturnComplete(int[] DealerReturnIDs, int DealerReturnStatusID, int EmployeeID, ref string sError, string strDealerCode) {
            // The array holds sError's incoming value in position four. The service binds
            // parameters by name inside the wrapper, so the order here must match the contract.
            object[] results = this.Invoke("DealerReturnComplete", new object[] {
                        DealerReturnIDs,
                        DealerReturnStatusID,
                        EmployeeID,
                        sError,
                        strDealerCode});
            // With a ref parameter the results array holds the return value first, then the ref
            // values in declaration order. Here that is [0] the bool and [1] sError. The ref value
            // is assigned before the bool is returned, so sError is set even when the call reports
            // false.
            sError = ((string)(results[1]));
            // A false result with a message in sError is an ordinary outcome, not an exception.
            // Only transport or SOAP faults throw.
            return ((bool)(results[0]));
        }

        /// <summary>
        /// Takes sError by value because async calls cannot write back to a caller's variable. The
        /// updated error text is only available from the completion event args.
        /// </summary>
        public void DealerReturnCompleteAsync(int[] DealerReturnIDs, int DealerReturnStatusID, int EmployeeID, string sError, string strDealerCode) {
            this.DealerReturnCompleteAsync(DealerReturnIDs, DealerReturnStatusID, EmployeeID, sError, strDealerCode, null);
        }

        public void DealerReturnCompleteAsync(int[] DealerReturnIDs, int DealerReturnStatusID, int EmployeeID, string sError, string strDealerCode, object userState) {
            if ((this.DealerReturnCompleteOperationCompleted == null)) {
                this.DealerReturnCompleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnCompleteOperationCompleted);
            }
            // The sError value sent here is only the request value. The reply value goes into the
            // results array handed to the completion handler.
            this.InvokeAsync("DealerReturnComplete", new object[] {
                        DealerReturnIDs,
                        DealerReturnStatusID,
                        EmployeeID,
                        sError,
                        strDealerCode}, this.DealerReturnCompleteOperationCompleted, userState);
        }
        
        private void OnDealerReturnCompleteOperationCompleted(object arg) {
            if ((this.DealerReturnCompleteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnCompleteCompletedEvent(this, new DealerReturnCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnUpdateStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DealerReturnUpdateStatus(int[] DealerReturnIDs, int DealerReturnStatusID, int EmployeeID, string Note, int LoginSiteID, int LoginWorkstationID, string strDealerCode) {
            object[] results = this.Invoke("DealerReturnUpdateStatus", new object[] {
                        DealerReturnIDs,
                        DealerReturnStatusID,
                        EmployeeID,
                        Note,
                        LoginSiteID,
                        LoginWorkstationID,
                        strDealerCode});
            // The bool is the only value returned. Nothing tells the caller which of the IDs
            // failed when the result is false.
            return ((bool)(results[0]));
        }
        
        public void DealerReturnUpdateStatusAsync(int[] DealerReturnIDs, int DealerReturnStatusID, int EmployeeID, string Note, int LoginSiteID, int LoginWorkstationID, string strDealerCode) {
            this.DealerReturnUpdateStatusAsync(DealerReturnIDs, DealerReturnStatusID, EmployeeID, Note, LoginSiteID, LoginWorkstationID, strDealerCode, null);
        }
        
        public void DealerReturnUpdateStatusAsync(int[] DealerReturnIDs, int DealerReturnStatusID, int EmployeeID, string Note, int LoginSiteID, int LoginWorkstationID, string strDealerCode, object userState) {
            if ((this.DealerReturnUpdateStatusOperationCompleted == null)) {
                this.DealerReturnUpdateStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnUpdateStatusOperationCompleted);
            }
            this.InvokeAsync("DealerReturnUpdateStatus", new object[] {
                        DealerReturnIDs,
                        DealerReturnStatusID,
                        EmployeeID,
                        Note,
                        LoginSiteID,
                        LoginWorkstationID,
                        strDealerCode}, this.DealerReturnUpdateStatusOperationCompleted, userState);
        }
        
        private void OnDealerReturnUpdateStatusOperationCompleted(object arg) {
            if ((this.DealerReturnUpdateStatusCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnUpdateStatusCompletedEvent(this, new DealerReturnUpdateStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnectionReturnDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerConnectionReturnDetail(int DealerConnectionReturnID, string DealerCode) {
            object[] results = this.Invoke("DealerConnectionReturnDetail", new object[] {
                        DealerConnectionReturnID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerConnectionReturnDetailAsync(int DealerConnectionReturnID, string DealerCode) {
            this.DealerConnectionReturnDetailAsync(DealerConnectionReturnID, DealerCode, null);
        }
        
        public void DealerConnectionReturnDetailAsync(int DealerConnectionReturnID, string DealerCode, object userState) {
            if ((this.DealerConnectionReturnDetailOperationCompleted == null)) {
                this.DealerConnectionReturnDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerConnectionReturnDetailOperationCompleted);
            }
            this.InvokeAsync("DealerConnectionReturnDetail", new object[] {
                        DealerConnectionReturnID,
                        DealerCode}, this.DealerConnectionReturnDetailOperationCompleted, userState);
        }
        
        private void OnDealerConnectionReturnDetailOperationCompleted(object arg) {
            if ((this.DealerConnectionReturnDetailCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerConnectionReturnDetailCompletedEvent(this, new DealerConnectionReturnDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnectionReturnSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerConnectionReturnSave(System.Data.DataSet dsChanges, int ConnectionID, string DealerCode) {
            object[] results = this.Invoke("DealerConnectionReturnSave", new object[] {
                        dsChanges,
                        ConnectionID,
                        DealerCode});
            // Callers that want server-side values must take them from this return value, or merge
            // it into their own data.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The DataSet is serialized when the request is sent. Changes made to dsChanges after this
        /// call but before sending starts may or may not be included, so callers should leave it
        /// alone until completion.
        /// </summary>
        public void DealerConnectionReturnSaveAsync(System.Data.DataSet dsChanges, int ConnectionID, string DealerCode) {
            this.DealerConnectionReturnSaveAsync(dsChanges, ConnectionID, DealerCode, null);
        }
        
        public void DealerConnectionReturnSaveAsync(System.Data.DataSet dsChanges, int ConnectionID, string DealerCode, object userState) {
            if ((this.DealerConnectionReturnSaveOperationCompleted == null)) {
                this.DealerConnectionReturnSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerConnectionReturnSaveOperationCompleted);
            }
            this.InvokeAsync("DealerConnectionReturnSave", new object[] {
                        dsChanges,
                        ConnectionID,
                        DealerCode}, this.DealerConnectionReturnSaveOperationCompleted, userState);
        }
        
        private void OnDealerConnectionReturnSaveOperationCompleted(object arg) {
            if ((this.DealerConnectionReturnSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerConnectionReturnSaveCompletedEvent(this, new DealerConnectionReturnSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PriceProtectionLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PriceProtectionLookupList(string strDealerCode) {
            object[] results = this.Invoke("PriceProtectionLookupList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PriceProtectionLookupListAsync(string strDealerCode) {
            this.PriceProtectionLookupListAsync(strDealerCode, null);
        }
        
        public void PriceProtectionLookupListAsync(string strDealerCode, object userState) {
            if ((this.PriceProtectionLookupListOperationCompleted == null)) {
                this.PriceProtectionLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPriceProtectionLookupListOperationCompleted);
            }
            this.InvokeAsync("PriceProtectionLookupList", new object[] {
                        strDealerCode}, this.PriceProtectionLookupListOperationCompleted, userState);
        }
        
        private void OnPriceProtectionLookupListOperationCompleted(object arg) {
            if ((this.PriceProtectionLookupListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PriceProtectionLookupListCompletedEvent(this, new PriceProtectionLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PriceProtectionReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PriceProtectionReport(int SupplierID, int ProductID, System.DateTime PurchaseDateFrom, System.DateTime PurchaseDateTo, System.DateTime EffectiveDate, bool OnlyShowSaleDateBetween, System.DateTime SaleDateFrom, System.DateTime SaleDateTo, decimal PriceDrop, string strDealerCode) {
            // The ten values must stay in this order. Swapping two DateTime arguments still
            // compiles, but it silently changes the report's date ranges.
            object[] results = this.Invoke("PriceProtectionReport", new object[] {
                        SupplierID,
                        ProductID,
                        PurchaseDateFrom,
                        PurchaseDateTo,
                        EffectiveDate,
                        OnlyShowSaleDateBetween,
                        SaleDateFrom,
                        SaleDateTo,
                        PriceDrop,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PriceProtectionReportAsync(int SupplierID, int ProductID, System.DateTime PurchaseDateFrom, System.DateTime PurchaseDateTo, System.DateTime EffectiveDate, bool OnlyShowSaleDateBetween, System.DateTime SaleDateFrom, System.DateTime SaleDateTo, decimal PriceDrop, string strDealerCode) {
            this.PriceProtectionReportAsync(SupplierID, ProductID, PurchaseDateFrom, PurchaseDateTo, EffectiveDate, OnlyShowSaleDateBetween, SaleDateFrom, SaleDateTo, PriceDrop, strDealerCode, null);
        }
        
        public void PriceProtectionReportAsync(int SupplierID, int ProductID, System.DateTime PurchaseDateFrom, System.DateTime PurchaseDateTo, System.DateTime EffectiveDate, bool OnlyShowSaleDateBetween, System.DateTime SaleDateFrom, System.DateTime SaleDateTo, decimal PriceDrop, string strDealerCode, object userState) {
            if ((this.PriceProtectionReportOperationCompleted == null)) {
                this.PriceProtectionReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPriceProtectionReportOperationCompleted);
            }
            this.InvokeAsync("PriceProtectionReport", new object[] {
                        SupplierID,
                        ProductID,
                        PurchaseDateFrom,
                        PurchaseDateTo,
                        EffectiveDate,
                        OnlyShowSaleDateBetween,
                        SaleDateFrom,
                        SaleDateTo,
                        PriceDrop,
                        strDealerCode}, this.PriceProtectionReportOperationCompleted, userState);
        }
        
        private void OnPriceProtectionReportOperationCompleted(object arg) {
            if ((this.PriceProtectionReportCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PriceProtectionReportCompletedEvent(this, new PriceProtectionReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnItems", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnItems(int iDealerID, int iDepartmentID, string sTrackableNumber, int iProductCategoryID, string sProductName, string sInvoiceNo, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            object[] results = this.Invoke("ListDealerReturnItems", new object[] {
                        iDealerID,
                        iDepartmentID,
                        sTrackableNumber,
                        iProductCategoryID,
                        sProductName,
                        sInvoiceNo,
                        FromDate,
                        ToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListDealerReturnItemsAsync(int iDealerID, int iDepartmentID, string sTrackableNumber, int iProductCategoryID, string sProductName, string sInvoiceNo, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            this.ListDealerReturnItemsAsync(iDealerID, iDepartmentID, sTrackableNumber, iProductCategoryID, sProductName, sInvoiceNo, FromDate, ToDate, strDealerCode, null);
        }
        
        public void ListDealerReturnItemsAsync(int iDealerID, int iDepartmentID, string sTrackableNumber, int iProductCategoryID, string sProductName, string sInvoiceNo, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            if ((this.ListDealerReturnItemsOperationCompleted == null)) {
                this.ListDealerReturnItemsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnItemsOperationCompleted);
            }
            this.InvokeAsync("ListDealerReturnItems", new object[] {
                        iDealerID,
                        iDepartmentID,
                        sTrackableNumber,
                        iProductCategoryID,
                        sProductName,
                        sInvoiceNo,
                        FromDate,
                        ToDate,
                        strDealerCode}, this.ListDealerReturnItemsOperationCompleted, userState);
        }
        
        private void OnListDealerReturnItemsOperationCompleted(object arg) {
            if ((this.ListDealerReturnItemsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListDealerReturnItemsCompletedEvent(this, new ListDealerReturnItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnetionsErrorUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerConnetionsErrorUpdate(System.Data.DataSet dsImportData, string CDealerCode, int iImportedDealerID) {
            object[] results = this.Invoke("DealerConnetionsErrorUpdate", new object[] {
                        dsImportData,
                        CDealerCode,
                        iImportedDealerID});
            // The returned DataSet is a new object deserialized from the reply. dsImportData is
            // not updated in place.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerConnetionsErrorUpdateAsync(System.Data.DataSet dsImportData, string CDealerCode, int iImportedDealerID) {
            this.DealerConnetionsErrorUpdateAsync(dsImportData, CDealerCode, iImportedDealerID, null);
        }
        
        public void DealerConnetionsErrorUpdateAsync(System.Data.DataSet dsImportData, string CDealerCode, int iImportedDealerID, object userState) {
            if ((this.DealerConnetionsErrorUpdateOperationCompleted == null)) {
                this.DealerConnetionsErrorUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerConnetionsErrorUpdateOperationCompleted);
            }
            this.InvokeAsync("DealerConnetionsErrorUpdate", new object[] {
                        dsImportData,
                        CDealerCode,
                        iImportedDealerID}, this.DealerConnetionsErrorUpdateOperationCompleted, userState);
        }
        
        private void OnDealerConnetionsErrorUpdateOperationCompleted(object arg) {
            if ((this.DealerConnetionsErrorUpdateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerConnetionsErrorUpdateCompletedEvent(this, new DealerConnetionsErrorUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateConnectionDirect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpdateConnectionDirect(System.Data.DataSet dsImportData, int iServiceProviderIF, int LogedInEmployeeID, int LogedInSiteID, string CDealerCode, int networkId, int CountryID) {
            // Seven values go in declaration order. The logged-in employee and site are sent with
            // every call, so callers must supply them. The proxy keeps no session state for them.
            object[] results = this.Invoke("UpdateConnectionDirect", new object[] {
                        dsImportData,
                        iServiceProviderIF,
                        LogedInEmployeeID,
                        LogedInSiteID,
                        CDealerCode,
                        networkId,
                        CountryID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState to the overload that takes one. Completions from several calls
        /// in flight at once cannot be told apart.
        /// </summary>
        public void UpdateConnectionDirectAsync(System.Data.DataSet dsImportData, int iServiceProviderIF, int LogedInEmployeeID, int LogedInSiteID, string CDealerCode, int networkId, int CountryID) {
            this.UpdateConnectionDirectAsync(dsImportData, iServiceProviderIF, LogedInEmployeeID, LogedInSiteID, CDealerCode, networkId, CountryID, null);
        }
    }
}
