#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback SaleOrderSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSaveWithWorkstationOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSaveWithTransactionOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerReturnSaleOrderSaveWithTransactionOperationCompleted;
        
        private System.Threading.SendOrPostCallback UpdatePOReferenceOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderItemUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderRetailSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CancelSaleOrdersOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderCancelOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderCancelValidateOperationCompleted;
        
        private System.Threading.SendOrPostCallback CorrectSaleOrderStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleMatrixInitialDataListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleDealMatrixInitialDataListOperationCompleted;
        
        #if false // repeated: built from wsMain.SaleOrderSaveEvents.cs
        private SaleOrderSaveCompletedEventHandler SaleOrderSaveCompleted;

        private SaleOrderSaveWithWorkstationCompletedEventHandler SaleOrderSaveWithWorkstationCompleted;

        private SaleOrderSaveWithTransactionCompletedEventHandler SaleOrderSaveWithTransactionCompleted;

        private DealerReturnSaleOrderSaveWithTransactionCompletedEventHandler DealerReturnSaleOrderSaveWithTransactionCompleted;

        private UpdatePOReferenceCompletedEventHandler UpdatePOReferenceCompleted;

        private SaleOrderItemUpdateCompletedEventHandler SaleOrderItemUpdateCompleted;

        private SaleOrderRetailSaveCompletedEventHandler SaleOrderRetailSaveCompleted;

        private CancelSaleOrdersCompletedEventHandler CancelSaleOrdersCompleted;

        private SaleOrderCancelCompletedEventHandler SaleOrderCancelCompleted;

        private SaleOrderCancelValidateCompletedEventHandler SaleOrderCancelValidateCompleted;

        private CorrectSaleOrderStatusCompletedEventHandler CorrectSaleOrderStatusCompleted;

        private SaleMatrixInitialDataListCompletedEventHandler SaleMatrixInitialDataListCompleted;

        private SaleDealMatrixInitialDataListCompletedEventHandler SaleDealMatrixInitialDataListCompleted;
        #endif

        /// <remarks/>
        public void SaleOrderSaveAsync(System.Data.DataSet dsChanges, int SiteID, bool bCalculateStaffCommission, string strDealerCode, object userState) {
            if ((this.SaleOrderSaveOperationCompleted == null)) {
                this.SaleOrderSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSaveOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSave", new object[] {
                        dsChanges,
                        SiteID,
                        bCalculateStaffCommission,
                        strDealerCode}, this.SaleOrderSaveOperationCompleted, userState);
        }
        
        private void OnSaleOrderSaveOperationCompleted(object arg) {
            if ((this.SaleOrderSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSaveCompleted(this, new SaleOrderSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSaveWithWorkstation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSaveWithWorkstation(System.Data.DataSet dsChanges, int SiteID, int WorkstationID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSaveWithWorkstation", new object[] {
                        dsChanges,
                        SiteID,
                        WorkstationID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSaveWithWorkstationAsync(System.Data.DataSet dsChanges, int SiteID, int WorkstationID, string strDealerCode) {
            this.SaleOrderSaveWithWorkstationAsync(dsChanges, SiteID, WorkstationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSaveWithWorkstationAsync(System.Data.DataSet dsChanges, int SiteID, int WorkstationID, string strDealerCode, object userState) {
            if ((this.SaleOrderSaveWithWorkstationOperationCompleted == null)) {
                this.SaleOrderSaveWithWorkstationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSaveWithWorkstationOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSaveWithWorkstation", new object[] {
                        dsChanges,
                        SiteID,
                        WorkstationID,
                        strDealerCode}, this.SaleOrderSaveWithWorkstationOperationCompleted, userState);
        }
        
        private void OnSaleOrderSaveWithWorkstationOperationCompleted(object arg) {
            if ((this.SaleOrderSaveWithWorkstationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSaveWithWorkstationCompleted(this, new SaleOrderSaveWithWorkstationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSaveWithTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSaveWithTransaction(System.Data.DataSet dsChanges, int SiteID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSaveWithTransaction", new object[] {
                        dsChanges,
                        SiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSaveWithTransactionAsync(System.Data.DataSet dsChanges, int SiteID, string strDealerCode) {
            this.SaleOrderSaveWithTransactionAsync(dsChanges, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSaveWithTransactionAsync(System.Data.DataSet dsChanges, int SiteID, string strDealerCode, object userState) {
            if ((this.SaleOrderSaveWithTransactionOperationCompleted == null)) {
                this.SaleOrderSaveWithTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSaveWithTransactionOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSaveWithTransaction", new object[] {
                        dsChanges,
                        SiteID,
                        strDealerCode}, this.SaleOrderSaveWithTransactionOperationCompleted, userState);
        }
        
        private void OnSaleOrderSaveWithTransactionOperationCompleted(object arg) {
            if ((this.SaleOrderSaveWithTransactionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSaveWithTransactionCompleted(this, new SaleOrderSaveWithTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnSaleOrderSaveWithTransa" +
            "ction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DealerReturnSaleOrderSaveWithTransaction(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, bool CompleteOrder, bool GetInvoiceData, int WorkstationID, string strDealerCode) {
            object[] results = this.Invoke("DealerReturnSaleOrderSaveWithTransaction", new object[] {
                        dsChanges,
                        SiteID,
                        EmployeeID,
                        CompleteOrder,
                        GetInvoiceData,
                        WorkstationID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnSaleOrderSaveWithTransactionAsync(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, bool CompleteOrder, bool GetInvoiceData, int WorkstationID, string strDealerCode) {
            this.DealerReturnSaleOrderSaveWithTransactionAsync(dsChanges, SiteID, EmployeeID, CompleteOrder, GetInvoiceData, WorkstationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnSaleOrderSaveWithTransactionAsync(System.Data.DataSet dsChanges, int SiteID, int EmployeeID, bool CompleteOrder, bool GetInvoiceData, int WorkstationID, string strDealerCode, object userState) {
            if ((this.DealerReturnSaleOrderSaveWithTransactionOperationCompleted == null)) {
                this.DealerReturnSaleOrderSaveWithTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnSaleOrderSaveWithTransactionOperationCompleted);
            }
            this.InvokeAsync("DealerReturnSaleOrderSaveWithTransaction", new object[] {
                        dsChanges,
                        SiteID,
                        EmployeeID,
                        CompleteOrder,
                        GetInvoiceData,
                        WorkstationID,
                        strDealerCode}, this.DealerReturnSaleOrderSaveWithTransactionOperationCompleted, userState);
        }
        
        private void OnDealerReturnSaleOrderSaveWithTransactionOperationCompleted(object arg) {
            if ((this.DealerReturnSaleOrderSaveWithTransactionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnSaleOrderSaveWithTransactionCompleted(this, new DealerReturnSaleOrderSaveWithTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdatePOReference", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UpdatePOReference(int SaleOrderID, string POReference, int UpdatedEmployeeID, string DealerCode) {
            object[] results = this.Invoke("UpdatePOReference", new object[] {
                        SaleOrderID,
                        POReference,
                        UpdatedEmployeeID,
                        DealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void UpdatePOReferenceAsync(int SaleOrderID, string POReference, int UpdatedEmployeeID, string DealerCode) {
            this.UpdatePOReferenceAsync(SaleOrderID, POReference, UpdatedEmployeeID, DealerCode, null);
        }
        
        /// <remarks/>
        public void UpdatePOReferenceAsync(int SaleOrderID, string POReference, int UpdatedEmployeeID, string DealerCode, object userState) {
            if ((this.UpdatePOReferenceOperationCompleted == null)) {
                this.UpdatePOReferenceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdatePOReferenceOperationCompleted);
            }
            this.InvokeAsync("UpdatePOReference", new object[] {
                        SaleOrderID,
                        POReference,
                        UpdatedEmployeeID,
                        DealerCode}, this.UpdatePOReferenceOperationCompleted, userState);
        }
        
        private void OnUpdatePOReferenceOperationCompleted(object arg) {
            if ((this.UpdatePOReferenceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.UpdatePOReferenceCompleted(this, new UpdatePOReferenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderItemUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderItemUpdate(System.Data.DataSet dsChanges, int SiteID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderItemUpdate", new object[] {
                        dsChanges,
                        SiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderItemUpdateAsync(System.Data.DataSet dsChanges, int SiteID, string strDealerCode) {
            this.SaleOrderItemUpdateAsync(dsChanges, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderItemUpdateAsync(System.Data.DataSet dsChanges, int SiteID, string strDealerCode, object userState) {
            if ((this.SaleOrderItemUpdateOperationCompleted == null)) {
                this.SaleOrderItemUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderItemUpdateOperationCompleted);
            }
            this.InvokeAsync("SaleOrderItemUpdate", new object[] {
                        dsChanges,
                        SiteID,
                        strDealerCode}, this.SaleOrderItemUpdateOperationCompleted, userState);
        }
        
        private void OnSaleOrderItemUpdateOperationCompleted(object arg) {
            if ((this.SaleOrderItemUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderItemUpdateCompleted(this, new SaleOrderItemUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderRetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderRetailSave(System.Data.DataSet dsChanges, System.Data.DataSet dsInvoiceChanges, bool bIsLayawaySale, bool bIsSaleReturn, int iLoginSiteID, int iLoginEmployeeID, int iWorkstationID, bool bSettleCreditNoteWithOutstandingCredit, int iOriginalSaleOrderIDForReturnSale, bool bCalculateStaffCommission, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderRetailSave", new object[] {
                        dsChanges,
                        dsInvoiceChanges,
                        bIsLayawaySale,
                        bIsSaleReturn,
                        iLoginSiteID,
                        iLoginEmployeeID,
                        iWorkstationID,
                        bSettleCreditNoteWithOutstandingCredit,
                        iOriginalSaleOrderIDForReturnSale,
                        bCalculateStaffCommission,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderRetailSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsInvoiceChanges, bool bIsLayawaySale, bool bIsSaleReturn, int iLoginSiteID, int iLoginEmployeeID, int iWorkstationID, bool bSettleCreditNoteWithOutstandingCredit, int iOriginalSaleOrderIDForReturnSale, bool bCalculateStaffCommission, string strDealerCode) {
            this.SaleOrderRetailSaveAsync(dsChanges, dsInvoiceChanges, bIsLayawaySale, bIsSaleReturn, iLoginSiteID, iLoginEmployeeID, iWorkstationID, bSettleCreditNoteWithOutstandingCredit, iOriginalSaleOrderIDForReturnSale, bCalculateStaffCommission, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderRetailSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsInvoiceChanges, bool bIsLayawaySale, bool bIsSaleReturn, int iLoginSiteID, int iLoginEmployeeID, int iWorkstationID, bool bSettleCreditNoteWithOutstandingCredit, int iOriginalSaleOrderIDForReturnSale, bool bCalculateStaffCommission, string strDealerCode, object userState) {
            if ((this.SaleOrderRetailSaveOperationCompleted == null)) {
                this.SaleOrderRetailSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderRetailSaveOperationCompleted);
            }
            this.InvokeAsync("SaleOrderRetailSave", new object[] {
                        dsChanges,
                        dsInvoiceChanges,
                        bIsLayawaySale,
                        bIsSaleReturn,
                        iLoginSiteID,
                        iLoginEmployeeID,
                        iWorkstationID,
                        bSettleCreditNoteWithOutstandingCredit,
                        iOriginalSaleOrderIDForReturnSale,
                        bCalculateStaffCommission,
                        strDealerCode}, this.SaleOrderRetailSaveOperationCompleted, userState);
        }
        
        private void OnSaleOrderRetailSaveOperationCompleted(object arg) {
            if ((this.SaleOrderRetailSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderRetailSaveCompleted(this, new SaleOrderRetailSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CancelSaleOrders", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CancelSaleOrders(int[] SOIDs, int EmployeeID, System.DateTime dtUpdateDate, string strDealerCode) {
            object[] results = this.Invoke("CancelSaleOrders", new object[] {
                        SOIDs,
                        EmployeeID,
                        dtUpdateDate,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CancelSaleOrdersAsync(int[] SOIDs, int EmployeeID, System.DateTime dtUpdateDate, string strDealerCode) {
            this.CancelSaleOrdersAsync(SOIDs, EmployeeID, dtUpdateDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CancelSaleOrdersAsync(int[] SOIDs, int EmployeeID, System.DateTime dtUpdateDate, string strDealerCode, object userState) {
            if ((this.CancelSaleOrdersOperationCompleted == null)) {
                this.CancelSaleOrdersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCancelSaleOrdersOperationCompleted);
            }
            this.InvokeAsync("CancelSaleOrders", new object[] {
                        SOIDs,
                        EmployeeID,
                        dtUpdateDate,
                        strDealerCode}, this.CancelSaleOrdersOperationCompleted, userState);
        }
        
        private void OnCancelSaleOrdersOperationCompleted(object arg) {
            if ((this.CancelSaleOrdersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CancelSaleOrdersCompleted(this, new CancelSaleOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderCancel", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderCancel(int iSaleOrderID, System.DateTime dtUpdateDate, int iLoginEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderCancel", new object[] {
                        iSaleOrderID,
                        dtUpdateDate,
                        iLoginEmployeeID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderCancelAsync(int iSaleOrderID, System.DateTime dtUpdateDate, int iLoginEmployeeID, string strDealerCode) {
            this.SaleOrderCancelAsync(iSaleOrderID, dtUpdateDate, iLoginEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderCancelAsync(int iSaleOrderID, System.DateTime dtUpdateDate, int iLoginEmployeeID, string strDealerCode, object userState) {
            if ((this.SaleOrderCancelOperationCompleted == null)) {
                this.SaleOrderCancelOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderCancelOperationCompleted);
            }
            this.InvokeAsync("SaleOrderCancel", new object[] {
                        iSaleOrderID,
                        dtUpdateDate,
                        iLoginEmployeeID,
                        strDealerCode}, this.SaleOrderCancelOperationCompleted, userState);
        }
        
        private void OnSaleOrderCancelOperationCompleted(object arg) {
            if ((this.SaleOrderCancelCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderCancelCompleted(this, new SaleOrderCancelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderCancelValidate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderCancelValidate(int iSaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderCancelValidate", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderCancelValidateAsync(int iSaleOrderID, string strDealerCode) {
            this.SaleOrderCancelValidateAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderCancelValidateAsync(int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.SaleOrderCancelValidateOperationCompleted == null)) {
                this.SaleOrderCancelValidateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderCancelValidateOperationCompleted);
            }
            this.InvokeAsync("SaleOrderCancelValidate", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.SaleOrderCancelValidateOperationCompleted, userState);
        }
        
        private void OnSaleOrderCancelValidateOperationCompleted(object arg) {
            if ((this.SaleOrderCancelValidateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderCancelValidateCompleted(this, new SaleOrderCancelValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CorrectSaleOrderStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CorrectSaleOrderStatus(int iSaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("CorrectSaleOrderStatus", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CorrectSaleOrderStatusAsync(int iSaleOrderID, string strDealerCode) {
            this.CorrectSaleOrderStatusAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CorrectSaleOrderStatusAsync(int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.CorrectSaleOrderStatusOperationCompleted == null)) {
                this.CorrectSaleOrderStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCorrectSaleOrderStatusOperationCompleted);
            }
            this.InvokeAsync("CorrectSaleOrderStatus", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.CorrectSaleOrderStatusOperationCompleted, userState);
        }
        
        private void OnCorrectSaleOrderStatusOperationCompleted(object arg) {
            if ((this.CorrectSaleOrderStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CorrectSaleOrderStatusCompleted(this, new CorrectSaleOrderStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleMatrixInitialDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleMatrixInitialDataList(string strDealerCode) {
            object[] results = this.Invoke("SaleMatrixInitialDataList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleMatrixInitialDataListAsync(string strDealerCode) {
            this.SaleMatrixInitialDataListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleMatrixInitialDataListAsync(string strDealerCode, object userState) {
            if ((this.SaleMatrixInitialDataListOperationCompleted == null)) {
                this.SaleMatrixInitialDataListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleMatrixInitialDataListOperationCompleted);
            }
            this.InvokeAsync("SaleMatrixInitialDataList", new object[] {
                        strDealerCode}, this.SaleMatrixInitialDataListOperationCompleted, userState);
        }
        
        private void OnSaleMatrixInitialDataListOperationCompleted(object arg) {
            if ((this.SaleMatrixInitialDataListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleMatrixInitialDataListCompleted(this, new SaleMatrixInitialDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDealMatrixInitialDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleDealMatrixInitialDataList(int SiteID, string strDealerCode) {
            object[] results = this.Invoke("SaleDealMatrixInitialDataList", new object[] {
                        SiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleDealMatrixInitialDataListAsync(int SiteID, string strDealerCode) {
            this.SaleDealMatrixInitialDataListAsync(SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleDealMatrixInitialDataListAsync(int SiteID, string strDealerCode, object userState) {
            if ((this.SaleDealMatrixInitialDataListOperationCompleted == null)) {
                this.SaleDealMatrixInitialDataListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleDealMatrixInitialDataListOperationCompleted);
            }
            this.InvokeAsync("SaleDealMatrixInitialDataList", new object[] {
                        SiteID,
                        strDealerCode}, this.SaleDealMatrixInitialDataListOperationCompleted, userState);
        }
        
        private void OnSaleDealMatrixInitialDataListOperationCompleted(object arg) {
            if ((this.SaleDealMatrixInitialDataListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleDealMatrixInitialDataListCompleted(this, new SaleDealMatrixInitialDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleHandsetTariffMatrixList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleHandsetTariffMatrixList(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission) {
            object[] results = this.Invoke("SaleHandsetTariffMatrixList", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission});
            return ((System.Data.DataSet)(results[0]));
        }
    }
}

#pragma warning restore 1591
