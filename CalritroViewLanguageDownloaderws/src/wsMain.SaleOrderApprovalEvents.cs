namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public event DespatchStatusListCompletedEventHandler DespatchStatusListCompleted;
        
        /// <remarks/>
        public event DemographicCategoryListCompletedEventHandler DemographicCategoryListCompleted;
        
        /// <remarks/>
        public event IndustryCategoryListCompletedEventHandler IndustryCategoryListCompleted;
        
        /// <remarks/>
        public event TurnoverLevelListCompletedEventHandler TurnoverLevelListCompleted;
        
        /// <remarks/>
        public event EmployeeCountLevelListCompletedEventHandler EmployeeCountLevelListCompleted;
        
        /// <remarks/>
        public event SaleOrderPaymentsCompletedEventHandler SaleOrderPaymentsCompleted;
        
        /// <remarks/>
        public event SaleOrderDetailCompletedEventHandler SaleOrderDetailCompleted;
        
        /// <remarks/>
        public event SaleOrderConnectionListCompletedEventHandler SaleOrderConnectionListCompleted;
        
        /// <remarks/>
        public event SaleOrderConnectionListForReconciliationCompletedEventHandler SaleOrderConnectionListForReconciliationCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForPendingFulfilmentInvoiceCompletedEventHandler SaleOrderSearchForPendingFulfilmentInvoiceCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForPendingFulfilmentInvoiceByteCompletedEventHandler SaleOrderSearchForPendingFulfilmentInvoiceByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForFulfilmentInvoiceCompletedEventHandler SaleOrderSearchForFulfilmentInvoiceCompleted;
        
        /// <remarks/>
        public event CommissionDiscrepancySummaryCompletedEventHandler CommissionDiscrepancySummaryCompleted;
        
        /// <remarks/>
        public event CommissionDiscrepancyAnalysisCompletedEventHandler CommissionDiscrepancyAnalysisCompleted;
        
        /// <remarks/>
        public event SaleOrderDetailSaveUndoAllocationCompletedEventHandler SaleOrderDetailSaveUndoAllocationCompleted;
        
        /// <remarks/>
        public event SaleOrderDetailUpdateManualAllocationCompletedEventHandler SaleOrderDetailUpdateManualAllocationCompleted;
        
        /// <remarks/>
        public event SaleOrderDetailUpdateManualUndoAllocationCompletedEventHandler SaleOrderDetailUpdateManualUndoAllocationCompleted;
        
        /// <remarks/>
        public event SaleOrderCreditControlApprovedCompletedEventHandler SaleOrderCreditControlApprovedCompleted;
        
        /// <remarks/>
        public event SaleOrderMoveCreditControlCompletedEventHandler SaleOrderMoveCreditControlCompleted;
        
        /// <remarks/>
        public event SaleOrderAuthoriseCompletedEventHandler SaleOrderAuthoriseCompleted;
        
        /// <remarks/>
        public event SaleOrderValidateCompletedEventHandler SaleOrderValidateCompleted;
        
        /// <remarks/>
        public event SaleOrderIdentityCheckCompletedEventHandler SaleOrderIdentityCheckCompleted;
        
        /// <remarks/>
        public event SaleOrderRejectCompletedEventHandler SaleOrderRejectCompleted;
        
        /// <remarks/>
        public event RejectedOrderListForManagerCompletedEventHandler RejectedOrderListForManagerCompleted;
    }
}
