namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event CustomerListForSale1CompletedEventHandler CustomerListForSale1Completed;
        
        /// <remarks/>
        public event CustomerSearchSaleAdvancedCompletedEventHandler CustomerSearchSaleAdvancedCompleted;
        
        /// <remarks/>
        public event CustomerSearchSaleForIDCompletedEventHandler CustomerSearchSaleForIDCompleted;
        
        /// <remarks/>
        public event CustomerSearchSaleForID1CompletedEventHandler CustomerSearchSaleForID1Completed;
        
        /// <remarks/>
        public event CustomerTypeList1CompletedEventHandler CustomerTypeList1Completed;
        
        /// <remarks/>
        public event CustomerConnectionSelectCompletedEventHandler CustomerConnectionSelectCompleted;
        
        /// <remarks/>
        public event CustomerListForEmailingCompletedEventHandler CustomerListForEmailingCompleted;
        
        /// <remarks/>
        public event CustomerListAllCompletedEventHandler CustomerListAllCompleted;
        
        /// <remarks/>
        public event CustomerListAll1CompletedEventHandler CustomerListAll1Completed;
        
        /// <remarks/>
        public event CustomerListAllWithoutAddressesCompletedEventHandler CustomerListAllWithoutAddressesCompleted;
        
        /// <remarks/>
        public event CustomerAccountDetailSelectCompletedEventHandler CustomerAccountDetailSelectCompleted;
        
        /// <remarks/>
        public event CustomerAccountDetailSelectForFoerignCustomersCompletedEventHandler CustomerAccountDetailSelectForFoerignCustomersCompleted;
        
        /// <remarks/>
        public event AgedDebtorReportSelectCompletedEventHandler AgedDebtorReportSelectCompleted;
        
        /// <remarks/>
        public event AgedDebtorReportPrintCompletedEventHandler AgedDebtorReportPrintCompleted;
        
        /// <remarks/>
        public event AgedDebtorGridSelectCompletedEventHandler AgedDebtorGridSelectCompleted;
        
        /// <remarks/>
        public event CustomerExternalConnectionListCompletedEventHandler CustomerExternalConnectionListCompleted;
        
        /// <remarks/>
        public event CustomerExternalConnectionsReportCompletedEventHandler CustomerExternalConnectionsReportCompleted;
        
        /// <remarks/>
        public event BandListCompletedEventHandler BandListCompleted;
        
        /// <remarks/>
        public event StatusListCompletedEventHandler StatusListCompleted;
        
        /// <remarks/>
        public event CustomerAllLookupDataDataLoadCompletedEventHandler CustomerAllLookupDataDataLoadCompleted;
        
        /// <remarks/>
        public event LeadAllDataLoadCompletedEventHandler LeadAllDataLoadCompleted;
        
        /// <remarks/>
        public event LeadSaveCompletedEventHandler LeadSaveCompleted;
        
        /// <remarks/>
        public event LeadDetailLoadCompletedEventHandler LeadDetailLoadCompleted;
        
        /// <remarks/>
        public event LeadAddressListCompletedEventHandler LeadAddressListCompleted;
        
        /// <remarks/>
        public event LeadDataListCompletedEventHandler LeadDataListCompleted;
        
        /// <remarks/>
        public event LeadContactCommunicationListCompletedEventHandler LeadContactCommunicationListCompleted;
    }
}
