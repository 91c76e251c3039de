namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// These callbacks are created on the first async call of each operation and reused for
        /// every later one. Each is paired by name with its completed event below.
        /// </summary>
        private System.Threading.SendOrPostCallback StockActualCostTrackableLevelDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSearchForChannelsLookUpOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerProofNOtherDataLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerB2BOtherDataLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback LanguageListForGridBindingOperationCompleted;
        
        private System.Threading.SendOrPostCallback LanguageListForRESXFileOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallBackStatusSummaryOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetDetailedCallBackStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SetLeadAsCustomerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCallsWithOutAudiosOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListCallsWithOutAudiosByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback CallResultSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ActivityTypeSaveOperationCompleted;
        
        #if false // repeated: built from wsMain.TaskAndFulfilmentEvents.cs, wsMain.cs
        /// <summary>
        /// Completed events fire for the matching async calls only; synchronous calls never raise
        /// them. Subscribe before starting a call, or its outcome is lost.
        /// </summary>
        public event StockActualCostTrackableLevelDetailCompletedEventHandler StockActualCostTrackableLevelDetailCompleted;
        
        public event ProductSearchForChannelsLookUpCompletedEventHandler ProductSearchForChannelsLookUpCompleted;
        
        public event CustomerProofNOtherDataLoadCompletedEventHandler CustomerProofNOtherDataLoadCompleted;
        
        public event CustomerB2BOtherDataLoadCompletedEventHandler CustomerB2BOtherDataLoadCompleted;
        
        public event LanguageListForGridBindingCompletedEventHandler LanguageListForGridBindingCompleted;
        
        public event LanguageListForRESXFileCompletedEventHandler LanguageListForRESXFileCompleted;
        
        public event CallBackStatusSummaryCompletedEventHandler CallBackStatusSummaryCompleted;
        
        public event GetDetailedCallBackStatusCompletedEventHandler GetDetailedCallBackStatusCompleted;
        
        public event CallSaveCompletedEventHandler CallSaveCompleted;
        
        public event SetLeadAsCustomerCompletedEventHandler SetLeadAsCustomerCompleted;
        
        public event ListCallsWithOutAudiosCompletedEventHandler ListCallsWithOutAudiosCompleted;
        
        public event ListCallsWithOutAudiosByteCompletedEventHandler ListCallsWithOutAudiosByteCompleted;
        
        public event CallResultSaveCompletedEventHandler CallResultSaveCompleted;
        
        public event ActivityTypeSaveCompletedEventHandler ActivityTypeSaveCompleted;
        #endif
        
        /// <summary>
        /// userState comes back in the completed event args. It lets a caller match results when
        /// several calls of this operation overlap, and it is the object CancelAsync takes.
        /// </summary>
        public void StockActualCostTrackableLevelDetailAsync(int SiteID, int ProductID, int GRNID, int LocationID, int ItemStatus, string strDealerCode, object userState) {
            // The delegate is created lazily, so an operation that is never called asynchronously
            // allocates nothing.
            if ((this.StockActualCostTrackableLevelDetailOperationCompleted == null)) {
                this.StockActualCostTrackableLevelDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockActualCostTrackableLevelDetailOperationCompleted);
            }
            // InvokeAsync returns at once. The completion callback is posted through the
            // synchronization context captured here, so a call started on the Windows Forms UI
            // thread completes on that thread.
            this.InvokeAsync("StockActualCostTrackableLevelDetail", new object[] {
                        SiteID,
                        ProductID,
                        GRNID,
                        LocationID,
                        ItemStatus,
                        strDealerCode}, this.StockActualCostTrackableLevelDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs once per finished async call. With no subscriber at that moment, the result
        /// and any error or cancellation are dropped without notice.
        /// </summary>
        private void OnStockActualCostTrackableLevelDetailOperationCompleted(object arg) {
            if ((this.StockActualCostTrackableLevelDetailCompletedEvent != null)) {
                // InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                // holds for every callback set up in this class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed through unchanged. Handlers
                // must check Error and Cancelled before using the result.
                this.StockActualCostTrackableLevelDetailCompletedEvent(this, new StockActualCostTrackableLevelDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// With Wrapped literal style, the request element is named after the method and each
        /// argument element is named after its C# parameter. Renaming a parameter therefore changes
        /// what is sent. The action URI and both namespaces must match what the service expects.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchForChannelsLookUp", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchForChannelsLookUp(int iProductTypeID, bool bFromB2BConWizOrCallCenConWiz, int iNetworkID, bool bLoadManufacturerList, string strDealerCode) {
            // The string is looked up as a method on this class, and that method's attribute and
            // signature drive serialization. The array must list arguments in the same order as
            // the parameters.
            object[] results = this.Invoke("ProductSearchForChannelsLookUp", new object[] {
                        iProductTypeID,
                        bFromB2BConWizOrCallCenConWiz,
                        iNetworkID,
                        bLoadManufacturerList,
                        strDealerCode});
            // The first result slot holds the return value. A DataSet comes back with its schema,
            // so tables and columns are rebuilt on the client.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This overload passes a null userState, so the completed event cannot tell overlapping
        /// calls of this operation apart.
        /// </summary>
        public void ProductSearchForChannelsLookUpAsync(int iProductTypeID, bool bFromB2BConWizOrCallCenConWiz, int iNetworkID, bool bLoadManufacturerList, string strDealerCode) {
            this.ProductSearchForChannelsLookUpAsync(iProductTypeID, bFromB2BConWizOrCallCenConWiz, iNetworkID, bLoadManufacturerList, strDealerCode, null);
        }
        
        public void ProductSearchForChannelsLookUpAsync(int iProductTypeID, bool bFromB2BConWizOrCallCenConWiz, int iNetworkID, bool bLoadManufacturerList, string strDealerCode, object userState) {
            if ((this.ProductSearchForChannelsLookUpOperationCompleted == null)) {
                this.ProductSearchForChannelsLookUpOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchForChannelsLookUpOperationCompleted);
            }
            this.InvokeAsync("ProductSearchForChannelsLookUp", new object[] {
                        iProductTypeID,
                        bFromB2BConWizOrCallCenConWiz,
                        iNetworkID,
                        bLoadManufacturerList,
                        strDealerCode}, this.ProductSearchForChannelsLookUpOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called back on the captured context. When no handler is attached, the completed call has
        /// no visible effect.
        /// </summary>
        private void OnProductSearchForChannelsLookUpOperationCompleted(object arg) {
            if ((this.ProductSearchForChannelsLookUpCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSearchForChannelsLookUpCompletedEvent(this, new ProductSearchForChannelsLookUpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerProofNOtherDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerProofNOtherDataLoad(int iCustomerID, int iEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("CustomerProofNOtherDataLoad", new object[] {
                        iCustomerID,
                        iEmployeeID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void CustomerProofNOtherDataLoadAsync(int iCustomerID, int iEmployeeID, string strDealerCode) {
            this.CustomerProofNOtherDataLoadAsync(iCustomerID, iEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// userState is not sent to the service. It stays on the client and returns only in the
        /// completed event.
        /// </summary>
        public void CustomerProofNOtherDataLoadAsync(int iCustomerID, int iEmployeeID, string strDealerCode, object userState) {
            if ((this.CustomerProofNOtherDataLoadOperationCompleted == null)) {
                this.CustomerProofNOtherDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerProofNOtherDataLoadOperationCompleted);
            }
            this.InvokeAsync("CustomerProofNOtherDataLoad", new object[] {
                        iCustomerID,
                        iEmployeeID,
                        strDealerCode}, this.CustomerProofNOtherDataLoadOperationCompleted, userState);
        }
        
        private void OnCustomerProofNOtherDataLoadOperationCompleted(object arg) {
            if ((this.CustomerProofNOtherDataLoadCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerProofNOtherDataLoadCompletedEvent(this, new CustomerProofNOtherDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerB2BOtherDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerB2BOtherDataLoad(int iCustomerID, int iEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("CustomerB2BOtherDataLoad", new object[] {
                        iCustomerID,
                        iEmployeeID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void CustomerB2BOtherDataLoadAsync(int iCustomerID, int iEmployeeID, string strDealerCode) {
            this.CustomerB2BOtherDataLoadAsync(iCustomerID, iEmployeeID, strDealerCode, null);
        }
        
        public void CustomerB2BOtherDataLoadAsync(int iCustomerID, int iEmployeeID, string strDealerCode, object userState) {
            if ((this.CustomerB2BOtherDataLoadOperationCompleted == null)) {
                this.CustomerB2BOtherDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerB2BOtherDataLoadOperationCompleted);
            }
            this.InvokeAsync("CustomerB2BOtherDataLoad", new object[] {
                        iCustomerID,
                        iEmployeeID,
                        strDealerCode}, this.CustomerB2BOtherDataLoadOperationCompleted, userState);
        }
        
        private void OnCustomerB2BOtherDataLoadOperationCompleted(object arg) {
            if ((this.CustomerB2BOtherDataLoadCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerB2BOtherDataLoadCompletedEvent(this, new CustomerB2BOtherDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LanguageListForGridBinding", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LanguageListForGridBinding(int LanguageID, string Keyword, int OptionID, string strDealerCode) {
            object[] results = this.Invoke("LanguageListForGridBinding", new object[] {
                        LanguageID,
                        Keyword,
                        OptionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void LanguageListForGridBindingAsync(int LanguageID, string Keyword, int OptionID, string strDealerCode) {
            this.LanguageListForGridBindingAsync(LanguageID, Keyword, OptionID, strDealerCode, null);
        }
        
        public void LanguageListForGridBindingAsync(int LanguageID, string Keyword, int OptionID, string strDealerCode, object userState) {
            if ((this.LanguageListForGridBindingOperationCompleted == null)) {
                this.LanguageListForGridBindingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLanguageListForGridBindingOperationCompleted);
            }
            this.InvokeAsync("LanguageListForGridBinding", new object[] {
                        LanguageID,
                        Keyword,
                        OptionID,
                        strDealerCode}, this.LanguageListForGridBindingOperationCompleted, userState);
        }
        
        private void OnLanguageListForGridBindingOperationCompleted(object arg) {
            if ((this.LanguageListForGridBindingCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LanguageListForGridBindingCompletedEvent(this, new LanguageListForGridBindingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LanguageListForRESXFile", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LanguageListForRESXFile(int LanguageID, string strDealerCode) {
            object[] results = this.Invoke("LanguageListForRESXFile", new object[] {
                        LanguageID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void LanguageListForRESXFileAsync(int LanguageID, string strDealerCode) {
            this.LanguageListForRESXFileAsync(LanguageID, strDealerCode, null);
        }
        
        /// <summary>
        /// This follows the same lazy-callback and single-event pattern as the other async
        /// operations in this class.
        /// </summary>
        public void LanguageListForRESXFileAsync(int LanguageID, string strDealerCode, object userState) {
            if ((this.LanguageListForRESXFileOperationCompleted == null)) {
                this.LanguageListForRESXFileOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLanguageListForRESXFileOperationCompleted);
            }
            this.InvokeAsync("LanguageListForRESXFile", new object[] {
                        LanguageID,
                        strDealerCode}, this.LanguageListForRESXFileOperationCompleted, userState);
        }
        
        private void OnLanguageListForRESXFileOperationCompleted(object arg) {
            if ((this.LanguageListForRESXFileCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LanguageListForRESXFileCompletedEvent(this, new LanguageListForRESXFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallBackStatusSummary", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallBackStatusSummary(System.DateTime pFromDate, System.DateTime pToDate, int pSiteID, string pCampaignName, int pProspectStatusID, int pCampaignGroupID, string strDealerCode) {
            object[] results = this.Invoke("CallBackStatusSummary", new object[] {
                        pFromDate,
                        pToDate,
                        pSiteID,
                        pCampaignName,
                        pProspectStatusID,
                        pCampaignGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CallBackStatusSummaryAsync(System.DateTime pFromDate, System.DateTime pToDate, int pSiteID, string pCampaignName, int pProspectStatusID, int pCampaignGroupID, string strDealerCode) {
            this.CallBackStatusSummaryAsync(pFromDate, pToDate, pSiteID, pCampaignName, pProspectStatusID, pCampaignGroupID, strDealerCode, null);
        }
        
        public void CallBackStatusSummaryAsync(System.DateTime pFromDate, System.DateTime pToDate, int pSiteID, string pCampaignName, int pProspectStatusID, int pCampaignGroupID, string strDealerCode, object userState) {
            if ((this.CallBackStatusSummaryOperationCompleted == null)) {
                this.CallBackStatusSummaryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallBackStatusSummaryOperationCompleted);
            }
            this.InvokeAsync("CallBackStatusSummary", new object[] {
                        pFromDate,
                        pToDate,
                        pSiteID,
                        pCampaignName,
                        pProspectStatusID,
                        pCampaignGroupID,
                        strDealerCode}, this.CallBackStatusSummaryOperationCompleted, userState);
        }
        
        private void OnCallBackStatusSummaryOperationCompleted(object arg) {
            if ((this.CallBackStatusSummaryCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CallBackStatusSummaryCompletedEvent(this, new CallBackStatusSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetDetailedCallBackStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetDetailedCallBackStatus(System.DateTime pFromDate, System.DateTime pToDate, int pSiteID, string pCampaignName, int pProspectStatusID, int pCampaignGroupID, string strDealerCode) {
            object[] results = this.Invoke("GetDetailedCallBackStatus", new object[] {
                        pFromDate,
                        pToDate,
                        pSiteID,
                        pCampaignName,
                        pProspectStatusID,
                        pCampaignGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetDetailedCallBackStatusAsync(System.DateTime pFromDate, System.DateTime pToDate, int pSiteID, string pCampaignName, int pProspectStatusID, int pCampaignGroupID, string strDealerCode) {
            this.GetDetailedCallBackStatusAsync(pFromDate, pToDate, pSiteID, pCampaignName, pProspectStatusID, pCampaignGroupID, strDealerCode, null);
        }
        
        public void GetDetailedCallBackStatusAsync(System.DateTime pFromDate, System.DateTime pToDate, int pSiteID, string pCampaignName, int pProspectStatusID, int pCampaignGroupID, string strDealerCode, object userState) {
            if ((this.GetDetailedCallBackStatusOperationCompleted == null)) {
                this.GetDetailedCallBackStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetDetailedCallBackStatusOperationCompleted);
            }
            this.InvokeAsync("GetDetailedCallBackStatus", new object[] {
                        pFromDate,
                        pToDate,
                        pSiteID,
                        pCampaignName,
                        pProspectStatusID,
                        pCampaignGroupID,
                        strDealerCode}, this.GetDetailedCallBackStatusOperationCompleted, userState);
        }
        
        private void OnGetDetailedCallBackStatusOperationCompleted(object arg) {
            if ((this.GetDetailedCallBackStatusCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetDetailedCallBackStatusCompletedEvent(this, new GetDetailedCallBackStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CallSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The argument order here must match CallSave's parameter order: dsChanges, then
            // strDealerCode.
            object[] results = this.Invoke("CallSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Only a flag comes back from this save, so there are no returned rows to merge into
            // the caller's data.
            return ((bool)(results[0]));
        }
        
        public void CallSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CallSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// dsChanges is serialized when the request is sent. Changing it from another thread while
        /// the call is in flight can affect what goes out.
        /// </summary>
        public void CallSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.CallSaveOperationCompleted == null)) {
                this.CallSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallSaveOperationCompleted);
            }
            this.InvokeAsync("CallSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CallSaveOperationCompleted, userState);
        }
        
        private void OnCallSaveOperationCompleted(object arg) {
            if ((this.CallSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CallSaveCompletedEvent(this, new CallSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SetLeadAsCustomer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SetLeadAsCustomer(int iLeadID, int iSiteID, int iWorkstationID, int iEmployeeID, bool bCheckCreditTerms, string strDealerCode) {
            object[] results = this.Invoke("SetLeadAsCustomer", new object[] {
                        iLeadID,
                        iSiteID,
                        iWorkstationID,
                        iEmployeeID,
                        bCheckCreditTerms,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SetLeadAsCustomerAsync(int iLeadID, int iSiteID, int iWorkstationID, int iEmployeeID, bool bCheckCreditTerms, string strDealerCode) {
            this.SetLeadAsCustomerAsync(iLeadID, iSiteID, iWorkstationID, iEmployeeID, bCheckCreditTerms, strDealerCode, null);
        }
        
        /// <summary>
        /// bCheckCreditTerms is sent as given. Its effect is decided by the service, not by this
        /// client.
        /// </summary>
        public void SetLeadAsCustomerAsync(int iLeadID, int iSiteID, int iWorkstationID, int iEmployeeID, bool bCheckCreditTerms, string strDealerCode, object userState) {
            if ((this.SetLeadAsCustomerOperationCompleted == null)) {
                this.SetLeadAsCustomerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSetLeadAsCustomerOperationCompleted);
            }
            this.InvokeAsync("SetLeadAsCustomer", new object[] {
                        iLeadID,
                        iSiteID,
                        iWorkstationID,
                        iEmployeeID,
                        bCheckCreditTerms,
                        strDealerCode}, this.SetLeadAsCustomerOperationCompleted, userState);
        }
        
        private void OnSetLeadAsCustomerOperationCompleted(object arg) {
            if ((this.SetLeadAsCustomerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SetLeadAsCustomerCompletedEvent(this, new SetLeadAsCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCallsWithOutAudios", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCallsWithOutAudios(int iSiteID, int iLogedInEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("ListCallsWithOutAudios", new object[] {
                        iSiteID,
                        iLogedInEmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListCallsWithOutAudiosAsync(int iSiteID, int iLogedInEmployeeID, string strDealerCode) {
            this.ListCallsWithOutAudiosAsync(iSiteID, iLogedInEmployeeID, strDealerCode, null);
        }
        
        public void ListCallsWithOutAudiosAsync(int iSiteID, int iLogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.ListCallsWithOutAudiosOperationCompleted == null)) {
                this.ListCallsWithOutAudiosOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCallsWithOutAudiosOperationCompleted);
            }
            this.InvokeAsync("ListCallsWithOutAudios", new object[] {
                        iSiteID,
                        iLogedInEmployeeID,
                        strDealerCode}, this.ListCallsWithOutAudiosOperationCompleted, userState);
        }
        
        private void OnListCallsWithOutAudiosOperationCompleted(object arg) {
            if ((this.ListCallsWithOutAudiosCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListCallsWithOutAudiosCompletedEvent(this, new ListCallsWithOutAudiosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCallsWithOutAudiosByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ListCallsWithOutAudiosByte(int iSiteID, int iLogedInEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("ListCallsWithOutAudiosByte", new object[] {
                        iSiteID,
                        iLogedInEmployeeID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void ListCallsWithOutAudiosByteAsync(int iSiteID, int iLogedInEmployeeID, string strDealerCode) {
            this.ListCallsWithOutAudiosByteAsync(iSiteID, iLogedInEmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// This completes with the byte result in the event args. It is not turned into a DataSet
        /// here.
        /// </summary>
        public void ListCallsWithOutAudiosByteAsync(int iSiteID, int iLogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.ListCallsWithOutAudiosByteOperationCompleted == null)) {
                this.ListCallsWithOutAudiosByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCallsWithOutAudiosByteOperationCompleted);
            }
            this.InvokeAsync("ListCallsWithOutAudiosByte", new object[] {
                        iSiteID,
                        iLogedInEmployeeID,
                        strDealerCode}, this.ListCallsWithOutAudiosByteOperationCompleted, userState);
        }
        
        private void OnListCallsWithOutAudiosByteOperationCompleted(object arg) {
            if ((this.ListCallsWithOutAudiosByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListCallsWithOutAudiosByteCompletedEvent(this, new ListCallsWithOutAudiosByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallResultSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallResultSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("CallResultSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CallResultSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CallResultSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void CallResultSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.CallResultSaveOperationCompleted == null)) {
                this.CallResultSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallResultSaveOperationCompleted);
            }
            this.InvokeAsync("CallResultSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CallResultSaveOperationCompleted, userState);
        }
        
        private void OnCallResultSaveOperationCompleted(object arg) {
            if ((this.CallResultSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CallResultSaveCompletedEvent(this, new CallResultSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ActivityTypeSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ActivityTypeSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("ActivityTypeSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ActivityTypeSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ActivityTypeSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void ActivityTypeSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.ActivityTypeSaveOperationCompleted == null)) {
                this.ActivityTypeSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnActivityTypeSaveOperationCompleted);
            }
            this.InvokeAsync("ActivityTypeSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ActivityTypeSaveOperationCompleted, userState);
        }
        
        private void OnActivityTypeSaveOperationCompleted(object arg) {
            if ((this.ActivityTypeSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ActivityTypeSaveCompleted(this, new ActivityTypeSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
