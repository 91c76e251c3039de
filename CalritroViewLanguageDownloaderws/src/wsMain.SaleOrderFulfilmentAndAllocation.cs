namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback SaleOrderDetailOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderConnectionListOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderConnectionListForReconciliationOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderSearchForPendingFulfilmentInvoiceOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderSearchForPendingFulfilmentInvoiceByteOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderSearchForFulfilmentInvoiceOperationCompleted;

        private System.Threading.SendOrPostCallback CommissionDiscrepancySummaryOperationCompleted;

        private System.Threading.SendOrPostCallback CommissionDiscrepancyAnalysisOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderDetailSaveUndoAllocationOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderDetailUpdateManualAllocationOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderDetailUpdateManualUndoAllocationOperationCompleted;

        private System.Threading.SendOrPostCallback SaleOrderCreditControlApprovedOperationCompleted;

        #if false // repeated: built from wsMain.SaleOrderApprovalEvents.cs
        public event SaleOrderDetailCompletedEventHandler SaleOrderDetailCompleted;

        public event SaleOrderConnectionListCompletedEventHandler SaleOrderConnectionListCompleted;

        public event SaleOrderConnectionListForReconciliationCompletedEventHandler SaleOrderConnectionListForReconciliationCompleted;

        public event SaleOrderSearchForPendingFulfilmentInvoiceCompletedEventHandler SaleOrderSearchForPendingFulfilmentInvoiceCompleted;

        public event SaleOrderSearchForPendingFulfilmentInvoiceByteCompletedEventHandler SaleOrderSearchForPendingFulfilmentInvoiceByteCompleted;

        public event SaleOrderSearchForFulfilmentInvoiceCompletedEventHandler SaleOrderSearchForFulfilmentInvoiceCompleted;

        public event CommissionDiscrepancySummaryCompletedEventHandler CommissionDiscrepancySummaryCompleted;

        public event CommissionDiscrepancyAnalysisCompletedEventHandler CommissionDiscrepancyAnalysisCompleted;

        public event SaleOrderDetailSaveUndoAllocationCompletedEventHandler SaleOrderDetailSaveUndoAllocationCompleted;

        public event SaleOrderDetailUpdateManualAllocationCompletedEventHandler SaleOrderDetailUpdateManualAllocationCompleted;

        public event SaleOrderDetailUpdateManualUndoAllocationCompletedEventHandler SaleOrderDetailUpdateManualUndoAllocationCompleted;

        public event SaleOrderCreditControlApprovedCompletedEventHandler SaleOrderCreditControlApprovedCompleted;
        #endif

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDetail(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intType, string strDealerCode, int intStatusID) {
            object[] results = this.Invoke("SaleOrderDetail", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intType,
                        strDealerCode,
                        intStatusID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderDetailAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intType, string strDealerCode, int intStatusID) {
            this.SaleOrderDetailAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, intType, strDealerCode, intStatusID, null);
        }
        
        public void SaleOrderDetailAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intType, string strDealerCode, int intStatusID, object userState) {
            if ((this.SaleOrderDetailOperationCompleted == null)) {
                this.SaleOrderDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailOperationCompleted);
            }
            this.InvokeAsync("SaleOrderDetail", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intType,
                        strDealerCode,
                        intStatusID}, this.SaleOrderDetailOperationCompleted, userState);
        }
        
        private void OnSaleOrderDetailOperationCompleted(object arg) {
            if ((this.SaleOrderDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDetailCompleted(this, new SaleOrderDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderConnectionList(int iSaleOrderID, int iConnectionID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderConnectionList", new object[] {
                        iSaleOrderID,
                        iConnectionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderConnectionListAsync(int iSaleOrderID, int iConnectionID, string strDealerCode) {
            this.SaleOrderConnectionListAsync(iSaleOrderID, iConnectionID, strDealerCode, null);
        }
        
        public void SaleOrderConnectionListAsync(int iSaleOrderID, int iConnectionID, string strDealerCode, object userState) {
            if ((this.SaleOrderConnectionListOperationCompleted == null)) {
                this.SaleOrderConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderConnectionListOperationCompleted);
            }
            this.InvokeAsync("SaleOrderConnectionList", new object[] {
                        iSaleOrderID,
                        iConnectionID,
                        strDealerCode}, this.SaleOrderConnectionListOperationCompleted, userState);
        }
        
        private void OnSaleOrderConnectionListOperationCompleted(object arg) {
            if ((this.SaleOrderConnectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderConnectionListCompleted(this, new SaleOrderConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderConnectionListForReconcilia" +
            "tion", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderConnectionListForReconciliation(int iSaleOrderID, int iConnectionID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderConnectionListForReconciliation", new object[] {
                        iSaleOrderID,
                        iConnectionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderConnectionListForReconciliationAsync(int iSaleOrderID, int iConnectionID, string strDealerCode) {
            this.SaleOrderConnectionListForReconciliationAsync(iSaleOrderID, iConnectionID, strDealerCode, null);
        }
        
        public void SaleOrderConnectionListForReconciliationAsync(int iSaleOrderID, int iConnectionID, string strDealerCode, object userState) {
            if ((this.SaleOrderConnectionListForReconciliationOperationCompleted == null)) {
                this.SaleOrderConnectionListForReconciliationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderConnectionListForReconciliationOperationCompleted);
            }
            this.InvokeAsync("SaleOrderConnectionListForReconciliation", new object[] {
                        iSaleOrderID,
                        iConnectionID,
                        strDealerCode}, this.SaleOrderConnectionListForReconciliationOperationCompleted, userState);
        }
        
        private void OnSaleOrderConnectionListForReconciliationOperationCompleted(object arg) {
            if ((this.SaleOrderConnectionListForReconciliationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderConnectionListForReconciliationCompleted(this, new SaleOrderConnectionListForReconciliationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForPendingFulfilmentI" +
            "nvoice", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForPendingFulfilmentInvoice(int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSearchForPendingFulfilmentInvoice", new object[] {
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderSearchForPendingFulfilmentInvoiceAsync(int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            this.SaleOrderSearchForPendingFulfilmentInvoiceAsync(iStockSiteID, LogedInEmployeeID, strDealerCode, null);
        }
        
        public void SaleOrderSearchForPendingFulfilmentInvoiceAsync(int iStockSiteID, int LogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.SaleOrderSearchForPendingFulfilmentInvoiceOperationCompleted == null)) {
                this.SaleOrderSearchForPendingFulfilmentInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForPendingFulfilmentInvoiceOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForPendingFulfilmentInvoice", new object[] {
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode}, this.SaleOrderSearchForPendingFulfilmentInvoiceOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForPendingFulfilmentInvoiceOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForPendingFulfilmentInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForPendingFulfilmentInvoiceCompleted(this, new SaleOrderSearchForPendingFulfilmentInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForPendingFulfilmentI" +
            "nvoiceByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchForPendingFulfilmentInvoiceByte(int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSearchForPendingFulfilmentInvoiceByte", new object[] {
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void SaleOrderSearchForPendingFulfilmentInvoiceByteAsync(int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            this.SaleOrderSearchForPendingFulfilmentInvoiceByteAsync(iStockSiteID, LogedInEmployeeID, strDealerCode, null);
        }
        
        public void SaleOrderSearchForPendingFulfilmentInvoiceByteAsync(int iStockSiteID, int LogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.SaleOrderSearchForPendingFulfilmentInvoiceByteOperationCompleted == null)) {
                this.SaleOrderSearchForPendingFulfilmentInvoiceByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForPendingFulfilmentInvoiceByteOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForPendingFulfilmentInvoiceByte", new object[] {
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode}, this.SaleOrderSearchForPendingFulfilmentInvoiceByteOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForPendingFulfilmentInvoiceByteOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForPendingFulfilmentInvoiceByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForPendingFulfilmentInvoiceByteCompleted(this, new SaleOrderSearchForPendingFulfilmentInvoiceByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForFulfilmentInvoice" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForFulfilmentInvoice(int iFulfilmentOrderID, int iStockSiteID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSearchForFulfilmentInvoice", new object[] {
                        iFulfilmentOrderID,
                        iStockSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderSearchForFulfilmentInvoiceAsync(int iFulfilmentOrderID, int iStockSiteID, string strDealerCode) {
            this.SaleOrderSearchForFulfilmentInvoiceAsync(iFulfilmentOrderID, iStockSiteID, strDealerCode, null);
        }
        
        public void SaleOrderSearchForFulfilmentInvoiceAsync(int iFulfilmentOrderID, int iStockSiteID, string strDealerCode, object userState) {
            if ((this.SaleOrderSearchForFulfilmentInvoiceOperationCompleted == null)) {
                this.SaleOrderSearchForFulfilmentInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForFulfilmentInvoiceOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForFulfilmentInvoice", new object[] {
                        iFulfilmentOrderID,
                        iStockSiteID,
                        strDealerCode}, this.SaleOrderSearchForFulfilmentInvoiceOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForFulfilmentInvoiceOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForFulfilmentInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForFulfilmentInvoiceCompleted(this, new SaleOrderSearchForFulfilmentInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionDiscrepancySummary", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionDiscrepancySummary(int iServiceProvider, int iNetworkID, int iChannelID, System.DateTime dFromDate, System.DateTime dToDate, string strDealerCode) {
            object[] results = this.Invoke("CommissionDiscrepancySummary", new object[] {
                        iServiceProvider,
                        iNetworkID,
                        iChannelID,
                        dFromDate,
                        dToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionDiscrepancySummaryAsync(int iServiceProvider, int iNetworkID, int iChannelID, System.DateTime dFromDate, System.DateTime dToDate, string strDealerCode) {
            this.CommissionDiscrepancySummaryAsync(iServiceProvider, iNetworkID, iChannelID, dFromDate, dToDate, strDealerCode, null);
        }
        
        public void CommissionDiscrepancySummaryAsync(int iServiceProvider, int iNetworkID, int iChannelID, System.DateTime dFromDate, System.DateTime dToDate, string strDealerCode, object userState) {
            if ((this.CommissionDiscrepancySummaryOperationCompleted == null)) {
                this.CommissionDiscrepancySummaryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionDiscrepancySummaryOperationCompleted);
            }
            this.InvokeAsync("CommissionDiscrepancySummary", new object[] {
                        iServiceProvider,
                        iNetworkID,
                        iChannelID,
                        dFromDate,
                        dToDate,
                        strDealerCode}, this.CommissionDiscrepancySummaryOperationCompleted, userState);
        }
        
        private void OnCommissionDiscrepancySummaryOperationCompleted(object arg) {
            if ((this.CommissionDiscrepancySummaryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionDiscrepancySummaryCompleted(this, new CommissionDiscrepancySummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionDiscrepancyAnalysis", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionDiscrepancyAnalysis(int iServiceProvider, int iNetworkID, int iChannelID, int iDealerID, string sConnectionType, string sDiscrepancyType, System.DateTime dFromDate, System.DateTime dToDate, string strDealerCode) {
            object[] results = this.Invoke("CommissionDiscrepancyAnalysis", new object[] {
                        iServiceProvider,
                        iNetworkID,
                        iChannelID,
                        iDealerID,
                        sConnectionType,
                        sDiscrepancyType,
                        dFromDate,
                        dToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionDiscrepancyAnalysisAsync(int iServiceProvider, int iNetworkID, int iChannelID, int iDealerID, string sConnectionType, string sDiscrepancyType, System.DateTime dFromDate, System.DateTime dToDate, string strDealerCode) {
            this.CommissionDiscrepancyAnalysisAsync(iServiceProvider, iNetworkID, iChannelID, iDealerID, sConnectionType, sDiscrepancyType, dFromDate, dToDate, strDealerCode, null);
        }
        
        public void CommissionDiscrepancyAnalysisAsync(int iServiceProvider, int iNetworkID, int iChannelID, int iDealerID, string sConnectionType, string sDiscrepancyType, System.DateTime dFromDate, System.DateTime dToDate, string strDealerCode, object userState) {
            if ((this.CommissionDiscrepancyAnalysisOperationCompleted == null)) {
                this.CommissionDiscrepancyAnalysisOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionDiscrepancyAnalysisOperationCompleted);
            }
            this.InvokeAsync("CommissionDiscrepancyAnalysis", new object[] {
                        iServiceProvider,
                        iNetworkID,
                        iChannelID,
                        iDealerID,
                        sConnectionType,
                        sDiscrepancyType,
                        dFromDate,
                        dToDate,
                        strDealerCode}, this.CommissionDiscrepancyAnalysisOperationCompleted, userState);
        }
        
        private void OnCommissionDiscrepancyAnalysisOperationCompleted(object arg) {
            if ((this.CommissionDiscrepancyAnalysisCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionDiscrepancyAnalysisCompleted(this, new CommissionDiscrepancyAnalysisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetailSaveUndoAllocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaleOrderDetailSaveUndoAllocation(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderDetailSaveUndoAllocation", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((int)(results[0]));
        }
        
        public void SaleOrderDetailSaveUndoAllocationAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaleOrderDetailSaveUndoAllocationAsync(dsChanges, strDealerCode, null);
        }
        
        public void SaleOrderDetailSaveUndoAllocationAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaleOrderDetailSaveUndoAllocationOperationCompleted == null)) {
                this.SaleOrderDetailSaveUndoAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailSaveUndoAllocationOperationCompleted);
            }
            this.InvokeAsync("SaleOrderDetailSaveUndoAllocation", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaleOrderDetailSaveUndoAllocationOperationCompleted, userState);
        }
        
        private void OnSaleOrderDetailSaveUndoAllocationOperationCompleted(object arg) {
            if ((this.SaleOrderDetailSaveUndoAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDetailSaveUndoAllocationCompleted(this, new SaleOrderDetailSaveUndoAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetailUpdateManualAllocatio" +
            "n", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SaleOrderDetailUpdateManualAllocation(string sSaleOrderID, int iSiteID, string strDealerCode) {
            this.Invoke("SaleOrderDetailUpdateManualAllocation", new object[] {
                        sSaleOrderID,
                        iSiteID,
                        strDealerCode});
        }
        
        public void SaleOrderDetailUpdateManualAllocationAsync(string sSaleOrderID, int iSiteID, string strDealerCode) {
            this.SaleOrderDetailUpdateManualAllocationAsync(sSaleOrderID, iSiteID, strDealerCode, null);
        }
        
        public void SaleOrderDetailUpdateManualAllocationAsync(string sSaleOrderID, int iSiteID, string strDealerCode, object userState) {
            if ((this.SaleOrderDetailUpdateManualAllocationOperationCompleted == null)) {
                this.SaleOrderDetailUpdateManualAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailUpdateManualAllocationOperationCompleted);
            }
            this.InvokeAsync("SaleOrderDetailUpdateManualAllocation", new object[] {
                        sSaleOrderID,
                        iSiteID,
                        strDealerCode}, this.SaleOrderDetailUpdateManualAllocationOperationCompleted, userState);
        }
        
        private void OnSaleOrderDetailUpdateManualAllocationOperationCompleted(object arg) {
            if ((this.SaleOrderDetailUpdateManualAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDetailUpdateManualAllocationCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetailUpdateManualUndoAllo" +
            "cation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SaleOrderDetailUpdateManualUndoAllocation(string sSaleOrderID, int iSiteID, bool bUndoPickListAllocated, string strDealerCode) {
            this.Invoke("SaleOrderDetailUpdateManualUndoAllocation", new object[] {
                        sSaleOrderID,
                        iSiteID,
                        bUndoPickListAllocated,
                        strDealerCode});
        }
        
        public void SaleOrderDetailUpdateManualUndoAllocationAsync(string sSaleOrderID, int iSiteID, bool bUndoPickListAllocated, string strDealerCode) {
            this.SaleOrderDetailUpdateManualUndoAllocationAsync(sSaleOrderID, iSiteID, bUndoPickListAllocated, strDealerCode, null);
        }
        
        public void SaleOrderDetailUpdateManualUndoAllocationAsync(string sSaleOrderID, int iSiteID, bool bUndoPickListAllocated, string strDealerCode, object userState) {
            if ((this.SaleOrderDetailUpdateManualUndoAllocationOperationCompleted == null)) {
                this.SaleOrderDetailUpdateManualUndoAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailUpdateManualUndoAllocationOperationCompleted);
            }
            this.InvokeAsync("SaleOrderDetailUpdateManualUndoAllocation", new object[] {
                        sSaleOrderID,
                        iSiteID,
                        bUndoPickListAllocated,
                        strDealerCode}, this.SaleOrderDetailUpdateManualUndoAllocationOperationCompleted, userState);
        }
        
        private void OnSaleOrderDetailUpdateManualUndoAllocationOperationCompleted(object arg) {
            if ((this.SaleOrderDetailUpdateManualUndoAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDetailUpdateManualUndoAllocationCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderCreditControlApproved", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderCreditControlApproved(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderCreditControlApproved", new object[] {
                        SOIDs,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        CountryID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SaleOrderCreditControlApprovedAsync(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, string strDealerCode) {
            this.SaleOrderCreditControlApprovedAsync(SOIDs, EmployeeID, SiteID, WorkStationID, CountryID, strDealerCode, null);
        }
        
        public void SaleOrderCreditControlApprovedAsync(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, string strDealerCode, object userState) {
            if ((this.SaleOrderCreditControlApprovedOperationCompleted == null)) {
                this.SaleOrderCreditControlApprovedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderCreditControlApprovedOperationCompleted);
            }
            this.InvokeAsync("SaleOrderCreditControlApproved", new object[] {
                        SOIDs,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        CountryID,
                        strDealerCode}, this.SaleOrderCreditControlApprovedOperationCompleted, userState);
        }
        
        private void OnSaleOrderCreditControlApprovedOperationCompleted(object arg) {
            if ((this.SaleOrderCreditControlApprovedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderCreditControlApprovedCompleted(this, new SaleOrderCreditControlApprovedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
