#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public event ActivityTypeSaveCompletedEventHandler ActivityTypeSaveCompleted;
        /// <remarks/>
        public event ActivityTypeListCompletedEventHandler ActivityTypeListCompleted;
        /// <remarks/>
        public event TaskListCompletedEventHandler TaskListCompleted;
        /// <remarks/>
        public event TaskList1CompletedEventHandler TaskList1Completed;
        /// <remarks/>
        public event TaskUpdateCompletedEventHandler TaskUpdateCompleted;
        /// <remarks/>
        public event TaskUpdate1CompletedEventHandler TaskUpdate1Completed;
        /// <remarks/>
        public event TaskUpdate2CompletedEventHandler TaskUpdate2Completed;
        /// <remarks/>
        public event StockTakeRequestJobListCompletedEventHandler StockTakeRequestJobListCompleted;
        /// <remarks/>
        public event StockTakeNotificationsCompletedEventHandler StockTakeNotificationsCompleted;
        /// <remarks/>
        public event StockTakeRequestListCompletedEventHandler StockTakeRequestListCompleted;
        /// <remarks/>
        public event StockTakeRequestSaveCompletedEventHandler StockTakeRequestSaveCompleted;
        /// <remarks/>
        public event ContractRenewalProgressReportCompletedEventHandler ContractRenewalProgressReportCompleted;
        /// <remarks/>
        public event CreditCategoryListCompletedEventHandler CreditCategoryListCompleted;
        /// <remarks/>
        public event ProductSiteLevelStockSearchCompletedEventHandler ProductSiteLevelStockSearchCompleted;
        /// <remarks/>
        public event ProductSiteLevelStockUpdateCompletedEventHandler ProductSiteLevelStockUpdateCompleted;
        /// <remarks/>
        public event FulfillmentSupplierOrderStatusListCompletedEventHandler FulfillmentSupplierOrderStatusListCompleted;
        /// <remarks/>
        public event FulfillmentDespatchpendingUpdateCompletedEventHandler FulfillmentDespatchpendingUpdateCompleted;
        /// <remarks/>
        public event FulfillmentOrderProductReceivedReportCompletedEventHandler FulfillmentOrderProductReceivedReportCompleted;
        /// <remarks/>
        public event SaveFulfilmentDespatchImportCompletedEventHandler SaveFulfilmentDespatchImportCompleted;
        /// <remarks/>
        public event FulfilmentDespatchImportEmptyListCompletedEventHandler FulfilmentDespatchImportEmptyListCompleted;
        /// <remarks/>
        public event ProcessFulfillmentDespatchOrdersCompletedEventHandler ProcessFulfillmentDespatchOrdersCompleted;
        /// <remarks/>
        public event ProcessFulfillmentDespatchOrdersUBLCompletedEventHandler ProcessFulfillmentDespatchOrdersUBLCompleted;
        /// <remarks/>
        public event FulfilmentSaleRuleListCompletedEventHandler FulfilmentSaleRuleListCompleted;
        /// <remarks/>
        public event FulfilmentSaleRuleUpdateCompletedEventHandler FulfilmentSaleRuleUpdateCompleted;
        /// <remarks/>
        public event FulfilmentSaleRuleDatailListCompletedEventHandler FulfilmentSaleRuleDatailListCompleted;
    }
}

#pragma warning restore 1591
