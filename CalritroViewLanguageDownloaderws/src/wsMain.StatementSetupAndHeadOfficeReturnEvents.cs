namespace Calritro.View.Common.ws {
    /// <remarks/>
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
        
        #if false // repeated: built from wsMain.HeadOfficeReturns.cs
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
        #endif
        
        /// <remarks/>
        public event StockReturnOutstandingSearchCompletedEventHandler StockReturnOutstandingSearchCompleted;
    }
}
