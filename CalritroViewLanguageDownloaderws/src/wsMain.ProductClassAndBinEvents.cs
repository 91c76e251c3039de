namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event SecurityIsUserHavingFunctionPermissionCompletedEventHandler SecurityIsUserHavingFunctionPermissionCompleted;
        
        /// <remarks/>
        public event EmployeeApplicationMenuXMLCompletedEventHandler EmployeeApplicationMenuXMLCompleted;
        
        /// <remarks/>
        public event ProductTypeListCompletedEventHandler ProductTypeListCompleted;
        
        /// <remarks/>
        public event ProductTypeSaveCompletedEventHandler ProductTypeSaveCompleted;
        
        /// <remarks/>
        public event ProductClassSearchCompletedEventHandler ProductClassSearchCompleted;
        
        /// <remarks/>
        public event ProductClassListCompletedEventHandler ProductClassListCompleted;
        
        /// <remarks/>
        public event ProductClassList1CompletedEventHandler ProductClassList1Completed;
        
        /// <remarks/>
        public event ProductClassList2CompletedEventHandler ProductClassList2Completed;
        
        /// <remarks/>
        public event ProductClassListWithLookupDataCompletedEventHandler ProductClassListWithLookupDataCompleted;
        
        /// <remarks/>
        public event ProductClassSaveCompletedEventHandler ProductClassSaveCompleted;
        
        /// <remarks/>
        public event ProductClassCountryTaxGroupCompletedEventHandler ProductClassCountryTaxGroupCompleted;
        
        /// <remarks/>
        public event ProductClassDeleteCompletedEventHandler ProductClassDeleteCompleted;
        
        /// <remarks/>
        public event ProductClassDeletewithTransactionCompletedEventHandler ProductClassDeletewithTransactionCompleted;
        
        /// <remarks/>
        public event ProductClassTrackingListCompletedEventHandler ProductClassTrackingListCompleted;
        
        /// <remarks/>
        public event CheckServiceCompletedEventHandler CheckServiceCompleted;
        
        /// <remarks/>
        public event DealerCodeCompletedEventHandler DealerCodeCompleted;
        
        /// <remarks/>
        public event ListChannelSaleProcessCompletedEventHandler ListChannelSaleProcessCompleted;
        
        #if false // repeated: built from wsMain.BinsAndLeadMandatoryFields.cs
        /// <remarks/>
        public event ListCompanyWorkflowLookupCompletedEventHandler ListCompanyWorkflowLookupCompleted;
        
        /// <remarks/>
        public event ChannelSaleProcessUpdateCompletedEventHandler ChannelSaleProcessUpdateCompleted;
        
        /// <remarks/>
        public event CampaignSaveCompletedEventHandler CampaignSaveCompleted;
        
        /// <remarks/>
        public event CampaignCodeListCompletedEventHandler CampaignCodeListCompleted;
        
        /// <remarks/>
        public event BinBulkListCompletedEventHandler BinBulkListCompleted;
        
        /// <remarks/>
        public event BinBulkListWithInstockQtyCompletedEventHandler BinBulkListWithInstockQtyCompleted;
        
        /// <remarks/>
        public event BinBulkListForDespatchCompletedEventHandler BinBulkListForDespatchCompleted;
        
        /// <remarks/>
        public event BinBulkUpdateCompletedEventHandler BinBulkUpdateCompleted;
        
        /// <remarks/>
        public event SuspendedReasonListCompletedEventHandler SuspendedReasonListCompleted;
        #endif
    }
    
}
