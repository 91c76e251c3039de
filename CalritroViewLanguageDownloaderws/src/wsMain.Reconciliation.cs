namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        private System.Threading.SendOrPostCallback BackorderProductsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SuspendedConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationExpectedPaidOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationFullyPaidOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationMarkUnderPaidOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationConnectionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationPaymentElementDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationConnectionDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionReconciliationSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationPaymentAmtAdjustedOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationResolveDisputesOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationResolveUnrecognisedPaymentsOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationResolveUnrecognisedPaymentOperationCompleted;

        /// <remarks/>
        public event BackorderProductsListCompletedEventHandler BackorderProductsListCompleted;
        
        /// <remarks/>
        public event SuspendedConnectionListCompletedEventHandler SuspendedConnectionListCompleted;
        
        #if false // repeated: built from wsMain.ReconciliationEvents.cs
        /// <remarks/>
        public event ReconciliationExpectedPaidCompletedEventHandler ReconciliationExpectedPaidCompleted;
        
        /// <remarks/>
        public event ReconciliationFullyPaidCompletedEventHandler ReconciliationFullyPaidCompleted;
        
        /// <remarks/>
        public event ReconciliationMarkUnderPaidCompletedEventHandler ReconciliationMarkUnderPaidCompleted;
        
        /// <remarks/>
        public event ReconciliationConnectionListCompletedEventHandler ReconciliationConnectionListCompleted;
        
        /// <remarks/>
        public event ReconciliationPaymentElementDetailListCompletedEventHandler ReconciliationPaymentElementDetailListCompleted;
        
        /// <remarks/>
        public event ReconciliationConnectionDetailListCompletedEventHandler ReconciliationConnectionDetailListCompleted;
        
        /// <remarks/>
        public event CommissionReconciliationSaveCompletedEventHandler CommissionReconciliationSaveCompleted;
        
        /// <remarks/>
        public event ReconciliationPaymentAmtAdjustedCompletedEventHandler ReconciliationPaymentAmtAdjustedCompleted;
        
        /// <remarks/>
        public event ReconciliationResolveDisputesCompletedEventHandler ReconciliationResolveDisputesCompleted;
        
        /// <remarks/>
        public event ReconciliationResolveUnrecognisedPaymentsCompletedEventHandler ReconciliationResolveUnrecognisedPaymentsCompleted;
        
        /// <remarks/>
        public event ReconciliationResolveUnrecognisedPaymentCompletedEventHandler ReconciliationResolveUnrecognisedPaymentCompleted;
        #endif

        /// <remarks/>
        public void BackorderProductsListAsync(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode, object userState) {
            if ((this.BackorderProductsListOperationCompleted == null)) {
                this.BackorderProductsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBackorderProductsListOperationCompleted);
            }
            this.InvokeAsync("BackorderProductsList", new object[] {
                        SaleOrderRef,
                        Customer,
                        ChannelID,
                        PhoneNo,
                        ConnectionReferance,
                        strDealerCode}, this.BackorderProductsListOperationCompleted, userState);
        }
        
        private void OnBackorderProductsListOperationCompleted(object arg) {
            if ((this.BackorderProductsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BackorderProductsListCompleted(this, new BackorderProductsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SuspendedConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SuspendedConnectionList(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode) {
            object[] results = this.Invoke("SuspendedConnectionList", new object[] {
                        SaleOrderRef,
                        Customer,
                        ChannelID,
                        PhoneNo,
                        ConnectionReferance,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SuspendedConnectionListAsync(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode) {
            this.SuspendedConnectionListAsync(SaleOrderRef, Customer, ChannelID, PhoneNo, ConnectionReferance, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SuspendedConnectionListAsync(string SaleOrderRef, string Customer, int ChannelID, string PhoneNo, string ConnectionReferance, string strDealerCode, object userState) {
            if ((this.SuspendedConnectionListOperationCompleted == null)) {
                this.SuspendedConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSuspendedConnectionListOperationCompleted);
            }
            this.InvokeAsync("SuspendedConnectionList", new object[] {
                        SaleOrderRef,
                        Customer,
                        ChannelID,
                        PhoneNo,
                        ConnectionReferance,
                        strDealerCode}, this.SuspendedConnectionListOperationCompleted, userState);
        }
        
        private void OnSuspendedConnectionListOperationCompleted(object arg) {
            if ((this.SuspendedConnectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SuspendedConnectionListCompleted(this, new SuspendedConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationExpectedPaid", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationExpectedPaid(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationExpectedPaid", new object[] {
                        iConnectionIDs,
                        iCommissionStatementID,
                        sPaymentRef,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationExpectedPaidAsync(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            this.ReconciliationExpectedPaidAsync(iConnectionIDs, iCommissionStatementID, sPaymentRef, iCurrentEmployeeID, iServiceProviderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationExpectedPaidAsync(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode, object userState) {
            if ((this.ReconciliationExpectedPaidOperationCompleted == null)) {
                this.ReconciliationExpectedPaidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationExpectedPaidOperationCompleted);
            }
            this.InvokeAsync("ReconciliationExpectedPaid", new object[] {
                        iConnectionIDs,
                        iCommissionStatementID,
                        sPaymentRef,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode}, this.ReconciliationExpectedPaidOperationCompleted, userState);
        }
        
        private void OnReconciliationExpectedPaidOperationCompleted(object arg) {
            if ((this.ReconciliationExpectedPaidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationExpectedPaidCompleted(this, new ReconciliationExpectedPaidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationFullyPaid", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationFullyPaid(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationFullyPaid", new object[] {
                        iConnectionIDs,
                        iCommissionStatementID,
                        sPaymentRef,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationFullyPaidAsync(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            this.ReconciliationFullyPaidAsync(iConnectionIDs, iCommissionStatementID, sPaymentRef, iCurrentEmployeeID, iServiceProviderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationFullyPaidAsync(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode, object userState) {
            if ((this.ReconciliationFullyPaidOperationCompleted == null)) {
                this.ReconciliationFullyPaidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationFullyPaidOperationCompleted);
            }
            this.InvokeAsync("ReconciliationFullyPaid", new object[] {
                        iConnectionIDs,
                        iCommissionStatementID,
                        sPaymentRef,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode}, this.ReconciliationFullyPaidOperationCompleted, userState);
        }
        
        private void OnReconciliationFullyPaidOperationCompleted(object arg) {
            if ((this.ReconciliationFullyPaidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationFullyPaidCompleted(this, new ReconciliationFullyPaidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationMarkUnderPaid", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationMarkUnderPaid(int[] iConnectionIDs, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationMarkUnderPaid", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationMarkUnderPaidAsync(int[] iConnectionIDs, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            this.ReconciliationMarkUnderPaidAsync(iConnectionIDs, iCurrentEmployeeID, iServiceProviderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationMarkUnderPaidAsync(int[] iConnectionIDs, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode, object userState) {
            if ((this.ReconciliationMarkUnderPaidOperationCompleted == null)) {
                this.ReconciliationMarkUnderPaidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationMarkUnderPaidOperationCompleted);
            }
            this.InvokeAsync("ReconciliationMarkUnderPaid", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode}, this.ReconciliationMarkUnderPaidOperationCompleted, userState);
        }
        
        private void OnReconciliationMarkUnderPaidOperationCompleted(object arg) {
            if ((this.ReconciliationMarkUnderPaidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationMarkUnderPaidCompleted(this, new ReconciliationMarkUnderPaidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationConnectionList(int iConnectionID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationConnectionList", new object[] {
                        iConnectionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReconciliationConnectionListAsync(int iConnectionID, string strDealerCode) {
            this.ReconciliationConnectionListAsync(iConnectionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationConnectionListAsync(int iConnectionID, string strDealerCode, object userState) {
            if ((this.ReconciliationConnectionListOperationCompleted == null)) {
                this.ReconciliationConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationConnectionListOperationCompleted);
            }
            this.InvokeAsync("ReconciliationConnectionList", new object[] {
                        iConnectionID,
                        strDealerCode}, this.ReconciliationConnectionListOperationCompleted, userState);
        }
        
        private void OnReconciliationConnectionListOperationCompleted(object arg) {
            if ((this.ReconciliationConnectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationConnectionListCompleted(this, new ReconciliationConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationPaymentElementDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationPaymentElementDetailList(int iConnectionID, int iServiceProviderID, System.DateTime dCutOfDate, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationPaymentElementDetailList", new object[] {
                        iConnectionID,
                        iServiceProviderID,
                        dCutOfDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReconciliationPaymentElementDetailListAsync(int iConnectionID, int iServiceProviderID, System.DateTime dCutOfDate, string strDealerCode) {
            this.ReconciliationPaymentElementDetailListAsync(iConnectionID, iServiceProviderID, dCutOfDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationPaymentElementDetailListAsync(int iConnectionID, int iServiceProviderID, System.DateTime dCutOfDate, string strDealerCode, object userState) {
            if ((this.ReconciliationPaymentElementDetailListOperationCompleted == null)) {
                this.ReconciliationPaymentElementDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationPaymentElementDetailListOperationCompleted);
            }
            this.InvokeAsync("ReconciliationPaymentElementDetailList", new object[] {
                        iConnectionID,
                        iServiceProviderID,
                        dCutOfDate,
                        strDealerCode}, this.ReconciliationPaymentElementDetailListOperationCompleted, userState);
        }
        
        private void OnReconciliationPaymentElementDetailListOperationCompleted(object arg) {
            if ((this.ReconciliationPaymentElementDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationPaymentElementDetailListCompleted(this, new ReconciliationPaymentElementDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationConnectionDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationConnectionDetailList(int iConnectionID, int iSaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationConnectionDetailList", new object[] {
                        iConnectionID,
                        iSaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReconciliationConnectionDetailListAsync(int iConnectionID, int iSaleOrderID, string strDealerCode) {
            this.ReconciliationConnectionDetailListAsync(iConnectionID, iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationConnectionDetailListAsync(int iConnectionID, int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.ReconciliationConnectionDetailListOperationCompleted == null)) {
                this.ReconciliationConnectionDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationConnectionDetailListOperationCompleted);
            }
            this.InvokeAsync("ReconciliationConnectionDetailList", new object[] {
                        iConnectionID,
                        iSaleOrderID,
                        strDealerCode}, this.ReconciliationConnectionDetailListOperationCompleted, userState);
        }
        
        private void OnReconciliationConnectionDetailListOperationCompleted(object arg) {
            if ((this.ReconciliationConnectionDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationConnectionDetailListCompleted(this, new ReconciliationConnectionDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionReconciliationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CommissionReconciliationSave(System.Data.DataSet dsConnectionComponentCommission, System.Data.DataSet dsPayment, string strDealerCode) {
            object[] results = this.Invoke("CommissionReconciliationSave", new object[] {
                        dsConnectionComponentCommission,
                        dsPayment,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CommissionReconciliationSaveAsync(System.Data.DataSet dsConnectionComponentCommission, System.Data.DataSet dsPayment, string strDealerCode) {
            this.CommissionReconciliationSaveAsync(dsConnectionComponentCommission, dsPayment, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CommissionReconciliationSaveAsync(System.Data.DataSet dsConnectionComponentCommission, System.Data.DataSet dsPayment, string strDealerCode, object userState) {
            if ((this.CommissionReconciliationSaveOperationCompleted == null)) {
                this.CommissionReconciliationSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionReconciliationSaveOperationCompleted);
            }
            this.InvokeAsync("CommissionReconciliationSave", new object[] {
                        dsConnectionComponentCommission,
                        dsPayment,
                        strDealerCode}, this.CommissionReconciliationSaveOperationCompleted, userState);
        }
        
        private void OnCommissionReconciliationSaveOperationCompleted(object arg) {
            if ((this.CommissionReconciliationSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionReconciliationSaveCompleted(this, new CommissionReconciliationSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationPaymentAmtAdjusted", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationPaymentAmtAdjusted(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, decimal dPaidAmt, int bIsResolved, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationPaymentAmtAdjusted", new object[] {
                        iConnectionIDs,
                        iCommissionStatementID,
                        sPaymentRef,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        dPaidAmt,
                        bIsResolved,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationPaymentAmtAdjustedAsync(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, decimal dPaidAmt, int bIsResolved, string strDealerCode) {
            this.ReconciliationPaymentAmtAdjustedAsync(iConnectionIDs, iCommissionStatementID, sPaymentRef, iCurrentEmployeeID, iServiceProviderID, dPaidAmt, bIsResolved, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationPaymentAmtAdjustedAsync(int[] iConnectionIDs, int iCommissionStatementID, string sPaymentRef, int iCurrentEmployeeID, int iServiceProviderID, decimal dPaidAmt, int bIsResolved, string strDealerCode, object userState) {
            if ((this.ReconciliationPaymentAmtAdjustedOperationCompleted == null)) {
                this.ReconciliationPaymentAmtAdjustedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationPaymentAmtAdjustedOperationCompleted);
            }
            this.InvokeAsync("ReconciliationPaymentAmtAdjusted", new object[] {
                        iConnectionIDs,
                        iCommissionStatementID,
                        sPaymentRef,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        dPaidAmt,
                        bIsResolved,
                        strDealerCode}, this.ReconciliationPaymentAmtAdjustedOperationCompleted, userState);
        }
        
        private void OnReconciliationPaymentAmtAdjustedOperationCompleted(object arg) {
            if ((this.ReconciliationPaymentAmtAdjustedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationPaymentAmtAdjustedCompleted(this, new ReconciliationPaymentAmtAdjustedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationResolveDisputes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationResolveDisputes(int[] iConnectionIDs, int iServiceProvider, int iCurrentEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationResolveDisputes", new object[] {
                        iConnectionIDs,
                        iServiceProvider,
                        iCurrentEmployeeID,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationResolveDisputesAsync(int[] iConnectionIDs, int iServiceProvider, int iCurrentEmployeeID, string strDealerCode) {
            this.ReconciliationResolveDisputesAsync(iConnectionIDs, iServiceProvider, iCurrentEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationResolveDisputesAsync(int[] iConnectionIDs, int iServiceProvider, int iCurrentEmployeeID, string strDealerCode, object userState) {
            if ((this.ReconciliationResolveDisputesOperationCompleted == null)) {
                this.ReconciliationResolveDisputesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationResolveDisputesOperationCompleted);
            }
            this.InvokeAsync("ReconciliationResolveDisputes", new object[] {
                        iConnectionIDs,
                        iServiceProvider,
                        iCurrentEmployeeID,
                        strDealerCode}, this.ReconciliationResolveDisputesOperationCompleted, userState);
        }
        
        private void OnReconciliationResolveDisputesOperationCompleted(object arg) {
            if ((this.ReconciliationResolveDisputesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationResolveDisputesCompleted(this, new ReconciliationResolveDisputesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationResolveUnrecognisedPayment" +
            "s", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationResolveUnrecognisedPayments(int[] iCommissionPaymentIDs, int iCurrentEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationResolveUnrecognisedPayments", new object[] {
                        iCommissionPaymentIDs,
                        iCurrentEmployeeID,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationResolveUnrecognisedPaymentsAsync(int[] iCommissionPaymentIDs, int iCurrentEmployeeID, string strDealerCode) {
            this.ReconciliationResolveUnrecognisedPaymentsAsync(iCommissionPaymentIDs, iCurrentEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationResolveUnrecognisedPaymentsAsync(int[] iCommissionPaymentIDs, int iCurrentEmployeeID, string strDealerCode, object userState) {
            if ((this.ReconciliationResolveUnrecognisedPaymentsOperationCompleted == null)) {
                this.ReconciliationResolveUnrecognisedPaymentsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationResolveUnrecognisedPaymentsOperationCompleted);
            }
            this.InvokeAsync("ReconciliationResolveUnrecognisedPayments", new object[] {
                        iCommissionPaymentIDs,
                        iCurrentEmployeeID,
                        strDealerCode}, this.ReconciliationResolveUnrecognisedPaymentsOperationCompleted, userState);
        }
        
        private void OnReconciliationResolveUnrecognisedPaymentsOperationCompleted(object arg) {
            if ((this.ReconciliationResolveUnrecognisedPaymentsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationResolveUnrecognisedPaymentsCompleted(this, new ReconciliationResolveUnrecognisedPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationResolveUnrecognisedPayment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationResolveUnrecognisedPayment(int iCommissionPaymentID, int iCurrentEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationResolveUnrecognisedPayment", new object[] {
                        iCommissionPaymentID,
                        iCurrentEmployeeID,
                        strDealerCode});
            return results[0];
        }
        
        /// <remarks/>
        public void ReconciliationResolveUnrecognisedPaymentAsync(int iCommissionPaymentID, int iCurrentEmployeeID, string strDealerCode) {
            this.ReconciliationResolveUnrecognisedPaymentAsync(iCommissionPaymentID, iCurrentEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationResolveUnrecognisedPaymentAsync(int iCommissionPaymentID, int iCurrentEmployeeID, string strDealerCode, object userState) {
            if ((this.ReconciliationResolveUnrecognisedPaymentOperationCompleted == null)) {
                this.ReconciliationResolveUnrecognisedPaymentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationResolveUnrecognisedPaymentOperationCompleted);
            }
            this.InvokeAsync("ReconciliationResolveUnrecognisedPayment", new object[] {
                        iCommissionPaymentID,
                        iCurrentEmployeeID,
                        strDealerCode}, this.ReconciliationResolveUnrecognisedPaymentOperationCompleted, userState);
        }
        
        private void OnReconciliationResolveUnrecognisedPaymentOperationCompleted(object arg) {
            if ((this.ReconciliationResolveUnrecognisedPaymentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationResolveUnrecognisedPaymentCompleted(this, new ReconciliationResolveUnrecognisedPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
