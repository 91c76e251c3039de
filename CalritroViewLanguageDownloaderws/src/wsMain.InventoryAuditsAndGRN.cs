#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback CustomerDeliveryStatusTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PriceTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PriceTypeSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryAuditWithAuditDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryAuditListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryAuditDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveInventoryAuditOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveInventoryAuditDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveInventoryAuditWithAuditDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNBatchNumbersOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderGRNListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNSaveOperationCompleted;
        
        #if false // repeated: built from wsMain.LookupListEvents.cs
        /// <remarks/>
        public event CustomerDeliveryStatusTypeListCompletedEventHandler CustomerDeliveryStatusTypeListCompleted;
        
        /// <remarks/>
        public event PriceTypeListCompletedEventHandler PriceTypeListCompleted;
        
        /// <remarks/>
        public event PriceTypeSaveCompletedEventHandler PriceTypeSaveCompleted;
        
        /// <remarks/>
        public event InventoryAuditWithAuditDetailListCompletedEventHandler InventoryAuditWithAuditDetailListCompleted;
        
        /// <remarks/>
        public event InventoryAuditListCompletedEventHandler InventoryAuditListCompleted;
        
        /// <remarks/>
        public event InventoryAuditDetailListCompletedEventHandler InventoryAuditDetailListCompleted;
        #endif
        
        /// <remarks/>
        public event SaveInventoryAuditCompletedEventHandler SaveInventoryAuditCompleted;
        
        /// <remarks/>
        public event SaveInventoryAuditDetailCompletedEventHandler SaveInventoryAuditDetailCompleted;
        
        /// <remarks/>
        public event SaveInventoryAuditWithAuditDetailsCompletedEventHandler SaveInventoryAuditWithAuditDetailsCompleted;
        
        /// <remarks/>
        public event GRNBatchNumbersCompletedEventHandler GRNBatchNumbersCompleted;
        
        /// <remarks/>
        public event GRNStatusListCompletedEventHandler GRNStatusListCompleted;
        
        /// <remarks/>
        public event PurchaseOrderGRNListCompletedEventHandler PurchaseOrderGRNListCompleted;
        
        /// <remarks/>
        public event GRNListCompletedEventHandler GRNListCompleted;
        
        /// <remarks/>
        public event GRNSaveCompletedEventHandler GRNSaveCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerDeliveryStatusTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerDeliveryStatusTypeList(int CustomerDeliveryStatusTypeID, string strDealerCode) {
            object[] results = this.Invoke("CustomerDeliveryStatusTypeList", new object[] {
                        CustomerDeliveryStatusTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerDeliveryStatusTypeListAsync(int CustomerDeliveryStatusTypeID, string strDealerCode) {
            this.CustomerDeliveryStatusTypeListAsync(CustomerDeliveryStatusTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerDeliveryStatusTypeListAsync(int CustomerDeliveryStatusTypeID, string strDealerCode, object userState) {
            if ((this.CustomerDeliveryStatusTypeListOperationCompleted == null)) {
                this.CustomerDeliveryStatusTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerDeliveryStatusTypeListOperationCompleted);
            }
            this.InvokeAsync("CustomerDeliveryStatusTypeList", new object[] {
                        CustomerDeliveryStatusTypeID,
                        strDealerCode}, this.CustomerDeliveryStatusTypeListOperationCompleted, userState);
        }
        
        private void OnCustomerDeliveryStatusTypeListOperationCompleted(object arg) {
            if ((this.CustomerDeliveryStatusTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerDeliveryStatusTypeListCompletedEvent(this, new CustomerDeliveryStatusTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PriceTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PriceTypeList(int iPriceTypeID, string strDealerCode) {
            object[] results = this.Invoke("PriceTypeList", new object[] {
                        iPriceTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PriceTypeListAsync(int iPriceTypeID, string strDealerCode) {
            this.PriceTypeListAsync(iPriceTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PriceTypeListAsync(int iPriceTypeID, string strDealerCode, object userState) {
            if ((this.PriceTypeListOperationCompleted == null)) {
                this.PriceTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPriceTypeListOperationCompleted);
            }
            this.InvokeAsync("PriceTypeList", new object[] {
                        iPriceTypeID,
                        strDealerCode}, this.PriceTypeListOperationCompleted, userState);
        }
        
        private void OnPriceTypeListOperationCompleted(object arg) {
            if ((this.PriceTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PriceTypeListCompletedEvent(this, new PriceTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PriceTypeSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PriceTypeSave(System.Data.DataSet ds, string strDealerCode) {
            object[] results = this.Invoke("PriceTypeSave", new object[] {
                        ds,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PriceTypeSaveAsync(System.Data.DataSet ds, string strDealerCode) {
            this.PriceTypeSaveAsync(ds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PriceTypeSaveAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            if ((this.PriceTypeSaveOperationCompleted == null)) {
                this.PriceTypeSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPriceTypeSaveOperationCompleted);
            }
            this.InvokeAsync("PriceTypeSave", new object[] {
                        ds,
                        strDealerCode}, this.PriceTypeSaveOperationCompleted, userState);
        }
        
        private void OnPriceTypeSaveOperationCompleted(object arg) {
            if ((this.PriceTypeSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PriceTypeSaveCompletedEvent(this, new PriceTypeSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryAuditWithAuditDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryAuditWithAuditDetailList(int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode) {
            object[] results = this.Invoke("InventoryAuditWithAuditDetailList", new object[] {
                        iInventoryAuditID,
                        ObjectTypeID,
                        ObjectId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InventoryAuditWithAuditDetailListAsync(int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode) {
            this.InventoryAuditWithAuditDetailListAsync(iInventoryAuditID, ObjectTypeID, ObjectId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InventoryAuditWithAuditDetailListAsync(int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode, object userState) {
            if ((this.InventoryAuditWithAuditDetailListOperationCompleted == null)) {
                this.InventoryAuditWithAuditDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryAuditWithAuditDetailListOperationCompleted);
            }
            this.InvokeAsync("InventoryAuditWithAuditDetailList", new object[] {
                        iInventoryAuditID,
                        ObjectTypeID,
                        ObjectId,
                        strDealerCode}, this.InventoryAuditWithAuditDetailListOperationCompleted, userState);
        }
        
        private void OnInventoryAuditWithAuditDetailListOperationCompleted(object arg) {
            if ((this.InventoryAuditWithAuditDetailListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryAuditWithAuditDetailListCompletedEvent(this, new InventoryAuditWithAuditDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryAuditList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryAuditList(int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode) {
            object[] results = this.Invoke("InventoryAuditList", new object[] {
                        iInventoryAuditID,
                        ObjectTypeID,
                        ObjectId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InventoryAuditListAsync(int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode) {
            this.InventoryAuditListAsync(iInventoryAuditID, ObjectTypeID, ObjectId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InventoryAuditListAsync(int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode, object userState) {
            if ((this.InventoryAuditListOperationCompleted == null)) {
                this.InventoryAuditListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryAuditListOperationCompleted);
            }
            this.InvokeAsync("InventoryAuditList", new object[] {
                        iInventoryAuditID,
                        ObjectTypeID,
                        ObjectId,
                        strDealerCode}, this.InventoryAuditListOperationCompleted, userState);
        }
        
        private void OnInventoryAuditListOperationCompleted(object arg) {
            if ((this.InventoryAuditListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryAuditListCompletedEvent(this, new InventoryAuditListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryAuditDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryAuditDetailList(int iInventoryAuditID, int iInventoryAuditDetailID, string strDealerCode) {
            object[] results = this.Invoke("InventoryAuditDetailList", new object[] {
                        iInventoryAuditID,
                        iInventoryAuditDetailID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InventoryAuditDetailListAsync(int iInventoryAuditID, int iInventoryAuditDetailID, string strDealerCode) {
            this.InventoryAuditDetailListAsync(iInventoryAuditID, iInventoryAuditDetailID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InventoryAuditDetailListAsync(int iInventoryAuditID, int iInventoryAuditDetailID, string strDealerCode, object userState) {
            if ((this.InventoryAuditDetailListOperationCompleted == null)) {
                this.InventoryAuditDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryAuditDetailListOperationCompleted);
            }
            this.InvokeAsync("InventoryAuditDetailList", new object[] {
                        iInventoryAuditID,
                        iInventoryAuditDetailID,
                        strDealerCode}, this.InventoryAuditDetailListOperationCompleted, userState);
        }
        
        private void OnInventoryAuditDetailListOperationCompleted(object arg) {
            if ((this.InventoryAuditDetailListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryAuditDetailListCompletedEvent(this, new InventoryAuditDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveInventoryAudit", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveInventoryAudit(System.Data.DataSet DSChanges, string strDealerCode) {
            object[] results = this.Invoke("SaveInventoryAudit", new object[] {
                        DSChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveInventoryAuditAsync(System.Data.DataSet DSChanges, string strDealerCode) {
            this.SaveInventoryAuditAsync(DSChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveInventoryAuditAsync(System.Data.DataSet DSChanges, string strDealerCode, object userState) {
            if ((this.SaveInventoryAuditOperationCompleted == null)) {
                this.SaveInventoryAuditOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveInventoryAuditOperationCompleted);
            }
            this.InvokeAsync("SaveInventoryAudit", new object[] {
                        DSChanges,
                        strDealerCode}, this.SaveInventoryAuditOperationCompleted, userState);
        }
        
        private void OnSaveInventoryAuditOperationCompleted(object arg) {
            if ((this.SaveInventoryAuditCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveInventoryAuditCompleted(this, new SaveInventoryAuditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveInventoryAuditDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveInventoryAuditDetail(System.Data.DataSet DSChanges, int iInventoryAuditID, string strDealerCode) {
            object[] results = this.Invoke("SaveInventoryAuditDetail", new object[] {
                        DSChanges,
                        iInventoryAuditID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveInventoryAuditDetailAsync(System.Data.DataSet DSChanges, int iInventoryAuditID, string strDealerCode) {
            this.SaveInventoryAuditDetailAsync(DSChanges, iInventoryAuditID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveInventoryAuditDetailAsync(System.Data.DataSet DSChanges, int iInventoryAuditID, string strDealerCode, object userState) {
            if ((this.SaveInventoryAuditDetailOperationCompleted == null)) {
                this.SaveInventoryAuditDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveInventoryAuditDetailOperationCompleted);
            }
            this.InvokeAsync("SaveInventoryAuditDetail", new object[] {
                        DSChanges,
                        iInventoryAuditID,
                        strDealerCode}, this.SaveInventoryAuditDetailOperationCompleted, userState);
        }
        
        private void OnSaveInventoryAuditDetailOperationCompleted(object arg) {
            if ((this.SaveInventoryAuditDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveInventoryAuditDetailCompleted(this, new SaveInventoryAuditDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveInventoryAuditWithAuditDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveInventoryAuditWithAuditDetails(System.Data.DataSet DSChanges, int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode) {
            object[] results = this.Invoke("SaveInventoryAuditWithAuditDetails", new object[] {
                        DSChanges,
                        iInventoryAuditID,
                        ObjectTypeID,
                        ObjectId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveInventoryAuditWithAuditDetailsAsync(System.Data.DataSet DSChanges, int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode) {
            this.SaveInventoryAuditWithAuditDetailsAsync(DSChanges, iInventoryAuditID, ObjectTypeID, ObjectId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveInventoryAuditWithAuditDetailsAsync(System.Data.DataSet DSChanges, int iInventoryAuditID, int ObjectTypeID, int ObjectId, string strDealerCode, object userState) {
            if ((this.SaveInventoryAuditWithAuditDetailsOperationCompleted == null)) {
                this.SaveInventoryAuditWithAuditDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveInventoryAuditWithAuditDetailsOperationCompleted);
            }
            this.InvokeAsync("SaveInventoryAuditWithAuditDetails", new object[] {
                        DSChanges,
                        iInventoryAuditID,
                        ObjectTypeID,
                        ObjectId,
                        strDealerCode}, this.SaveInventoryAuditWithAuditDetailsOperationCompleted, userState);
        }
        
        private void OnSaveInventoryAuditWithAuditDetailsOperationCompleted(object arg) {
            if ((this.SaveInventoryAuditWithAuditDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveInventoryAuditWithAuditDetailsCompleted(this, new SaveInventoryAuditWithAuditDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNBatchNumbers", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNBatchNumbers(int iGRNID, string strDealerCode) {
            object[] results = this.Invoke("GRNBatchNumbers", new object[] {
                        iGRNID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GRNBatchNumbersAsync(int iGRNID, string strDealerCode) {
            this.GRNBatchNumbersAsync(iGRNID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GRNBatchNumbersAsync(int iGRNID, string strDealerCode, object userState) {
            if ((this.GRNBatchNumbersOperationCompleted == null)) {
                this.GRNBatchNumbersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNBatchNumbersOperationCompleted);
            }
            this.InvokeAsync("GRNBatchNumbers", new object[] {
                        iGRNID,
                        strDealerCode}, this.GRNBatchNumbersOperationCompleted, userState);
        }
        
        private void OnGRNBatchNumbersOperationCompleted(object arg) {
            if ((this.GRNBatchNumbersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNBatchNumbersCompleted(this, new GRNBatchNumbersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNStatusList(string strDealerCode) {
            object[] results = this.Invoke("GRNStatusList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GRNStatusListAsync(string strDealerCode) {
            this.GRNStatusListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void GRNStatusListAsync(string strDealerCode, object userState) {
            if ((this.GRNStatusListOperationCompleted == null)) {
                this.GRNStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNStatusListOperationCompleted);
            }
            this.InvokeAsync("GRNStatusList", new object[] {
                        strDealerCode}, this.GRNStatusListOperationCompleted, userState);
        }
        
        private void OnGRNStatusListOperationCompleted(object arg) {
            if ((this.GRNStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNStatusListCompleted(this, new GRNStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderGRNList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderGRNList(int PurchaseOrderID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderGRNList", new object[] {
                        PurchaseOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderGRNListAsync(int PurchaseOrderID, string strDealerCode) {
            this.PurchaseOrderGRNListAsync(PurchaseOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderGRNListAsync(int PurchaseOrderID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderGRNListOperationCompleted == null)) {
                this.PurchaseOrderGRNListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderGRNListOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderGRNList", new object[] {
                        PurchaseOrderID,
                        strDealerCode}, this.PurchaseOrderGRNListOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderGRNListOperationCompleted(object arg) {
            if ((this.PurchaseOrderGRNListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderGRNListCompleted(this, new PurchaseOrderGRNListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNList(int GRNID, string strDealerCode) {
            object[] results = this.Invoke("GRNList", new object[] {
                        GRNID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GRNListAsync(int GRNID, string strDealerCode) {
            this.GRNListAsync(GRNID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GRNListAsync(int GRNID, string strDealerCode, object userState) {
            if ((this.GRNListOperationCompleted == null)) {
                this.GRNListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNListOperationCompleted);
            }
            this.InvokeAsync("GRNList", new object[] {
                        GRNID,
                        strDealerCode}, this.GRNListOperationCompleted, userState);
        }
        
        private void OnGRNListOperationCompleted(object arg) {
            if ((this.GRNListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNListCompleted(this, new GRNListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNSave(System.Data.DataSet dsChanges, System.Data.DataSet dsReceivedGoods, System.Data.DataSet dsPurchaseOrder, ref string sTrackableError, string strDealerCode) {
            object[] results = this.Invoke("GRNSave", new object[] {
                        dsChanges,
                        dsReceivedGoods,
                        dsPurchaseOrder,
                        sTrackableError,
                        strDealerCode});
            sTrackableError = ((string)(results[1]));
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GRNSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsReceivedGoods, System.Data.DataSet dsPurchaseOrder, string sTrackableError, string strDealerCode) {
            this.GRNSaveAsync(dsChanges, dsReceivedGoods, dsPurchaseOrder, sTrackableError, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GRNSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsReceivedGoods, System.Data.DataSet dsPurchaseOrder, string sTrackableError, string strDealerCode, object userState) {
            if ((this.GRNSaveOperationCompleted == null)) {
                this.GRNSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNSaveOperationCompleted);
            }
            this.InvokeAsync("GRNSave", new object[] {
                        dsChanges,
                        dsReceivedGoods,
                        dsPurchaseOrder,
                        sTrackableError,
                        strDealerCode}, this.GRNSaveOperationCompleted, userState);
        }
        
        private void OnGRNSaveOperationCompleted(object arg) {
            if ((this.GRNSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNSaveCompleted(this, new GRNSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNSaveByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] GRNSaveByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] byteMergedData, System.Data.DataSet dsPurchaseOrder, ref string sTrackableError, string strDealerCode) {
            object[] results = this.Invoke("GRNSaveByte", new object[] {
                        byteMergedData,
                        dsPurchaseOrder,
                        sTrackableError,
                        strDealerCode});
            sTrackableError = ((string)(results[1]));
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void GRNSaveByteAsync(byte[] byteMergedData, System.Data.DataSet dsPurchaseOrder, string sTrackableError, string strDealerCode) {
            this.GRNSaveByteAsync(byteMergedData, dsPurchaseOrder, sTrackableError, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
