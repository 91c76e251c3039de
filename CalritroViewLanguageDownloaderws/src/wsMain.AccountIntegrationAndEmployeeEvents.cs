namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event AccountIntegrationContraSaveCompletedEventHandler AccountIntegrationContraSaveCompleted;
        
        /// <remarks/>
        public event AccountIntegrationExchangeDiffDetailSaveCompletedEventHandler AccountIntegrationExchangeDiffDetailSaveCompleted;
        
        /// <remarks/>
        public event AccountIntegrationReturnPoolChangesListCompletedEventHandler AccountIntegrationReturnPoolChangesListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationReturnPoolChangesSaveCompletedEventHandler AccountIntegrationReturnPoolChangesSaveCompleted;
        
        /// <remarks/>
        public event AccountIntegrationStockAdjustmentDetailListCompletedEventHandler AccountIntegrationStockAdjustmentDetailListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationNetworkCommissionDetailListCompletedEventHandler AccountIntegrationNetworkCommissionDetailListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationNetworkCommissionUpdateCompletedEventHandler AccountIntegrationNetworkCommissionUpdateCompleted;
        
        /// <remarks/>
        public event AccountIntegrationStockAdjustmentUpdateCompletedEventHandler AccountIntegrationStockAdjustmentUpdateCompleted;
        
        /// <remarks/>
        public event AccountIntegrationSupplierReturnDetailListCompletedEventHandler AccountIntegrationSupplierReturnDetailListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationPostPostSupplierReturnUpdateCompletedEventHandler AccountIntegrationPostPostSupplierReturnUpdateCompleted;
        
        /// <remarks/>
        public event AccountIntegrationSelfBillDetailListCompletedEventHandler AccountIntegrationSelfBillDetailListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationSelfBillUpdateCompletedEventHandler AccountIntegrationSelfBillUpdateCompleted;
        
        /// <remarks/>
        public event AccountIntegrationPaymentDetailListCompletedEventHandler AccountIntegrationPaymentDetailListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationPaymentUpdateCompletedEventHandler AccountIntegrationPaymentUpdateCompleted;
        
        /// <remarks/>
        public event AccountIntegrationGRNDetailListCompletedEventHandler AccountIntegrationGRNDetailListCompleted;
        
        /// <remarks/>
        public event AccountIntegrationGRNUpdateCompletedEventHandler AccountIntegrationGRNUpdateCompleted;
        
        /// <remarks/>
        public event AccountIntegrationInvalidTransactionsCompletedEventHandler AccountIntegrationInvalidTransactionsCompleted;
        
        /// <remarks/>
        public event SaleOrderPaymentCompletedEventHandler SaleOrderPaymentCompleted;
        
        /// <remarks/>
        public event ValidateDistributerEmplayeeCompletedEventHandler ValidateDistributerEmplayeeCompleted;
        
        /// <remarks/>
        public event ListEmployeeCompletedEventHandler ListEmployeeCompleted;
        
        /// <remarks/>
        public event ValidateEmployeeforSupplierCompletedEventHandler ValidateEmployeeforSupplierCompleted;
        
        /// <remarks/>
        public event GetUnderWarrantyReturnlistCompletedEventHandler GetUnderWarrantyReturnlistCompleted;
        
        /// <remarks/>
        public event ListInvoiceStatusCompletedEventHandler ListInvoiceStatusCompleted;
    }
}
