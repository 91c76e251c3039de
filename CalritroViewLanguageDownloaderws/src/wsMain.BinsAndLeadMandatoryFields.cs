namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Each callback field below is created on the first background call for its operation and
        /// then reused for every later call on this client instance. It stays null until then.
        /// </summary>
        private System.Threading.SendOrPostCallback ListCompanyWorkflowLookupOperationCompleted;

        private System.Threading.SendOrPostCallback ChannelSaleProcessUpdateOperationCompleted;

        private System.Threading.SendOrPostCallback CampaignSaveOperationCompleted;

        private System.Threading.SendOrPostCallback CampaignCodeListOperationCompleted;

        private System.Threading.SendOrPostCallback BinBulkListOperationCompleted;

        private System.Threading.SendOrPostCallback BinBulkListWithInstockQtyOperationCompleted;

        private System.Threading.SendOrPostCallback BinBulkListForDespatchOperationCompleted;

        private System.Threading.SendOrPostCallback BinBulkUpdateOperationCompleted;

        private System.Threading.SendOrPostCallback SuspendedReasonListOperationCompleted;

        private System.Threading.SendOrPostCallback SuspendedReasonUpdateOperationCompleted;

        private System.Threading.SendOrPostCallback LeadMandatoryFieldListOperationCompleted;

        private System.Threading.SendOrPostCallback LeadMandatoryFieldListAllOperationCompleted;

        private System.Threading.SendOrPostCallback GetCustomerMandatoryFieldsFromLeadOperationCompleted;

        private System.Threading.SendOrPostCallback LeadMandatoryFieldUpdateOperationCompleted;

        private System.Threading.SendOrPostCallback RegionListOperationCompleted;

        /// <remarks/>
        public event ListCompanyWorkflowLookupCompletedEventHandler ListCompanyWorkflowLookupCompleted;

        /// <remarks/>
        public event ChannelSaleProcessUpdateCompletedEventHandler ChannelSaleProcessUpdateCompleted;

        /// <remarks/>
        public event CampaignSaveCompletedEventHandler CampaignSaveCompleted;

        /// <remarks/>
        public event CampaignCodeListCompletedEventHandler CampaignCodeListCompleted;

        /// <remarks/>
        public event BinBulkListCompletedEventHandler BinBulkListCompleted;

        /// <remarks/>
        public event BinBulkListWithInstockQtyCompletedEventHandler BinBulkListWithInstockQtyCompleted;

        /// <remarks/>
        public event BinBulkListForDespatchCompletedEventHandler BinBulkListForDespatchCompleted;

        /// <remarks/>
        public event BinBulkUpdateCompletedEventHandler BinBulkUpdateCompleted;

        /// <remarks/>
        public event SuspendedReasonListCompletedEventHandler SuspendedReasonListCompleted;

        #if false // repeated: built from wsMain.CurrencyAndDepartmentEvents.cs
        /// <remarks/>
        public event SuspendedReasonUpdateCompletedEventHandler SuspendedReasonUpdateCompleted;

        /// <remarks/>
        public event LeadMandatoryFieldListCompletedEventHandler LeadMandatoryFieldListCompleted;

        /// <remarks/>
        public event LeadMandatoryFieldListAllCompletedEventHandler LeadMandatoryFieldListAllCompleted;

        /// <remarks/>
        public event GetCustomerMandatoryFieldsFromLeadCompletedEventHandler GetCustomerMandatoryFieldsFromLeadCompleted;

        /// <remarks/>
        public event LeadMandatoryFieldUpdateCompletedEventHandler LeadMandatoryFieldUpdateCompleted;

        /// <remarks/>
        public event RegionListCompletedEventHandler RegionListCompleted;
        #endif

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCompanyWorkflowLookup", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCompanyWorkflowLookup(string strDealerCode) {
            // The values go into the SOAP request in array order. If a parameter is added or
            // reordered, this array must follow the method signature, or the request will not
            // match the wrapped element the service expects.
            object[] results = this.Invoke("ListCompanyWorkflowLookup", new object[] {
                        strDealerCode});
            // Slot zero of the results holds the operation's return value. The cast passes a null
            // reply through as null, and it throws InvalidCastException if the reply is not a
            // DataSet. A SOAP fault is raised by Invoke as an exception before this line runs.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void ListCompanyWorkflowLookupAsync(string strDealerCode) {
            // This overload passes a null user state. Callers that need to tell overlapping calls
            // apart, or to cancel one through CancelAsync, should use the overload that takes a
            // state object.
            this.ListCompanyWorkflowLookupAsync(strDealerCode, null);
        }

        /// <remarks/>
        public void ListCompanyWorkflowLookupAsync(string strDealerCode, object userState) {
            // The callback is built lazily, so a client that only makes waiting calls never
            // allocates it. Later calls reuse the same delegate instead of creating a new one each
            // time.
            if ((this.ListCompanyWorkflowLookupOperationCompleted == null)) {
                this.ListCompanyWorkflowLookupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCompanyWorkflowLookupOperationCompleted);
            }
            // InvokeAsync returns at once. The reply, or any error, comes back later through the
            // callback, which the protocol posts to the synchronization context that was current
            // when this call was made. On a UI thread, that means handlers run back on that
            // thread.
            this.InvokeAsync("ListCompanyWorkflowLookup", new object[] {
                        strDealerCode}, this.ListCompanyWorkflowLookupOperationCompleted, userState);
        }

        /// <summary>
        /// This runs when the background call finishes, whether it succeeded, failed or was
        /// cancelled. The argument is always the protocol's InvokeCompletedEventArgs, which is why
        /// the cast below is made without a check.
        /// </summary>
        private void OnListCompanyWorkflowLookupOperationCompleted(object arg) {
            // With no subscriber, the result and any error of the call are dropped without notice.
            // A background call therefore only makes sense after a handler has been attached.
            if ((this.ListCompanyWorkflowLookupCompleted != null)) {
                // This cast relies on the protocol always completing with
                // InvokeCompletedEventArgs. A different argument type here would throw inside the
                // posted callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed on unchanged. A failed call
                // reaches the handler through Error instead of being thrown to the caller.
                this.ListCompanyWorkflowLookupCompleted(this, new ListCompanyWorkflowLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChannelSaleProcessUpdate", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ChannelSaleProcessUpdate(System.Data.DataSet ds, string strDealerCode) {
            // The DataSet is serialized as the first element and the dealer code as the second.
            // This order has to match the service's parameter order.
            object[] results = this.Invoke("ChannelSaleProcessUpdate", new object[] {
                        ds,
                        strDealerCode});
            // The returned DataSet is the service's reply. It is a separate object from the ds
            // argument, so the caller's set is not updated by this call.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void ChannelSaleProcessUpdateAsync(System.Data.DataSet ds, string strDealerCode) {
            // This forwards with a null user state.
            this.ChannelSaleProcessUpdateAsync(ds, strDealerCode, null);
        }

        /// <remarks/>
        public void ChannelSaleProcessUpdateAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // The callback is created once per client instance and reused.
            if ((this.ChannelSaleProcessUpdateOperationCompleted == null)) {
                this.ChannelSaleProcessUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnChannelSaleProcessUpdateOperationCompleted);
            }
            // Completion arrives through OnChannelSaleProcessUpdateOperationCompleted, not through
            // a return value.
            this.InvokeAsync("ChannelSaleProcessUpdate", new object[] {
                        ds,
                        strDealerCode}, this.ChannelSaleProcessUpdateOperationCompleted, userState);
        }

        private void OnChannelSaleProcessUpdateOperationCompleted(object arg) {
            // Without a subscriber, the outcome of the save is lost, including any error.
            if ((this.ChannelSaleProcessUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ChannelSaleProcessUpdateCompleted(this, new ChannelSaleProcessUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignSave", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized in full as sent. Whatever rows and row states it holds at
            // call time are what the service receives.
            object[] results = this.Invoke("CampaignSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply is cast to DataSet. A null reply stays null.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void CampaignSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CampaignSaveAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void CampaignSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.CampaignSaveOperationCompleted == null)) {
                this.CampaignSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignSaveOperationCompleted);
            }
            // Any error from the background save is reported only through CampaignSaveCompleted.
            this.InvokeAsync("CampaignSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CampaignSaveOperationCompleted, userState);
        }

        private void OnCampaignSaveOperationCompleted(object arg) {
            // Without a handler, the outcome of the save cannot be seen.
            if ((this.CampaignSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignSaveCompleted(this, new CampaignSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignCodeList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignCodeList(int CampaignCodeID, string strDealerCode) {
            // The int is sent first and the dealer code second. The service binds them by element
            // name inside the wrapped request, so the names in the signature matter as well as the
            // order.
            object[] results = this.Invoke("CampaignCodeList", new object[] {
                        CampaignCodeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void CampaignCodeListAsync(int CampaignCodeID, string strDealerCode) {
            this.CampaignCodeListAsync(CampaignCodeID, strDealerCode, null);
        }

        /// <remarks/>
        public void CampaignCodeListAsync(int CampaignCodeID, string strDealerCode, object userState) {
            if ((this.CampaignCodeListOperationCompleted == null)) {
                this.CampaignCodeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignCodeListOperationCompleted);
            }
            // The arguments are taken at call time, and the request is sent in the background.
            this.InvokeAsync("CampaignCodeList", new object[] {
                        CampaignCodeID,
                        strDealerCode}, this.CampaignCodeListOperationCompleted, userState);
        }

        private void OnCampaignCodeListOperationCompleted(object arg) {
            if ((this.CampaignCodeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignCodeListCompleted(this, new CampaignCodeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BinBulkList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BinBulkList(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, string strDealerCode) {
            // The five values are sent in exactly this order. Changing the order of the int
            // parameters would not cause a compile error, but it would send IDs to the wrong
            // elements.
            object[] results = this.Invoke("BinBulkList", new object[] {
                        ContainerID,
                        LocationID,
                        ContainerTypeID,
                        SiteID,
                        strDealerCode});
            // The reply is cast to DataSet. This throws if the service returns another type.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void BinBulkListAsync(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, string strDealerCode) {
            this.BinBulkListAsync(ContainerID, LocationID, ContainerTypeID, SiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void BinBulkListAsync(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, string strDealerCode, object userState) {
            if ((this.BinBulkListOperationCompleted == null)) {
                this.BinBulkListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBinBulkListOperationCompleted);
            }
            // The order here must stay the same as in the waiting BinBulkList call, because both
            // describe the same SOAP operation.
            this.InvokeAsync("BinBulkList", new object[] {
                        ContainerID,
                        LocationID,
                        ContainerTypeID,
                        SiteID,
                        strDealerCode}, this.BinBulkListOperationCompleted, userState);
        }

        private void OnBinBulkListOperationCompleted(object arg) {
            if ((this.BinBulkListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BinBulkListCompleted(this, new BinBulkListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BinBulkListWithInstockQty", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BinBulkListWithInstockQty(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, int ProductID, string strDealerCode) {
            // ProductID sits between SiteID and the dealer code. Callers that pass values by
            // position must keep that slot.
            object[] results = this.Invoke("BinBulkListWithInstockQty", new object[] {
                        ContainerID,
                        LocationID,
                        ContainerTypeID,
                        SiteID,
                        ProductID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void BinBulkListWithInstockQtyAsync(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, int ProductID, string strDealerCode) {
            this.BinBulkListWithInstockQtyAsync(ContainerID, LocationID, ContainerTypeID, SiteID, ProductID, strDealerCode, null);
        }

        /// <remarks/>
        public void BinBulkListWithInstockQtyAsync(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, int ProductID, string strDealerCode, object userState) {
            if ((this.BinBulkListWithInstockQtyOperationCompleted == null)) {
                this.BinBulkListWithInstockQtyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBinBulkListWithInstockQtyOperationCompleted);
            }
            // The argument order must match the waiting BinBulkListWithInstockQty call.
            this.InvokeAsync("BinBulkListWithInstockQty", new object[] {
                        ContainerID,
                        LocationID,
                        ContainerTypeID,
                        SiteID,
                        ProductID,
                        strDealerCode}, this.BinBulkListWithInstockQtyOperationCompleted, userState);
        }

        private void OnBinBulkListWithInstockQtyOperationCompleted(object arg) {
            if ((this.BinBulkListWithInstockQtyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BinBulkListWithInstockQtyCompleted(this, new BinBulkListWithInstockQtyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BinBulkListForDespatch", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BinBulkListForDespatch(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, int SaleORderID, string strDealerCode) {
            // SaleORderID takes the same fifth slot that ProductID takes in
            // BinBulkListWithInstockQty. Because both are ints, passing one in place of the other
            // compiles without complaint.
            object[] results = this.Invoke("BinBulkListForDespatch", new object[] {
                        ContainerID,
                        LocationID,
                        ContainerTypeID,
                        SiteID,
                        SaleORderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void BinBulkListForDespatchAsync(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, int SaleORderID, string strDealerCode) {
            this.BinBulkListForDespatchAsync(ContainerID, LocationID, ContainerTypeID, SiteID, SaleORderID, strDealerCode, null);
        }

        /// <remarks/>
        public void BinBulkListForDespatchAsync(int ContainerID, int LocationID, int ContainerTypeID, int SiteID, int SaleORderID, string strDealerCode, object userState) {
            if ((this.BinBulkListForDespatchOperationCompleted == null)) {
                this.BinBulkListForDespatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBinBulkListForDespatchOperationCompleted);
            }
            // The argument order must match the waiting BinBulkListForDespatch call.
            this.InvokeAsync("BinBulkListForDespatch", new object[] {
                        ContainerID,
                        LocationID,
                        ContainerTypeID,
                        SiteID,
                        SaleORderID,
                        strDealerCode}, this.BinBulkListForDespatchOperationCompleted, userState);
        }

        private void OnBinBulkListForDespatchOperationCompleted(object arg) {
            if ((this.BinBulkListForDespatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BinBulkListForDespatchCompleted(this, new BinBulkListForDespatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BinBulkUpdate", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BinBulkUpdate(System.Data.DataSet ds, string strDealerCode) {
            // The DataSet is sent first and the dealer code second. The reply is a new DataSet,
            // not the one that was passed in.
            object[] results = this.Invoke("BinBulkUpdate", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void BinBulkUpdateAsync(System.Data.DataSet ds, string strDealerCode) {
            this.BinBulkUpdateAsync(ds, strDealerCode, null);
        }

        /// <remarks/>
        public void BinBulkUpdateAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.BinBulkUpdateOperationCompleted == null)) {
                this.BinBulkUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBinBulkUpdateOperationCompleted);
            }
            // Errors from this update are reported only through BinBulkUpdateCompleted.
            this.InvokeAsync("BinBulkUpdate", new object[] {
                        ds,
                        strDealerCode}, this.BinBulkUpdateOperationCompleted, userState);
        }

        private void OnBinBulkUpdateOperationCompleted(object arg) {
            if ((this.BinBulkUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BinBulkUpdateCompleted(this, new BinBulkUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SuspendedReasonList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SuspendedReasonList(int SuspendedReasonID, string Name, string strDealerCode) {
            // Name may be null. It is then serialized as an absent or nil element, and how that
            // filters is decided by the service.
            object[] results = this.Invoke("SuspendedReasonList", new object[] {
                        SuspendedReasonID,
                        Name,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SuspendedReasonListAsync(int SuspendedReasonID, string Name, string strDealerCode) {
            this.SuspendedReasonListAsync(SuspendedReasonID, Name, strDealerCode, null);
        }

        /// <remarks/>
        public void SuspendedReasonListAsync(int SuspendedReasonID, string Name, string strDealerCode, object userState) {
            if ((this.SuspendedReasonListOperationCompleted == null)) {
                this.SuspendedReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSuspendedReasonListOperationCompleted);
            }
            // The argument order must match the waiting SuspendedReasonList call.
            this.InvokeAsync("SuspendedReasonList", new object[] {
                        SuspendedReasonID,
                        Name,
                        strDealerCode}, this.SuspendedReasonListOperationCompleted, userState);
        }

        private void OnSuspendedReasonListOperationCompleted(object arg) {
            if ((this.SuspendedReasonListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SuspendedReasonListCompleted(this, new SuspendedReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SuspendedReasonUpdate", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SuspendedReasonUpdate(System.Data.DataSet ds, string strDealerCode) {
            // The ds argument is serialized as it is at call time. Later edits to it do not reach
            // the service.
            object[] results = this.Invoke("SuspendedReasonUpdate", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SuspendedReasonUpdateAsync(System.Data.DataSet ds, string strDealerCode) {
            this.SuspendedReasonUpdateAsync(ds, strDealerCode, null);
        }

        /// <remarks/>
        public void SuspendedReasonUpdateAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.SuspendedReasonUpdateOperationCompleted == null)) {
                this.SuspendedReasonUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSuspendedReasonUpdateOperationCompleted);
            }
            // Errors from this update are reported only through SuspendedReasonUpdateCompleted.
            this.InvokeAsync("SuspendedReasonUpdate", new object[] {
                        ds,
                        strDealerCode}, this.SuspendedReasonUpdateOperationCompleted, userState);
        }

        private void OnSuspendedReasonUpdateOperationCompleted(object arg) {
            if ((this.SuspendedReasonUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SuspendedReasonUpdateCompleted(this, new SuspendedReasonUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadMandatoryFieldList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadMandatoryFieldList(int LeadMandatoryFieldID, string FieldName, bool bMandatory, string strDealerCode) {
            // bMandatory is always sent, because a bool cannot be left out. The service therefore
            // always receives a true or false value for it.
            object[] results = this.Invoke("LeadMandatoryFieldList", new object[] {
                        LeadMandatoryFieldID,
                        FieldName,
                        bMandatory,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void LeadMandatoryFieldListAsync(int LeadMandatoryFieldID, string FieldName, bool bMandatory, string strDealerCode) {
            this.LeadMandatoryFieldListAsync(LeadMandatoryFieldID, FieldName, bMandatory, strDealerCode, null);
        }

        /// <remarks/>
        public void LeadMandatoryFieldListAsync(int LeadMandatoryFieldID, string FieldName, bool bMandatory, string strDealerCode, object userState) {
            if ((this.LeadMandatoryFieldListOperationCompleted == null)) {
                this.LeadMandatoryFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadMandatoryFieldListOperationCompleted);
            }
            // The argument order must match the waiting LeadMandatoryFieldList call.
            this.InvokeAsync("LeadMandatoryFieldList", new object[] {
                        LeadMandatoryFieldID,
                        FieldName,
                        bMandatory,
                        strDealerCode}, this.LeadMandatoryFieldListOperationCompleted, userState);
        }

        private void OnLeadMandatoryFieldListOperationCompleted(object arg) {
            if ((this.LeadMandatoryFieldListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadMandatoryFieldListCompleted(this, new LeadMandatoryFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadMandatoryFieldListAll", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadMandatoryFieldListAll(string strDealerCode) {
            // Only the dealer code is sent. The operation takes no filter values.
            object[] results = this.Invoke("LeadMandatoryFieldListAll", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void LeadMandatoryFieldListAllAsync(string strDealerCode) {
            this.LeadMandatoryFieldListAllAsync(strDealerCode, null);
        }

        /// <remarks/>
        public void LeadMandatoryFieldListAllAsync(string strDealerCode, object userState) {
            if ((this.LeadMandatoryFieldListAllOperationCompleted == null)) {
                this.LeadMandatoryFieldListAllOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadMandatoryFieldListAllOperationCompleted);
            }
            this.InvokeAsync("LeadMandatoryFieldListAll", new object[] {
                        strDealerCode}, this.LeadMandatoryFieldListAllOperationCompleted, userState);
        }

        private void OnLeadMandatoryFieldListAllOperationCompleted(object arg) {
            if ((this.LeadMandatoryFieldListAllCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadMandatoryFieldListAllCompleted(this, new LeadMandatoryFieldListAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetCustomerMandatoryFieldsFromLead", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetCustomerMandatoryFieldsFromLead(int LeadID, string strDealerCode) {
            // LeadID is sent as a plain int, so a value of zero is still transmitted.
            object[] results = this.Invoke("GetCustomerMandatoryFieldsFromLead", new object[] {
                        LeadID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void GetCustomerMandatoryFieldsFromLeadAsync(int LeadID, string strDealerCode) {
            this.GetCustomerMandatoryFieldsFromLeadAsync(LeadID, strDealerCode, null);
        }

        /// <remarks/>
        public void GetCustomerMandatoryFieldsFromLeadAsync(int LeadID, string strDealerCode, object userState) {
            if ((this.GetCustomerMandatoryFieldsFromLeadOperationCompleted == null)) {
                this.GetCustomerMandatoryFieldsFromLeadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCustomerMandatoryFieldsFromLeadOperationCompleted);
            }
            // The argument order must match the waiting GetCustomerMandatoryFieldsFromLead call.
            this.InvokeAsync("GetCustomerMandatoryFieldsFromLead", new object[] {
                        LeadID,
                        strDealerCode}, this.GetCustomerMandatoryFieldsFromLeadOperationCompleted, userState);
        }

        private void OnGetCustomerMandatoryFieldsFromLeadOperationCompleted(object arg) {
            if ((this.GetCustomerMandatoryFieldsFromLeadCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetCustomerMandatoryFieldsFromLeadCompleted(this, new GetCustomerMandatoryFieldsFromLeadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadMandatoryFieldUpdate", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadMandatoryFieldUpdate(System.Data.DataSet ds, string strDealerCode) {
            // The DataSet is sent first and the dealer code second. The service's DataSet is
            // returned.
            object[] results = this.Invoke("LeadMandatoryFieldUpdate", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void LeadMandatoryFieldUpdateAsync(System.Data.DataSet ds, string strDealerCode) {
            this.LeadMandatoryFieldUpdateAsync(ds, strDealerCode, null);
        }

        /// <remarks/>
        public void LeadMandatoryFieldUpdateAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.LeadMandatoryFieldUpdateOperationCompleted == null)) {
                this.LeadMandatoryFieldUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadMandatoryFieldUpdateOperationCompleted);
            }
            // Errors from this update are reported only through LeadMandatoryFieldUpdateCompleted.
            this.InvokeAsync("LeadMandatoryFieldUpdate", new object[] {
                        ds,
                        strDealerCode}, this.LeadMandatoryFieldUpdateOperationCompleted, userState);
        }

        private void OnLeadMandatoryFieldUpdateOperationCompleted(object arg) {
            if ((this.LeadMandatoryFieldUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadMandatoryFieldUpdateCompleted(this, new LeadMandatoryFieldUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RegionList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RegionList(int iID, string strDealerCode) {
            // iID is sent first and the dealer code second, in the same order as the signature.
            object[] results = this.Invoke("RegionList", new object[] {
                        iID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void RegionListAsync(int iID, string strDealerCode) {
            this.RegionListAsync(iID, strDealerCode, null);
        }

        /// <remarks/>
        public void RegionListAsync(int iID, string strDealerCode, object userState) {
            if ((this.RegionListOperationCompleted == null)) {
                this.RegionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRegionListOperationCompleted);
            }
            // The argument order must match the waiting RegionList call.
            this.InvokeAsync("RegionList", new object[] {
                        iID,
                        strDealerCode}, this.RegionListOperationCompleted, userState);
        }

        private void OnRegionListOperationCompleted(object arg) {
            // Without a subscriber, the region list that was fetched is discarded.
            if ((this.RegionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RegionListCompleted(this, new RegionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
