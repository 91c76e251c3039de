namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public event StageListCompletedEventHandler StageListCompleted;
        
        /// <remarks/>
        public event ChannelListCompletedEventHandler ChannelListCompleted;
        
        /// <remarks/>
        public event ChannelSaveCompletedEventHandler ChannelSaveCompleted;
        
        /// <remarks/>
        public event ChannelTermsAndConditionSaveCompletedEventHandler ChannelTermsAndConditionSaveCompleted;
        
        /// <remarks/>
        public event DocumentPrintLoadDataCompletedEventHandler DocumentPrintLoadDataCompleted;
        
        /// <remarks/>
        public event SaleDispatchesDocumentPrintingUpdateCompletedEventHandler SaleDispatchesDocumentPrintingUpdateCompleted;
        
        /// <remarks/>
        public event DespatchDetailConfirmationListCompletedEventHandler DespatchDetailConfirmationListCompleted;
        
        /// <remarks/>
        public event OrderDespatchConfirmationUpdateCompletedEventHandler OrderDespatchConfirmationUpdateCompleted;
        
        /// <remarks/>
        public event UpdateDespatchTrakingNoCompletedEventHandler UpdateDespatchTrakingNoCompleted;
        
        /// <remarks/>
        public event DespatchMethodListCompletedEventHandler DespatchMethodListCompleted;
        
        /// <remarks/>
        public event DespatchMethodSaveCompletedEventHandler DespatchMethodSaveCompleted;
        
        /// <remarks/>
        public event DespatchStatusUpdateCompletedEventHandler DespatchStatusUpdateCompleted;
        
        /// <remarks/>
        public event DespatchStatusUpdate1CompletedEventHandler DespatchStatusUpdate1Completed;
        
        /// <remarks/>
        public event CustomerDeliveryStatusListCompletedEventHandler CustomerDeliveryStatusListCompleted;
        
        /// <remarks/>
        public event AutoDespatchCompletedEventHandler AutoDespatchCompleted;
        
        /// <remarks/>
        public event GetMenuCompletedEventHandler GetMenuCompleted;
        
        /// <remarks/>
        public event GetMenuDataSetCompletedEventHandler GetMenuDataSetCompleted;
        
        /// <remarks/>
        public event GetMenu1CompletedEventHandler GetMenu1Completed;
        
        /// <remarks/>
        public event ServiceProviderListCompletedEventHandler ServiceProviderListCompleted;
        
        /// <remarks/>
        public event ActiveServiceProviderListCompletedEventHandler ActiveServiceProviderListCompleted;
        
        /// <remarks/>
        public event ActiveServiceProviderList_AllowDirectAccessisFalseCompletedEventHandler ActiveServiceProviderList_AllowDirectAccessisFalseCompleted;
        
        /// <remarks/>
        public event SupplierForSynchronizingCompletedEventHandler SupplierForSynchronizingCompleted;
        
        /// <remarks/>
        public event SupplierListCompletedEventHandler SupplierListCompleted;
        
        /// <remarks/>
        public event SupplierListForSetUpCompletedEventHandler SupplierListForSetUpCompleted;
        
        /// <remarks/>
        public event ActiveSupplierListCompletedEventHandler ActiveSupplierListCompleted;
        
        /// <remarks/>
        public event HandsetTariffSupplierListCompletedEventHandler HandsetTariffSupplierListCompleted;
    }
}
