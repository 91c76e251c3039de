namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event StockDiscrepancySaveCompletedEventHandler StockDiscrepancySaveCompleted;
        
        /// <remarks/>
        public event SaveTrackableItemsForDiscrepancyCompletedEventHandler SaveTrackableItemsForDiscrepancyCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolveCompletedEventHandler DiscrepancyResolveCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolveWithTrackableItemCompletedEventHandler DiscrepancyResolveWithTrackableItemCompleted;
        
        /// <remarks/>
        public event DiscrepancyResolveWithTrackableItem1CompletedEventHandler DiscrepancyResolveWithTrackableItem1Completed;
        
        /// <remarks/>
        public event StockTakeListForBindStockTakeCompletedEventHandler StockTakeListForBindStockTakeCompleted;
        
        /// <remarks/>
        public event SaveBlindStockTakeCompletedEventHandler SaveBlindStockTakeCompleted;
        
        /// <remarks/>
        public event BlindStockTakeSearchCompletedEventHandler BlindStockTakeSearchCompleted;
        
        /// <remarks/>
        public event CompleteBlindStockTakeCompletedEventHandler CompleteBlindStockTakeCompleted;
        
        /// <remarks/>
        public event GenerateDiscrepanciesCompletedEventHandler GenerateDiscrepanciesCompleted;
        
        /// <remarks/>
        public event GetScanedItemForBlindStockTakeCompletedEventHandler GetScanedItemForBlindStockTakeCompleted;
        
        /// <remarks/>
        public event StockTakeStatusListCompletedEventHandler StockTakeStatusListCompleted;
        
        /// <remarks/>
        public event BlindStockTakeExportListCompletedEventHandler BlindStockTakeExportListCompleted;
        
        /// <remarks/>
        public event PendingStockTakeListCompletedEventHandler PendingStockTakeListCompleted;
        
        /// <remarks/>
        public event StockTakeFileImportDetailSaveCompletedEventHandler StockTakeFileImportDetailSaveCompleted;
        
        /// <remarks/>
        public event StockDetailForProductCompletedEventHandler StockDetailForProductCompleted;
        
        /// <remarks/>
        public event ListStockTakingReportCompletedEventHandler ListStockTakingReportCompleted;
        
        /// <remarks/>
        public event ListStockTakesCompletedEventHandler ListStockTakesCompleted;
        
        /// <remarks/>
        public event LatestStockTakeListCompletedEventHandler LatestStockTakeListCompleted;
        
        /// <remarks/>
        public event SaveStockTakeCompletedEventHandler SaveStockTakeCompleted;
        
        /// <remarks/>
        public event StockTransferStatusTypeListCompletedEventHandler StockTransferStatusTypeListCompleted;
        
        /// <remarks/>
        public event TransactionTypeListCompletedEventHandler TransactionTypeListCompleted;
        
        /// <remarks/>
        public event InternalTransferProductListCompletedEventHandler InternalTransferProductListCompleted;
        
        /// <remarks/>
        public event StockTransferSearchCompletedEventHandler StockTransferSearchCompleted;
        
        /// <remarks/>
        public event GoodsInTransitReportCompletedEventHandler GoodsInTransitReportCompleted;
        
        /// <remarks/>
        public event RptStockTransferListCompletedEventHandler RptStockTransferListCompleted;
    }
}
