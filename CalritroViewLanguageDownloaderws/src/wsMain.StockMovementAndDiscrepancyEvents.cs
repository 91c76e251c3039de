#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event ReverseReservedPOCompletedEventHandler ReverseReservedPOCompleted;
        
        /// <remarks/>
        public event GlobalPurchaseOrderDetailListCompletedEventHandler GlobalPurchaseOrderDetailListCompleted;
        
        /// <remarks/>
        public event GlobalPurchaseOrderScanItemDetailListCompletedEventHandler GlobalPurchaseOrderScanItemDetailListCompleted;
        
        /// <remarks/>
        public event GlobalPurchaseOrderpdateCompletedEventHandler GlobalPurchaseOrderpdateCompleted;
        
        /// <remarks/>
        public event StockInventoryLocationSearchCompletedEventHandler StockInventoryLocationSearchCompleted;
        
        /// <remarks/>
        public event StockHistoryReportCompletedEventHandler StockHistoryReportCompleted;
        
        /// <remarks/>
        public event HistoryOfMovementCompletedEventHandler HistoryOfMovementCompleted;
        
        /// <remarks/>
        public event StockMovementCompletedEventHandler StockMovementCompleted;
        
        /// <remarks/>
        public event MovementDetailsCompletedEventHandler MovementDetailsCompleted;
        
        /// <remarks/>
        public event NextMovementCompletedEventHandler NextMovementCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolvedListCompletedEventHandler DiscrepancyResolvedListCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolvedDetailListCompletedEventHandler DiscrepancyResolvedDetailListCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolveSaveCompletedEventHandler DiscrepancyResolveSaveCompleted;
        
        /// <remarks/>
        public event StockDiscrepancyListCompletedEventHandler StockDiscrepancyListCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolvedListInfoCompletedEventHandler DiscrepancyResolvedListInfoCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolvedDetailListInfoCompletedEventHandler DiscrepancyResolvedDetailListInfoCompleted;
        
        /// <remarks/>
        public event StockDiscrepancyListInfoCompletedEventHandler StockDiscrepancyListInfoCompleted;
        
        /// <remarks/>
        public event StockDiscrepancyDetailListCompletedEventHandler StockDiscrepancyDetailListCompleted;
        
        /// <remarks/>
        public event SaleOrderStatusUpdateCompletedEventHandler SaleOrderStatusUpdateCompleted;
        
        /// <remarks/>
        public event URUCheckLogInsertCompletedEventHandler URUCheckLogInsertCompleted;
        
        /// <remarks/>
        public event IdentityCheckResultListCompletedEventHandler IdentityCheckResultListCompleted;
        
        /// <remarks/>
        public event IdentityCheckResultInsertCompletedEventHandler IdentityCheckResultInsertCompleted;
        
        /// <remarks/>
        public event SaleOrderValidateForDuplicateDataCompletedEventHandler SaleOrderValidateForDuplicateDataCompleted;
        
        /// <remarks/>
        public event SaleOrderURUCheckCompletedEventHandler SaleOrderURUCheckCompleted;
        
        /// <remarks/>
        public event ChangeSaleEmployeeCompletedEventHandler ChangeSaleEmployeeCompleted;
    }
}

#pragma warning restore 1591
