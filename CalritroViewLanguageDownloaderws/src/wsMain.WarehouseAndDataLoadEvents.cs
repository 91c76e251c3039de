namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        #if false // repeated: built from wsMain.SaleOrderSearchByChannelAndWarehouse.cs, wsMain.WarehousePendingListsAndDataLoads.cs
        /// <remarks/>
        public event SaleOrderSearchByWarehouseStatusCompletedEventHandler SaleOrderSearchByWarehouseStatusCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByWarehouseStatusByteCompletedEventHandler SaleOrderSearchByWarehouseStatusByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByWarehouseStatusByte1CompletedEventHandler SaleOrderSearchByWarehouseStatusByte1Completed;
        
        /// <remarks/>
        public event PendingDespathSearchForManagerByteCompletedEventHandler PendingDespathSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingAllocationSearchForManagerByteCompletedEventHandler PendingAllocationSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingPickListSearchForManagerByteCompletedEventHandler PendingPickListSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingFulfillmentDespatchSearchForManagerByteCompletedEventHandler PendingFulfillmentDespatchSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event SaleOrderDetailSaveWarehouseStatusCompletedEventHandler SaleOrderDetailSaveWarehouseStatusCompleted;
        
        /// <remarks/>
        public event SaleOrderPickListPrintBatchUpdateCompletedEventHandler SaleOrderPickListPrintBatchUpdateCompleted;
        
        /// <remarks/>
        public event PickListLocationListCompletedEventHandler PickListLocationListCompleted;
        
        /// <remarks/>
        public event LeadAllDataLoadByteCompletedEventHandler LeadAllDataLoadByteCompleted;
        
        /// <remarks/>
        public event CustomerB2BAllLookupDataDataLoadCompletedEventHandler CustomerB2BAllLookupDataDataLoadCompleted;
        
        /// <remarks/>
        public event CustomerB2BAllDataLoadCompletedEventHandler CustomerB2BAllDataLoadCompleted;
        
        /// <remarks/>
        public event CustomerB2BAllDataLoadByteCompletedEventHandler CustomerB2BAllDataLoadByteCompleted;
        
        /// <remarks/>
        public event DealerAllLookupDataDataLoadCompletedEventHandler DealerAllLookupDataDataLoadCompleted;
        #endif
        
        /// <remarks/>
        public event DealerAllDataLoadCompletedEventHandler DealerAllDataLoadCompleted;
        
        /// <remarks/>
        public event DealerAllDataLoadByteCompletedEventHandler DealerAllDataLoadByteCompleted;
        
        /// <remarks/>
        public event DirectAccessDealerConnectionsCompletedEventHandler DirectAccessDealerConnectionsCompleted;
        
        /// <remarks/>
        public event CheckCustomerTransactionsCompletedEventHandler CheckCustomerTransactionsCompleted;
        
        /// <remarks/>
        public event ContactCommunicationDataUpdateCompletedEventHandler ContactCommunicationDataUpdateCompleted;
        
        /// <remarks/>
        public event ContactCommunicationDataUpdatesCompletedEventHandler ContactCommunicationDataUpdatesCompleted;
        
        /// <remarks/>
        public event CustomerConnectionListCompletedEventHandler CustomerConnectionListCompleted;
        
        /// <remarks/>
        public event GetCustomerLatestContractEndDateCompletedEventHandler GetCustomerLatestContractEndDateCompleted;
        
        /// <remarks/>
        public event ConnectionDefinitionSearchCompletedEventHandler ConnectionDefinitionSearchCompleted;
    }
}
