namespace Calritro.View.LanguageDownloader.ws {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="wsMainSoap", Namespace="http://tempuri.org/calritroservices/wsMain")]
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event ResolveReasonListCompletedEventHandler ResolveReasonListCompleted;
        
        /// <remarks/>
        public event ResolveReasonUpdateCompletedEventHandler ResolveReasonUpdateCompleted;
        
        /// <remarks/>
        public event CommissionStatementMapFieldListCompletedEventHandler CommissionStatementMapFieldListCompleted;
        
        /// <remarks/>
        public event CommissionStatementComElementListCompletedEventHandler CommissionStatementComElementListCompleted;
        
        /// <remarks/>
        public event CommissionStatementConfigurationListCompletedEventHandler CommissionStatementConfigurationListCompleted;
        
        /// <remarks/>
        public event ReconciliationMarkNotPaidCompletedEventHandler ReconciliationMarkNotPaidCompleted;
        
        /// <remarks/>
        public event CommissionStatementConfigurationSaveCompletedEventHandler CommissionStatementConfigurationSaveCompleted;
        
        /// <remarks/>
        public event CommissionStatementCheckFileValidityCompletedEventHandler CommissionStatementCheckFileValidityCompleted;
        
        /// <remarks/>
        public event CommissionStatementConfigurationNameValidationCompletedEventHandler CommissionStatementConfigurationNameValidationCompleted;
        
        /// <remarks/>
        public event CommissionStatementReferenceValidationCompletedEventHandler CommissionStatementReferenceValidationCompleted;
        
        /// <remarks/>
        public event AutoCommissionReconciliationSaveCompletedEventHandler AutoCommissionReconciliationSaveCompleted;
        
        /// <remarks/>
        public event AutoCommissionReconciliationSave_LogicInDALCompletedEventHandler AutoCommissionReconciliationSave_LogicInDALCompleted;
        
        /// <remarks/>
        public event ReturnItemValidateCompletedEventHandler ReturnItemValidateCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnStatusListCompletedEventHandler HeadOfficeReturnStatusListCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnReasonListCompletedEventHandler HeadOfficeReturnReasonListCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnSearchCompletedEventHandler HeadOfficeReturnSearchCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnAdvancedSearchCompletedEventHandler HeadOfficeReturnAdvancedSearchCompleted;
        
        /// <remarks/>
        public event UpdateReceivingStatusCompletedEventHandler UpdateReceivingStatusCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnSelectCompletedEventHandler HeadOfficeReturnSelectCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnUpdateCompletedEventHandler HeadOfficeReturnUpdateCompleted;
        
        /// <remarks/>
        public event HeadOfficeReturnDetailProductSearchCompletedEventHandler HeadOfficeReturnDetailProductSearchCompleted;
        
        /// <remarks/>
        public event StockReturnGRNStatusListCompletedEventHandler StockReturnGRNStatusListCompleted;
        
        /// <remarks/>
        public event StockReturnGRNReasonListCompletedEventHandler StockReturnGRNReasonListCompleted;
        
        /// <remarks/>
        public event StockReturnOutstandingSearchCompletedEventHandler StockReturnOutstandingSearchCompleted;
    }
}
