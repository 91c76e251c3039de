namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback SupplierReturnPrintSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback HeadOfficeReturnPrintSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReturnReceivedPrintSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierDespatchSearchPendingOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierReturnCheckCurrentItemStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierReturnExportToExcelOperationCompleted;
        
        private System.Threading.SendOrPostCallback RetailLatestVersionOperationCompleted;
        
        private System.Threading.SendOrPostCallback RetailLatestVersionNewOperationCompleted;

        private System.Threading.SendOrPostCallback PreviousPhoneNumberListOperationCompleted;

        private System.Threading.SendOrPostCallback SearchConnectionsByteOperationCompleted;

        private System.Threading.SendOrPostCallback SearchConnectionsOperationCompleted;

		#if false // repeated: built from wsMain.SupplierReturnEvents.cs, wsMain.DespatchSearchEvents.cs
		public event SupplierReturnPrintSelectCompletedEventHandler SupplierReturnPrintSelectCompleted;
        
        public event HeadOfficeReturnPrintSelectCompletedEventHandler HeadOfficeReturnPrintSelectCompleted;
        
        public event ReturnReceivedPrintSelectCompletedEventHandler ReturnReceivedPrintSelectCompleted;
        
        public event SupplierDespatchSearchPendingCompletedEventHandler SupplierDespatchSearchPendingCompleted;
        
        public event SupplierReturnCheckCurrentItemStatusCompletedEventHandler SupplierReturnCheckCurrentItemStatusCompleted;
        
        public event SupplierReturnExportToExcelCompletedEventHandler SupplierReturnExportToExcelCompleted;
        
        public event RetailLatestVersionCompletedEventHandler RetailLatestVersionCompleted;
        
        public event RetailLatestVersionNewCompletedEventHandler RetailLatestVersionNewCompleted;

        public event PreviousPhoneNumberListCompletedEventHandler PreviousPhoneNumberListCompleted;

        public event SearchConnectionsByteCompletedEventHandler SearchConnectionsByteCompleted;

        public event SearchConnectionsCompletedEventHandler SearchConnectionsCompleted;
		#endif

        /// <summary>
        /// The action URI and both namespaces must match the service's contract exactly. Every call
        /// in this class carries the same namespace, so a change here has to be made on every
        /// method.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnPrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnPrintSelect(int SupplierReturnID, string strDealerCode) {
            // Invoke finds the method by this name and matches the array to its parameters by
            // position. The string, and the order of the values, must follow the method signature.
            object[] results = this.Invoke("SupplierReturnPrintSelect", new object[] {
                        SupplierReturnID,
                        strDealerCode});
            // The response comes back with a single value at index 0. It is null if the service
            // sends an empty element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Without a userState, only one call of this kind can be pending at a time. A second call
        /// made before the first completes throws, because the pending operation is keyed on its
        /// state object.
        /// </summary>
        public void SupplierReturnPrintSelectAsync(int SupplierReturnID, string strDealerCode) {
            this.SupplierReturnPrintSelectAsync(SupplierReturnID, strDealerCode, null);
        }
        
        public void SupplierReturnPrintSelectAsync(int SupplierReturnID, string strDealerCode, object userState) {
            // The callback is built on first use and kept, so later calls reuse one delegate.
            if ((this.SupplierReturnPrintSelectOperationCompleted == null)) {
                this.SupplierReturnPrintSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnPrintSelectOperationCompleted);
            }
            this.InvokeAsync("SupplierReturnPrintSelect", new object[] {
                        SupplierReturnID,
                        strDealerCode}, this.SupplierReturnPrintSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs through the synchronization context captured when InvokeAsync was called. On a
        /// Windows Forms thread that is the UI thread, so handlers can touch controls.
        /// </summary>
        private void OnSupplierReturnPrintSelectOperationCompleted(object arg) {
            // With no subscriber, the result and any error are dropped without notice.
            if ((this.SupplierReturnPrintSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The service error, if any, travels in the event args rather than being thrown
                // here. Reading the result property of the args is where it surfaces.
                this.SupplierReturnPrintSelectCompleted(this, new SupplierReturnPrintSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HeadOfficeReturnPrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HeadOfficeReturnPrintSelect(int HeadOfficeReturnID, string strDealerCode) {
            object[] results = this.Invoke("HeadOfficeReturnPrintSelect", new object[] {
                        HeadOfficeReturnID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void HeadOfficeReturnPrintSelectAsync(int HeadOfficeReturnID, string strDealerCode) {
            this.HeadOfficeReturnPrintSelectAsync(HeadOfficeReturnID, strDealerCode, null);
        }
        
        public void HeadOfficeReturnPrintSelectAsync(int HeadOfficeReturnID, string strDealerCode, object userState) {
            if ((this.HeadOfficeReturnPrintSelectOperationCompleted == null)) {
                this.HeadOfficeReturnPrintSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHeadOfficeReturnPrintSelectOperationCompleted);
            }
            this.InvokeAsync("HeadOfficeReturnPrintSelect", new object[] {
                        HeadOfficeReturnID,
                        strDealerCode}, this.HeadOfficeReturnPrintSelectOperationCompleted, userState);
        }
        
        private void OnHeadOfficeReturnPrintSelectOperationCompleted(object arg) {
            if ((this.HeadOfficeReturnPrintSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HeadOfficeReturnPrintSelectCompleted(this, new HeadOfficeReturnPrintSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnReceivedPrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReturnReceivedPrintSelect(int GRNID, string strDealerCode) {
            object[] results = this.Invoke("ReturnReceivedPrintSelect", new object[] {
                        GRNID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ReturnReceivedPrintSelectAsync(int GRNID, string strDealerCode) {
            this.ReturnReceivedPrintSelectAsync(GRNID, strDealerCode, null);
        }
        
        public void ReturnReceivedPrintSelectAsync(int GRNID, string strDealerCode, object userState) {
            if ((this.ReturnReceivedPrintSelectOperationCompleted == null)) {
                this.ReturnReceivedPrintSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnReceivedPrintSelectOperationCompleted);
            }
            this.InvokeAsync("ReturnReceivedPrintSelect", new object[] {
                        GRNID,
                        strDealerCode}, this.ReturnReceivedPrintSelectOperationCompleted, userState);
        }
        
        private void OnReturnReceivedPrintSelectOperationCompleted(object arg) {
            if ((this.ReturnReceivedPrintSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReturnReceivedPrintSelectCompleted(this, new ReturnReceivedPrintSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierDespatchSearchPending", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierDespatchSearchPending(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, short RALevelID, string RANumber, int TrackableFormatID, string TrackableNumber, string strDealerCode) {
            // The order here must track the signature exactly. Several neighbouring parameters are
            // ints, so a swap would still compile but would send the wrong filter.
            object[] results = this.Invoke("SupplierDespatchSearchPending", new object[] {
                        SupplierReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        SupplierReturnStatusID,
                        RALevelID,
                        RANumber,
                        TrackableFormatID,
                        TrackableNumber,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SupplierDespatchSearchPendingAsync(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, short RALevelID, string RANumber, int TrackableFormatID, string TrackableNumber, string strDealerCode) {
            this.SupplierDespatchSearchPendingAsync(SupplierReturnID, Reference, ReturnSiteID, SupplierID, SupplierReturnStatusID, RALevelID, RANumber, TrackableFormatID, TrackableNumber, strDealerCode, null);
        }
        
        public void SupplierDespatchSearchPendingAsync(int SupplierReturnID, string Reference, int ReturnSiteID, int SupplierID, int SupplierReturnStatusID, short RALevelID, string RANumber, int TrackableFormatID, string TrackableNumber, string strDealerCode, object userState) {
            if ((this.SupplierDespatchSearchPendingOperationCompleted == null)) {
                this.SupplierDespatchSearchPendingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierDespatchSearchPendingOperationCompleted);
            }
            this.InvokeAsync("SupplierDespatchSearchPending", new object[] {
                        SupplierReturnID,
                        Reference,
                        ReturnSiteID,
                        SupplierID,
                        SupplierReturnStatusID,
                        RALevelID,
                        RANumber,
                        TrackableFormatID,
                        TrackableNumber,
                        strDealerCode}, this.SupplierDespatchSearchPendingOperationCompleted, userState);
        }
        
        private void OnSupplierDespatchSearchPendingOperationCompleted(object arg) {
            if ((this.SupplierDespatchSearchPendingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierDespatchSearchPendingCompleted(this, new SupplierDespatchSearchPendingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnCheckCurrentItemStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SupplierReturnCheckCurrentItemStatus(ref System.Data.DataSet dsItem, int SiteID, string strDealerCode) {
            // Only the three inputs are sent. The method returns void, so the sole result at index
            // 0 is the updated dsItem.
            object[] results = this.Invoke("SupplierReturnCheckCurrentItemStatus", new object[] {
                        dsItem,
                        SiteID,
                        strDealerCode});
            // If the service returns no DataSet, the caller's reference becomes null.
            dsItem = ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The async form cannot write back through ref. The updated DataSet arrives only in the
        /// completed event args, and the one passed in stays unchanged as far as this class is
        /// concerned.
        /// </summary>
        public void SupplierReturnCheckCurrentItemStatusAsync(System.Data.DataSet dsItem, int SiteID, string strDealerCode) {
            this.SupplierReturnCheckCurrentItemStatusAsync(dsItem, SiteID, strDealerCode, null);
        }
        
        public void SupplierReturnCheckCurrentItemStatusAsync(System.Data.DataSet dsItem, int SiteID, string strDealerCode, object userState) {
            if ((this.SupplierReturnCheckCurrentItemStatusOperationCompleted == null)) {
                this.SupplierReturnCheckCurrentItemStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnCheckCurrentItemStatusOperationCompleted);
            }
            this.InvokeAsync("SupplierReturnCheckCurrentItemStatus", new object[] {
                        dsItem,
                        SiteID,
                        strDealerCode}, this.SupplierReturnCheckCurrentItemStatusOperationCompleted, userState);
        }
        
        private void OnSupplierReturnCheckCurrentItemStatusOperationCompleted(object arg) {
            if ((this.SupplierReturnCheckCurrentItemStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnCheckCurrentItemStatusCompleted(this, new SupplierReturnCheckCurrentItemStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnExportToExcel", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnExportToExcel(int SupplierReturnID, string strDealerCode) {
            object[] results = this.Invoke("SupplierReturnExportToExcel", new object[] {
                        SupplierReturnID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SupplierReturnExportToExcelAsync(int SupplierReturnID, string strDealerCode) {
            this.SupplierReturnExportToExcelAsync(SupplierReturnID, strDealerCode, null);
        }
        
        public void SupplierReturnExportToExcelAsync(int SupplierReturnID, string strDealerCode, object userState) {
            if ((this.SupplierReturnExportToExcelOperationCompleted == null)) {
                this.SupplierReturnExportToExcelOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnExportToExcelOperationCompleted);
            }
            this.InvokeAsync("SupplierReturnExportToExcel", new object[] {
                        SupplierReturnID,
                        strDealerCode}, this.SupplierReturnExportToExcelOperationCompleted, userState);
        }
        
        private void OnSupplierReturnExportToExcelOperationCompleted(object arg) {
            if ((this.SupplierReturnExportToExcelCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierReturnExportToExcelCompletedEvent(this, new SupplierReturnExportToExcelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailLatestVersion", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string RetailLatestVersion(ref string sURL, ref bool bIsCompulsory, string strDealerCode) {
            // Both ref values are sent as well, so the caller must give them initial values. A
            // null sURL is sent as an absent element.
            object[] results = this.Invoke("RetailLatestVersion", new object[] {
                        sURL,
                        bIsCompulsory,
                        strDealerCode});
            // Index 0 holds the return value and the ref outputs follow in declaration order: 1 is
            // sURL, 2 is bIsCompulsory. Reordering the parameters shifts these indices.
            sURL = ((string)(results[1]));
            // This is an unboxing cast. It throws if that slot does not hold a bool.
            bIsCompulsory = ((bool)(results[2]));
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// The outputs for sURL and bIsCompulsory reach the caller only through the completed event
        /// args. The arguments passed here are not updated.
        /// </summary>
        public void RetailLatestVersionAsync(string sURL, bool bIsCompulsory, string strDealerCode) {
            this.RetailLatestVersionAsync(sURL, bIsCompulsory, strDealerCode, null);
        }
        
        public void RetailLatestVersionAsync(string sURL, bool bIsCompulsory, string strDealerCode, object userState) {
            if ((this.RetailLatestVersionOperationCompleted == null)) {
                this.RetailLatestVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailLatestVersionOperationCompleted);
            }
            this.InvokeAsync("RetailLatestVersion", new object[] {
                        sURL,
                        bIsCompulsory,
                        strDealerCode}, this.RetailLatestVersionOperationCompleted, userState);
        }
        
        private void OnRetailLatestVersionOperationCompleted(object arg) {
            if ((this.RetailLatestVersionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RetailLatestVersionCompletedEvent(this, new RetailLatestVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailLatestVersionNew", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string RetailLatestVersionNew(ref string sURL, ref bool bIsCompulsory, bool b64BitVersion, string strDealerCode) {
            // b64BitVersion sits between the ref values and the dealer code. This order must match
            // the signature for positional matching.
            object[] results = this.Invoke("RetailLatestVersionNew", new object[] {
                        sURL,
                        bIsCompulsory,
                        b64BitVersion,
                        strDealerCode});
            sURL = ((string)(results[1]));
            bIsCompulsory = ((bool)(results[2]));
            return ((string)(results[0]));
        }
        
        public void RetailLatestVersionNewAsync(string sURL, bool bIsCompulsory, bool b64BitVersion, string strDealerCode) {
            this.RetailLatestVersionNewAsync(sURL, bIsCompulsory, b64BitVersion, strDealerCode, null);
        }
        
        public void RetailLatestVersionNewAsync(string sURL, bool bIsCompulsory, bool b64BitVersion, string strDealerCode, object userState) {
            if ((this.RetailLatestVersionNewOperationCompleted == null)) {
                this.RetailLatestVersionNewOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailLatestVersionNewOperationCompleted);
            }
            this.InvokeAsync("RetailLatestVersionNew", new object[] {
                        sURL,
                        bIsCompulsory,
                        b64BitVersion,
                        strDealerCode}, this.RetailLatestVersionNewOperationCompleted, userState);
        }
        
        private void OnRetailLatestVersionNewOperationCompleted(object arg) {
            if ((this.RetailLatestVersionNewCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RetailLatestVersionNewCompletedEvent(this, new RetailLatestVersionNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PreviousPhoneNumberList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PreviousPhoneNumberList(int CustomerID, string DealerCode) {
            object[] results = this.Invoke("PreviousPhoneNumberList", new object[] {
                        CustomerID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        public void PreviousPhoneNumberListAsync(int CustomerID, string DealerCode) {
            this.PreviousPhoneNumberListAsync(CustomerID, DealerCode, null);
        }

        public void PreviousPhoneNumberListAsync(int CustomerID, string DealerCode, object userState) {
            if ((this.PreviousPhoneNumberListOperationCompleted == null)) {
                this.PreviousPhoneNumberListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPreviousPhoneNumberListOperationCompleted);
            }
            this.InvokeAsync("PreviousPhoneNumberList", new object[] {
                        CustomerID,
                        DealerCode}, this.PreviousPhoneNumberListOperationCompleted, userState);
        }

        private void OnPreviousPhoneNumberListOperationCompleted(object arg) {
            if ((this.PreviousPhoneNumberListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PreviousPhoneNumberListCompletedEvent(this, new PreviousPhoneNumberListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// The SOAP header is read by reflection from the member of this client with exactly this
        /// name, at call time. Renaming that member without updating the string breaks the call at
        /// run time, not at compile time.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchConnectionsByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SearchConnectionsByte(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode) {
            // All sixteen values are always sent. DateTime is a value type, so every date bound
            // goes out with a value even when the caller means no bound, unless the service treats
            // some value as empty.
            object[] results = this.Invoke("SearchConnectionsByte", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode});
            // Null if the service returns an empty element. Otherwise it is the decoded byte
            // array.
            return ((byte[])(results[0]));
        }

        /// <summary>
        /// The header member is read when the request is built, so it must be set before this call
        /// is made, not before the completion.
        /// </summary>
        public void SearchConnectionsByteAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode) {
            this.SearchConnectionsByteAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, LogedInEmployeeID, bOnlyDespatchedConnection, DealerCode, null);
        }

        public void SearchConnectionsByteAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, object userState) {
            if ((this.SearchConnectionsByteOperationCompleted == null)) {
                this.SearchConnectionsByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchConnectionsByteOperationCompleted);
            }
            this.InvokeAsync("SearchConnectionsByte", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode}, this.SearchConnectionsByteOperationCompleted, userState);
        }

        private void OnSearchConnectionsByteOperationCompleted(object arg) {
            if ((this.SearchConnectionsByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchConnectionsByteCompletedEvent(this, new SearchConnectionsByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// The attribute order differs from SearchConnectionsByte, but both attributes apply the
        /// same way. The header is sent on this call as well.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchConnections", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet SearchConnections(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode) {
            // Must stay in the same positional order as the signature. Several adjacent int,
            // string and DateTime parameters would still compile if swapped.
            object[] results = this.Invoke("SearchConnections", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        public void SearchConnectionsAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode) {
            this.SearchConnectionsAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, LogedInEmployeeID, bOnlyDespatchedConnection, DealerCode, null);
        }

        /// <summary>
        /// The header value is taken at the time of this call. Changing it afterwards does not
        /// affect a request already started.
        /// </summary>
        public void SearchConnectionsAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, object userState) {
            if ((this.SearchConnectionsOperationCompleted == null)) {
                this.SearchConnectionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchConnectionsOperationCompleted);
            }
            this.InvokeAsync("SearchConnections", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode}, this.SearchConnectionsOperationCompleted, userState);
        }

        private void OnSearchConnectionsOperationCompleted(object arg) {
            if ((this.SearchConnectionsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchConnectionsCompletedEvent(this, new SearchConnectionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Carries the same authentication header as the connection searches. This method exists
        /// only in a blocking form, so it runs on the calling thread until the service answers.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnectionSearchWithEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerConnectionSearchWithEmployee(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int EmployeeID, string strDealerCode) {
            // Fifteen values are matched by position to the signature. strDealerCode is the
            // element name the service reads for this method.
            object[] results = this.Invoke("DealerConnectionSearchWithEmployee", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        DealerID,
                        SiteID,
                        strDealerName,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        EmployeeID,
                        strDealerCode});
            // Null if the service returns an empty element.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
