#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// One cached delegate per operation, shared by all of its asynchronous calls on this proxy
        /// instance. Each field is null until that operation's Async method first runs.
        /// </summary>
        private System.Threading.SendOrPostCallback GetWorkflowOperationCompleted;
        
        private System.Threading.SendOrPostCallback WorkFlowSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback RetailSaleConnectionWizardLookupByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderRetailSaveByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback InitDataByteListOperationCompleted;
        
        /// <remarks/>
        public event NetworkLogoSelectCompletedEventHandler NetworkLogoSelectCompleted;
        
        /// <remarks/>
        public event NetworkSelectCompletedEventHandler NetworkSelectCompleted;
        
        /// <remarks/>
        public event NetworkSelect1CompletedEventHandler NetworkSelect1Completed;
        
        /// <remarks/>
        public event NetworkSelect2CompletedEventHandler NetworkSelect2Completed;
        
        /// <remarks/>
        public event NetworkSelect_AuCompletedEventHandler NetworkSelect_AuCompleted;
        
        /// <remarks/>
        public event NetworkUpdateCompletedEventHandler NetworkUpdateCompleted;
        
        /// <remarks/>
        public event NetworkServiceProviderListCompletedEventHandler NetworkServiceProviderListCompleted;
        
        /// <remarks/>
        public event CreditTermListCompletedEventHandler CreditTermListCompleted;
        
        /// <remarks/>
        public event AcceleratorListCompletedEventHandler AcceleratorListCompleted;
        
        /// <remarks/>
        public event AcceleratorListForNetworkCompletedEventHandler AcceleratorListForNetworkCompleted;
        
        /// <remarks/>
        public event AcceleratorSaveCompletedEventHandler AcceleratorSaveCompleted;
        
        /// <remarks/>
        public event AcceleratorWithNetworkCompletedEventHandler AcceleratorWithNetworkCompleted;
        
        /// <remarks/>
        public event AcceleratorNameValidationCompletedEventHandler AcceleratorNameValidationCompleted;
        
        /// <remarks/>
        public event CreateProductInforDatasetCompletedEventHandler CreateProductInforDatasetCompleted;
        
        /// <remarks/>
        public event GetProductCompletedEventHandler GetProductCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetWorkflow", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetWorkflow(string strDealerCode) {
            // Blocks until the reply arrives or the proxy's Timeout runs out. The string must
            // equal this method's name, because the base class finds the method and its
            // SoapDocumentMethod attribute by reflection. A SOAP fault comes back as a thrown
            // SoapException.
            object[] results = this.Invoke("GetWorkflow", new object[] {
                        strDealerCode});
            // Element 0 holds the return value. This method has no out or ref parameters, so the
            // array holds nothing more.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetWorkflowAsync(string strDealerCode) {
            // With a null userState, the completion event cannot tell apart several GetWorkflow
            // calls that overlap.
            this.GetWorkflowAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetWorkflowAsync(string strDealerCode, object userState) {
            // The check makes the delegate be built once and reused. A fresh delegate on every
            // call would also work, but would allocate each time.
            if ((this.GetWorkflowOperationCompleted == null)) {
                this.GetWorkflowOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetWorkflowOperationCompleted);
            }
            // Returns at once. If a non-null userState is still held by an earlier pending call on
            // this proxy, the base class rejects the new call, so overlapping calls need distinct
            // state objects.
            this.InvokeAsync("GetWorkflow", new object[] {
                        strDealerCode}, this.GetWorkflowOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called through the AsyncOperation captured when InvokeAsync started, so it runs on the
        /// caller's synchronization context, for example the UI thread of a forms client.
        /// </summary>
        private void OnGetWorkflowOperationCompleted(object arg) {
            // With no handler attached, the result, any error and the cancellation flag are all
            // dropped, so handlers should be attached before calling GetWorkflowAsync.
            if ((this.GetWorkflowCompleted != null)) {
                // The base class always passes an InvokeCompletedEventArgs here, so the cast does
                // not fail.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the whole Results array, not just element 0, together with the error, the
                // cancellation flag and the caller's userState.
                this.GetWorkflowCompleted(this, new GetWorkflowCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WorkFlowSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WorkFlowSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet is written with its schema as a diffgram, so row states, original values
            // and deleted rows reach the service, not just current values.
            object[] results = this.Invoke("WorkFlowSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // This is a new DataSet built from the reply, not dsChanges. Any keys or values the
            // service set appear only here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void WorkFlowSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Passes null for userState, so overlapping WorkFlowSave calls cannot be told apart in
            // the event.
            this.WorkFlowSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void WorkFlowSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Same lazy creation as the other operations, keeping one delegate per operation.
            if ((this.WorkFlowSaveOperationCompleted == null)) {
                this.WorkFlowSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnWorkFlowSaveOperationCompleted);
            }
            this.InvokeAsync("WorkFlowSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.WorkFlowSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Without a handler, a failed save leaves no trace, and the caller cannot learn whether
        /// the changes were stored.
        /// </summary>
        private void OnWorkFlowSaveOperationCompleted(object arg) {
            if ((this.WorkFlowSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.WorkFlowSaveCompleted(this, new WorkFlowSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailSaleConnectionWizardLookupByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] RetailSaleConnectionWizardLookupByteList(string strDealerCode) {
            // The return value is marked base64Binary, so the reply element holds base64 text, not
            // a DataSet.
            object[] results = this.Invoke("RetailSaleConnectionWizardLookupByteList", new object[] {
                        strDealerCode});
            // The serializer has already decoded the base64 text, so the caller gets raw bytes
            // with no further decoding.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void RetailSaleConnectionWizardLookupByteListAsync(string strDealerCode) {
            this.RetailSaleConnectionWizardLookupByteListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void RetailSaleConnectionWizardLookupByteListAsync(string strDealerCode, object userState) {
            if ((this.RetailSaleConnectionWizardLookupByteListOperationCompleted == null)) {
                this.RetailSaleConnectionWizardLookupByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailSaleConnectionWizardLookupByteListOperationCompleted);
            }
            this.InvokeAsync("RetailSaleConnectionWizardLookupByteList", new object[] {
                        strDealerCode}, this.RetailSaleConnectionWizardLookupByteListOperationCompleted, userState);
        }
        
        private void OnRetailSaleConnectionWizardLookupByteListOperationCompleted(object arg) {
            if ((this.RetailSaleConnectionWizardLookupByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RetailSaleConnectionWizardLookupByteListCompleted(this, new RetailSaleConnectionWizardLookupByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] TrackableItemByteList(int SiteID, int LocationID, int ProductID, int ItemStatusID, string strDealerCode) {
            // Five values are bound by position, and four of them are ints. Swapping SiteID and
            // LocationID, for example, would compile and go out without any error.
            object[] results = this.Invoke("TrackableItemByteList", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        strDealerCode});
            // The bytes arrive already decoded from the base64Binary element.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void TrackableItemByteListAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, string strDealerCode) {
            // Forwards all five arguments unchanged and adds a null userState.
            this.TrackableItemByteListAsync(SiteID, LocationID, ProductID, ItemStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableItemByteListAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, string strDealerCode, object userState) {
            // Creates the TrackableItemByteList callback only on the first asynchronous call.
            if ((this.TrackableItemByteListOperationCompleted == null)) {
                this.TrackableItemByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemByteListOperationCompleted);
            }
            // The array must keep the same order as the blocking call's array, since InvokeAsync
            // binds it to the same method by position.
            this.InvokeAsync("TrackableItemByteList", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        strDealerCode}, this.TrackableItemByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TrackableItemByteListCompleted only when a handler is attached; otherwise the
        /// bytes are discarded.
        /// </summary>
        private void OnTrackableItemByteListOperationCompleted(object arg) {
            if ((this.TrackableItemByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemByteListCompleted(this, new TrackableItemByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderRetailSaveByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderRetailSaveByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bytChanges, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bytInvoiceChanges, bool bIsLayawaySale, bool bIsSaleReturn, int iLoginSiteID, int iLoginEmployeeID, int iWorkstationID, bool bSettleCreditNoteWithOutstandingCredit, int iOriginalSaleOrderIDForReturnSale, bool bCalculateStaffCommission, string strDealerCode) {
            // Eleven positional values. Both byte arrays are sent as base64Binary, and the four
            // bools and four ints can be swapped among themselves with no compile error. Keeping
            // bIsSaleReturn and iOriginalSaleOrderIDForReturnSale in their places matters, since a
            // swap changes what the service receives.
            object[] results = this.Invoke("SaleOrderRetailSaveByte", new object[] {
                        bytChanges,
                        bytInvoiceChanges,
                        bIsLayawaySale,
                        bIsSaleReturn,
                        iLoginSiteID,
                        iLoginEmployeeID,
                        iWorkstationID,
                        bSettleCreditNoteWithOutstandingCredit,
                        iOriginalSaleOrderIDForReturnSale,
                        bCalculateStaffCommission,
                        strDealerCode});
            // The reply is cast to DataSet even though the request carried byte arrays. The two
            // directions use different forms.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderRetailSaveByteAsync(byte[] bytChanges, byte[] bytInvoiceChanges, bool bIsLayawaySale, bool bIsSaleReturn, int iLoginSiteID, int iLoginEmployeeID, int iWorkstationID, bool bSettleCreditNoteWithOutstandingCredit, int iOriginalSaleOrderIDForReturnSale, bool bCalculateStaffCommission, string strDealerCode) {
            // Forwards all eleven arguments in the same order and adds a null userState.
            this.SaleOrderRetailSaveByteAsync(bytChanges, bytInvoiceChanges, bIsLayawaySale, bIsSaleReturn, iLoginSiteID, iLoginEmployeeID, iWorkstationID, bSettleCreditNoteWithOutstandingCredit, iOriginalSaleOrderIDForReturnSale, bCalculateStaffCommission, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderRetailSaveByteAsync(byte[] bytChanges, byte[] bytInvoiceChanges, bool bIsLayawaySale, bool bIsSaleReturn, int iLoginSiteID, int iLoginEmployeeID, int iWorkstationID, bool bSettleCreditNoteWithOutstandingCredit, int iOriginalSaleOrderIDForReturnSale, bool bCalculateStaffCommission, string strDealerCode, object userState) {
            // The shared delegate for this operation, built on the first asynchronous save.
            if ((this.SaleOrderRetailSaveByteOperationCompleted == null)) {
                this.SaleOrderRetailSaveByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderRetailSaveByteOperationCompleted);
            }
            // The order here must mirror the blocking method, because the base class reads this
            // array against SaleOrderRetailSaveByte's declared parameters.
            this.InvokeAsync("SaleOrderRetailSaveByte", new object[] {
                        bytChanges,
                        bytInvoiceChanges,
                        bIsLayawaySale,
                        bIsSaleReturn,
                        iLoginSiteID,
                        iLoginEmployeeID,
                        iWorkstationID,
                        bSettleCreditNoteWithOutstandingCredit,
                        iOriginalSaleOrderIDForReturnSale,
                        bCalculateStaffCommission,
                        strDealerCode}, this.SaleOrderRetailSaveByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Without a handler, an error from the sale save is lost along with its result.
        /// </summary>
        private void OnSaleOrderRetailSaveByteOperationCompleted(object arg) {
            if ((this.SaleOrderRetailSaveByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderRetailSaveByteCompleted(this, new SaleOrderRetailSaveByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitDataByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InitDataByteList(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            // EmployeeID, SiteID and ApplicationId are all ints bound by position, so their order
            // in this array must follow the signature.
            object[] results = this.Invoke("InitDataByteList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode});
            // Already-decoded bytes from the base64Binary return element.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void InitDataByteListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode) {
            // Passes null for userState.
            this.InitDataByteListAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InitDataByteListAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, object userState) {
            // Lazy creation of the InitDataByteList callback, kept for the proxy's lifetime.
            if ((this.InitDataByteListOperationCompleted == null)) {
                this.InitDataByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitDataByteListOperationCompleted);
            }
            // Starts the call and returns. The result arrives only through
            // InitDataByteListCompleted.
            this.InvokeAsync("InitDataByteList", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode}, this.InitDataByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the caller's context when the call ends, including on failure or cancellation.
        /// </summary>
        private void OnInitDataByteListOperationCompleted(object arg) {
            if ((this.InitDataByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through with the results, so a handler should
                // check them before using the bytes.
                this.InitDataByteListCompleted(this, new InitDataByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
