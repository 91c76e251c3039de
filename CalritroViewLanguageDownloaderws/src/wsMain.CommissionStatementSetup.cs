#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback CommisionClaimReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback ResolveReasonListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ResolveReasonUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementMapFieldListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementComElementListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementConfigurationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReconciliationMarkNotPaidOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementConfigurationSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementCheckFileValidityOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementConfigurationNameValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionStatementReferenceValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback AutoCommissionReconciliationSaveOperationCompleted;
        
        #if false // repeated: built from wsMain.ReconciliationEvents.cs, wsMain.StatementSetupAndHeadOfficeReturnEvents.cs
        public event CommisionClaimReportCompletedEventHandler CommisionClaimReportCompleted;
        
        public event ResolveReasonListCompletedEventHandler ResolveReasonListCompleted;
        
        public event ResolveReasonUpdateCompletedEventHandler ResolveReasonUpdateCompleted;
        
        public event CommissionStatementMapFieldListCompletedEventHandler CommissionStatementMapFieldListCompleted;
        
        public event CommissionStatementComElementListCompletedEventHandler CommissionStatementComElementListCompleted;
        
        public event CommissionStatementConfigurationListCompletedEventHandler CommissionStatementConfigurationListCompleted;
        
        public event ReconciliationMarkNotPaidCompletedEventHandler ReconciliationMarkNotPaidCompleted;
        
        public event CommissionStatementConfigurationSaveCompletedEventHandler CommissionStatementConfigurationSaveCompleted;
        
        public event CommissionStatementCheckFileValidityCompletedEventHandler CommissionStatementCheckFileValidityCompleted;
        
        public event CommissionStatementConfigurationNameValidationCompletedEventHandler CommissionStatementConfigurationNameValidationCompleted;
        
        public event CommissionStatementReferenceValidationCompletedEventHandler CommissionStatementReferenceValidationCompleted;
        
        public event AutoCommissionReconciliationSaveCompletedEventHandler AutoCommissionReconciliationSaveCompleted;
        #endif
        
        public void CommisionClaimReportAsync(int iServiceprovider, System.DateTime dtStartDate, System.DateTime dtEndDate, int iProductType, int iCommisionPaidStatus, bool IncludeDisconnectedComponents, string strDealerCode, object userState) {
            if ((this.CommisionClaimReportOperationCompleted == null)) {
                this.CommisionClaimReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommisionClaimReportOperationCompleted);
            }
            this.InvokeAsync("CommisionClaimReport", new object[] {
                        iServiceprovider,
                        dtStartDate,
                        dtEndDate,
                        iProductType,
                        iCommisionPaidStatus,
                        IncludeDisconnectedComponents,
                        strDealerCode}, this.CommisionClaimReportOperationCompleted, userState);
        }
        
        private void OnCommisionClaimReportOperationCompleted(object arg) {
            if ((this.CommisionClaimReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommisionClaimReportCompleted(this, new CommisionClaimReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ResolveReasonList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ResolveReasonList(int iResolveReasonID, string strDealerCode) {
            object[] results = this.Invoke("ResolveReasonList", new object[] {
                        iResolveReasonID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ResolveReasonListAsync(int iResolveReasonID, string strDealerCode) {
            this.ResolveReasonListAsync(iResolveReasonID, strDealerCode, null);
        }
        
        public void ResolveReasonListAsync(int iResolveReasonID, string strDealerCode, object userState) {
            if ((this.ResolveReasonListOperationCompleted == null)) {
                this.ResolveReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnResolveReasonListOperationCompleted);
            }
            this.InvokeAsync("ResolveReasonList", new object[] {
                        iResolveReasonID,
                        strDealerCode}, this.ResolveReasonListOperationCompleted, userState);
        }
        
        private void OnResolveReasonListOperationCompleted(object arg) {
            if ((this.ResolveReasonListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ResolveReasonListCompleted(this, new ResolveReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ResolveReasonUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ResolveReasonUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("ResolveReasonUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ResolveReasonUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ResolveReasonUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        public void ResolveReasonUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.ResolveReasonUpdateOperationCompleted == null)) {
                this.ResolveReasonUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnResolveReasonUpdateOperationCompleted);
            }
            this.InvokeAsync("ResolveReasonUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.ResolveReasonUpdateOperationCompleted, userState);
        }
        
        private void OnResolveReasonUpdateOperationCompleted(object arg) {
            if ((this.ResolveReasonUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ResolveReasonUpdateCompleted(this, new ResolveReasonUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementMapFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementMapFieldList(string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementMapFieldList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionStatementMapFieldListAsync(string strDealerCode) {
            this.CommissionStatementMapFieldListAsync(strDealerCode, null);
        }
        
        public void CommissionStatementMapFieldListAsync(string strDealerCode, object userState) {
            if ((this.CommissionStatementMapFieldListOperationCompleted == null)) {
                this.CommissionStatementMapFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementMapFieldListOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementMapFieldList", new object[] {
                        strDealerCode}, this.CommissionStatementMapFieldListOperationCompleted, userState);
        }
        
        private void OnCommissionStatementMapFieldListOperationCompleted(object arg) {
            if ((this.CommissionStatementMapFieldListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementMapFieldListCompleted(this, new CommissionStatementMapFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementComElementList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementComElementList(int iServiceProvider, string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementComElementList", new object[] {
                        iServiceProvider,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionStatementComElementListAsync(int iServiceProvider, string strDealerCode) {
            this.CommissionStatementComElementListAsync(iServiceProvider, strDealerCode, null);
        }
        
        public void CommissionStatementComElementListAsync(int iServiceProvider, string strDealerCode, object userState) {
            if ((this.CommissionStatementComElementListOperationCompleted == null)) {
                this.CommissionStatementComElementListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementComElementListOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementComElementList", new object[] {
                        iServiceProvider,
                        strDealerCode}, this.CommissionStatementComElementListOperationCompleted, userState);
        }
        
        private void OnCommissionStatementComElementListOperationCompleted(object arg) {
            if ((this.CommissionStatementComElementListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementComElementListCompleted(this, new CommissionStatementComElementListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementConfigurationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementConfigurationList(int CommissionStatementConfigurationID, string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementConfigurationList", new object[] {
                        CommissionStatementConfigurationID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionStatementConfigurationListAsync(int CommissionStatementConfigurationID, string strDealerCode) {
            this.CommissionStatementConfigurationListAsync(CommissionStatementConfigurationID, strDealerCode, null);
        }
        
        public void CommissionStatementConfigurationListAsync(int CommissionStatementConfigurationID, string strDealerCode, object userState) {
            if ((this.CommissionStatementConfigurationListOperationCompleted == null)) {
                this.CommissionStatementConfigurationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementConfigurationListOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementConfigurationList", new object[] {
                        CommissionStatementConfigurationID,
                        strDealerCode}, this.CommissionStatementConfigurationListOperationCompleted, userState);
        }
        
        private void OnCommissionStatementConfigurationListOperationCompleted(object arg) {
            if ((this.CommissionStatementConfigurationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementConfigurationListCompleted(this, new CommissionStatementConfigurationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationMarkNotPaid", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ReconciliationMarkNotPaid(int[] iConnectionIDs, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            object[] results = this.Invoke("ReconciliationMarkNotPaid", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode});
            return ((object)(results[0]));
        }
        
        public void ReconciliationMarkNotPaidAsync(int[] iConnectionIDs, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode) {
            this.ReconciliationMarkNotPaidAsync(iConnectionIDs, iCurrentEmployeeID, iServiceProviderID, strDealerCode, null);
        }
        
        public void ReconciliationMarkNotPaidAsync(int[] iConnectionIDs, int iCurrentEmployeeID, int iServiceProviderID, string strDealerCode, object userState) {
            if ((this.ReconciliationMarkNotPaidOperationCompleted == null)) {
                this.ReconciliationMarkNotPaidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationMarkNotPaidOperationCompleted);
            }
            this.InvokeAsync("ReconciliationMarkNotPaid", new object[] {
                        iConnectionIDs,
                        iCurrentEmployeeID,
                        iServiceProviderID,
                        strDealerCode}, this.ReconciliationMarkNotPaidOperationCompleted, userState);
        }
        
        private void OnReconciliationMarkNotPaidOperationCompleted(object arg) {
            if ((this.ReconciliationMarkNotPaidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReconciliationMarkNotPaidCompleted(this, new ReconciliationMarkNotPaidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementConfigurationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementConfigurationSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementConfigurationSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionStatementConfigurationSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CommissionStatementConfigurationSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void CommissionStatementConfigurationSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.CommissionStatementConfigurationSaveOperationCompleted == null)) {
                this.CommissionStatementConfigurationSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementConfigurationSaveOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementConfigurationSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CommissionStatementConfigurationSaveOperationCompleted, userState);
        }
        
        private void OnCommissionStatementConfigurationSaveOperationCompleted(object arg) {
            if ((this.CommissionStatementConfigurationSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementConfigurationSaveCompleted(this, new CommissionStatementConfigurationSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementCheckFileValidity", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CommissionStatementCheckFileValidity(System.Data.DataSet ds, int iServiceProvider, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementCheckFileValidity", new object[] {
                        ds,
                        iServiceProvider,
                        FromDate,
                        ToDate,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void CommissionStatementCheckFileValidityAsync(System.Data.DataSet ds, int iServiceProvider, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            this.CommissionStatementCheckFileValidityAsync(ds, iServiceProvider, FromDate, ToDate, strDealerCode, null);
        }
        
        public void CommissionStatementCheckFileValidityAsync(System.Data.DataSet ds, int iServiceProvider, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            if ((this.CommissionStatementCheckFileValidityOperationCompleted == null)) {
                this.CommissionStatementCheckFileValidityOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementCheckFileValidityOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementCheckFileValidity", new object[] {
                        ds,
                        iServiceProvider,
                        FromDate,
                        ToDate,
                        strDealerCode}, this.CommissionStatementCheckFileValidityOperationCompleted, userState);
        }
        
        private void OnCommissionStatementCheckFileValidityOperationCompleted(object arg) {
            if ((this.CommissionStatementCheckFileValidityCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementCheckFileValidityCompleted(this, new CommissionStatementCheckFileValidityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementConfigurationNameValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementConfigurationNameValidation(string ConfigName, int ConfigID, int ServiceProviderID, string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementConfigurationNameValidation", new object[] {
                        ConfigName,
                        ConfigID,
                        ServiceProviderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionStatementConfigurationNameValidationAsync(string ConfigName, int ConfigID, int ServiceProviderID, string strDealerCode) {
            this.CommissionStatementConfigurationNameValidationAsync(ConfigName, ConfigID, ServiceProviderID, strDealerCode, null);
        }
        
        public void CommissionStatementConfigurationNameValidationAsync(string ConfigName, int ConfigID, int ServiceProviderID, string strDealerCode, object userState) {
            if ((this.CommissionStatementConfigurationNameValidationOperationCompleted == null)) {
                this.CommissionStatementConfigurationNameValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementConfigurationNameValidationOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementConfigurationNameValidation", new object[] {
                        ConfigName,
                        ConfigID,
                        ServiceProviderID,
                        strDealerCode}, this.CommissionStatementConfigurationNameValidationOperationCompleted, userState);
        }
        
        private void OnCommissionStatementConfigurationNameValidationOperationCompleted(object arg) {
            if ((this.CommissionStatementConfigurationNameValidationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementConfigurationNameValidationCompleted(this, new CommissionStatementConfigurationNameValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionStatementReferenceValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionStatementReferenceValidation(string sReference, int ServiceProviderID, string strDealerCode) {
            object[] results = this.Invoke("CommissionStatementReferenceValidation", new object[] {
                        sReference,
                        ServiceProviderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CommissionStatementReferenceValidationAsync(string sReference, int ServiceProviderID, string strDealerCode) {
            this.CommissionStatementReferenceValidationAsync(sReference, ServiceProviderID, strDealerCode, null);
        }
        
        public void CommissionStatementReferenceValidationAsync(string sReference, int ServiceProviderID, string strDealerCode, object userState) {
            if ((this.CommissionStatementReferenceValidationOperationCompleted == null)) {
                this.CommissionStatementReferenceValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionStatementReferenceValidationOperationCompleted);
            }
            this.InvokeAsync("CommissionStatementReferenceValidation", new object[] {
                        sReference,
                        ServiceProviderID,
                        strDealerCode}, this.CommissionStatementReferenceValidationOperationCompleted, userState);
        }
        
        private void OnCommissionStatementReferenceValidationOperationCompleted(object arg) {
            if ((this.CommissionStatementReferenceValidationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionStatementReferenceValidationCompleted(this, new CommissionStatementReferenceValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AutoCommissionReconciliationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AutoCommissionReconciliationSave(System.Data.DataSet dsConnectionComponentCommission, System.Data.DataSet dsPayment, string strDealerCode) {
            object[] results = this.Invoke("AutoCommissionReconciliationSave", new object[] {
                        dsConnectionComponentCommission,
                        dsPayment,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void AutoCommissionReconciliationSaveAsync(System.Data.DataSet dsConnectionComponentCommission, System.Data.DataSet dsPayment, string strDealerCode) {
            this.AutoCommissionReconciliationSaveAsync(dsConnectionComponentCommission, dsPayment, strDealerCode, null);
        }
        
        public void AutoCommissionReconciliationSaveAsync(System.Data.DataSet dsConnectionComponentCommission, System.Data.DataSet dsPayment, string strDealerCode, object userState) {
            if ((this.AutoCommissionReconciliationSaveOperationCompleted == null)) {
                this.AutoCommissionReconciliationSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAutoCommissionReconciliationSaveOperationCompleted);
            }
            this.InvokeAsync("AutoCommissionReconciliationSave", new object[] {
                        dsConnectionComponentCommission,
                        dsPayment,
                        strDealerCode}, this.AutoCommissionReconciliationSaveOperationCompleted, userState);
        }
        
        private void OnAutoCommissionReconciliationSaveOperationCompleted(object arg) {
            if ((this.AutoCommissionReconciliationSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AutoCommissionReconciliationSaveCompleted(this, new AutoCommissionReconciliationSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AutoCommissionReconciliationSave_LogicInD" +
            "AL", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AutoCommissionReconciliationSave_LogicInDAL(System.Data.DataSet mdsConfiguration, System.Data.DataSet mdsMain, System.Data.DataSet mdsLookup, ref System.Data.DataSet mdsCommissionStatement, int miMapFieldCommissionID, int miMapFieldIMEIID, int miMapFieldPhoneNumberID, int miMapFieldCommissionTypeID, int miMapFieldAgreementNumberID, int miMapFieldDateID, int miMapFieldTariffID, int miMapFieldPaymentReasonID, int miMapFieldCommentID, int miMapFieldUserNameID, string sSelectedNetworks, string strDealerCode, ref System.Data.DataSet mdsReconciliationSearch, ref System.Data.DataSet mdsConnectionElementPaymentDetail, ref System.Data.DataSet mdsConnectionCommissionPayment, ref decimal dCommissionDueForPeriod, bool bIsClawback) {
            object[] results = this.Invoke("AutoCommissionReconciliationSave_LogicInDAL", new object[] {
                        mdsConfiguration,
                        mdsMain,
                        mdsLookup,
                        mdsCommissionStatement,
                        miMapFieldCommissionID,
                        miMapFieldIMEIID,
                        miMapFieldPhoneNumberID,
                        miMapFieldCommissionTypeID,
                        miMapFieldAgreementNumberID,
                        miMapFieldDateID,
                        miMapFieldTariffID,
                        miMapFieldPaymentReasonID,
                        miMapFieldCommentID,
                        miMapFieldUserNameID,
                        sSelectedNetworks,
                        strDealerCode,
                        mdsReconciliationSearch,
                        mdsConnectionElementPaymentDetail,
                        mdsConnectionCommissionPayment,
                        dCommissionDueForPeriod,
                        bIsClawback});
            mdsCommissionStatement = ((System.Data.DataSet)(results[1]));
            mdsReconciliationSearch = ((System.Data.DataSet)(results[2]));
            mdsConnectionElementPaymentDetail = ((System.Data.DataSet)(results[3]));
            mdsConnectionCommissionPayment = ((System.Data.DataSet)(results[4]));
            dCommissionDueForPeriod = ((decimal)(results[5]));
            return ((bool)(results[0]));
        }
        
        public void AutoCommissionReconciliationSave_LogicInDALAsync(System.Data.DataSet mdsConfiguration, System.Data.DataSet mdsMain, System.Data.DataSet mdsLookup, System.Data.DataSet mdsCommissionStatement, int miMapFieldCommissionID, int miMapFieldIMEIID, int miMapFieldPhoneNumberID, int miMapFieldCommissionTypeID, int miMapFieldAgreementNumberID, int miMapFieldDateID, int miMapFieldTariffID, int miMapFieldPaymentReasonID, int miMapFieldCommentID, int miMapFieldUserNameID, string sSelectedNetworks, string strDealerCode, System.Data.DataSet mdsReconciliationSearch, System.Data.DataSet mdsConnectionElementPaymentDetail, System.Data.DataSet mdsConnectionCommissionPayment, decimal dCommissionDueForPeriod, bool bIsClawback) {
            this.AutoCommissionReconciliationSave_LogicInDALAsync(mdsConfiguration, mdsMain, mdsLookup, mdsCommissionStatement, miMapFieldCommissionID, miMapFieldIMEIID, miMapFieldPhoneNumberID, miMapFieldCommissionTypeID, miMapFieldAgreementNumberID, miMapFieldDateID, miMapFieldTariffID, miMapFieldPaymentReasonID, miMapFieldCommentID, miMapFieldUserNameID, sSelectedNetworks, strDealerCode, mdsReconciliationSearch, mdsConnectionElementPaymentDetail, mdsConnectionCommissionPayment, dCommissionDueForPeriod, bIsClawback, null);
        }
    }
}

#pragma warning restore 1591
