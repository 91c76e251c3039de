namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event QueryFilterFieldListCompletedEventHandler QueryFilterFieldListCompleted;
        
        /// <remarks/>
        public event ExecuteLookUpQueryCompletedEventHandler ExecuteLookUpQueryCompleted;
        
        /// <remarks/>
        public event ExecuteLookUpQueryStringCompletedEventHandler ExecuteLookUpQueryStringCompleted;
        
        /// <remarks/>
        public event DataTypeOperatorListByFieldIdCompletedEventHandler DataTypeOperatorListByFieldIdCompleted;
        
        /// <remarks/>
        public event QueryResultFieldListCompletedEventHandler QueryResultFieldListCompleted;
        
        /// <remarks/>
        public event GetProspectQueryResultCompletedEventHandler GetProspectQueryResultCompleted;
        
        /// <remarks/>
        public event GetProspectQueryCountCompletedEventHandler GetProspectQueryCountCompleted;
        
        /// <remarks/>
        public event CampaignProspectListSaveCompletedEventHandler CampaignProspectListSaveCompleted;
        
        /// <remarks/>
        public event CampaignProspectListCompletedEventHandler CampaignProspectListCompleted;
        
        /// <remarks/>
        public event CampaignProspectStatusListCompletedEventHandler CampaignProspectStatusListCompleted;
        
        /// <remarks/>
        public event ProspecTypeListCompletedEventHandler ProspecTypeListCompleted;
        
        /// <remarks/>
        public event PendingCallsNotificationsCompletedEventHandler PendingCallsNotificationsCompleted;
        
        /// <remarks/>
        public event UnAllocatedRenewalsCompletedEventHandler UnAllocatedRenewalsCompleted;
        
        #if false // repeated: built from wsMain.JobsAndPreSalesPipeline.cs
        /// <remarks/>
        public event JobListCompletedEventHandler JobListCompleted;
        
        /// <remarks/>
        public event GetJobStatusCompletedEventHandler GetJobStatusCompleted;
        
        /// <remarks/>
        public event SaveJobCompletedEventHandler SaveJobCompleted;
        
        /// <remarks/>
        public event CampaignJobScheduleListCompletedEventHandler CampaignJobScheduleListCompleted;
        
        /// <remarks/>
        public event SaveCampaignJobScheduleCompletedEventHandler SaveCampaignJobScheduleCompleted;
        
        /// <remarks/>
        public event StartJobScheduleCompletedEventHandler StartJobScheduleCompleted;
        
        /// <remarks/>
        public event PreSalesPipelineSearchCompletedEventHandler PreSalesPipelineSearchCompleted;
        
        /// <remarks/>
        public event PreSalesPipelineHeaderCompletedEventHandler PreSalesPipelineHeaderCompleted;
        
        /// <remarks/>
        public event PreSalesPipelineBodyCompletedEventHandler PreSalesPipelineBodyCompleted;
        
        /// <remarks/>
        public event PreSalePipelineDetailsListCompletedEventHandler PreSalePipelineDetailsListCompleted;
        
        /// <remarks/>
        public event PreSalePipelineSaleOrderDetailListCompletedEventHandler PreSalePipelineSaleOrderDetailListCompleted;
        
        /// <remarks/>
        public event OutboundCallListCompletedEventHandler OutboundCallListCompleted;
        
        /// <remarks/>
        public event LeadImportFieldListCompletedEventHandler LeadImportFieldListCompleted;
        #endif
    }
}
