namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        #if false // repeated: built from wsMain.MailMergeAndCommunicationHistory.cs
        /// <remarks/>
        public event DeleteMailMergeTemplateCompletedEventHandler DeleteMailMergeTemplateCompleted;
        
        /// <remarks/>
        public event MailMergeTemplateSearchForChannelCustomerTypeListCompletedEventHandler MailMergeTemplateSearchForChannelCustomerTypeListCompleted;
        
        /// <remarks/>
        public event CustomerCommunocationHistoryListCompletedEventHandler CustomerCommunocationHistoryListCompleted;
        
        /// <remarks/>
        public event LeadCommunicationHistoryListCompletedEventHandler LeadCommunicationHistoryListCompleted;
        
        /// <remarks/>
        public event CallViewUpdateCompletedEventHandler CallViewUpdateCompleted;
        
        /// <remarks/>
        public event CallViewListCompletedEventHandler CallViewListCompleted;
        
        /// <remarks/>
        public event CommunicationHistoryListCompletedEventHandler CommunicationHistoryListCompleted;
        #endif
        
        /// <remarks/>
        public event CommunicationHistoryForLeadScreenListCompletedEventHandler CommunicationHistoryForLeadScreenListCompleted;
        
        /// <remarks/>
        public event AudioContentListCompletedEventHandler AudioContentListCompleted;
        
        /// <remarks/>
        public event SaveCommunicationHistoryCompletedEventHandler SaveCommunicationHistoryCompleted;
        
        /// <remarks/>
        public event SaveAudioSaleCompletedEventHandler SaveAudioSaleCompleted;
        
        /// <remarks/>
        public event CallListCompletedEventHandler CallListCompleted;
        
        /// <remarks/>
        public event CallTypeListCompletedEventHandler CallTypeListCompleted;
        
        /// <remarks/>
        public event CallResultListCompletedEventHandler CallResultListCompleted;
        
        /// <remarks/>
        public event GetNextProspectToCallCompletedEventHandler GetNextProspectToCallCompleted;
        
        /// <remarks/>
        public event ProspectDetailListCompletedEventHandler ProspectDetailListCompleted;
        
        /// <remarks/>
        public event ProofCategoryListAndProofFieldValuesCompletedEventHandler ProofCategoryListAndProofFieldValuesCompleted;
        
        /// <remarks/>
        public event SaleSourceListCompletedEventHandler SaleSourceListCompleted;
        
        /// <remarks/>
        public event SaleSourceSaveCompletedEventHandler SaleSourceSaveCompleted;
        
        /// <remarks/>
        public event LeadSourceListCompletedEventHandler LeadSourceListCompleted;
        
        /// <remarks/>
        public event LeadSourceSaveCompletedEventHandler LeadSourceSaveCompleted;
        
        /// <remarks/>
        public event CampaignCategoryListCompletedEventHandler CampaignCategoryListCompleted;
        
        /// <remarks/>
        public event CampaignCategorySaveCompletedEventHandler CampaignCategorySaveCompleted;
        
        #if false // repeated: built from wsMain.Campaigns.cs
        /// <remarks/>
        public event CampaignGroupListCompletedEventHandler CampaignGroupListCompleted;
        
        /// <remarks/>
        public event CampaignGroupSaveCompletedEventHandler CampaignGroupSaveCompleted;
        
        /// <remarks/>
        public event CampaignListCompletedEventHandler CampaignListCompleted;
        
        /// <remarks/>
        public event SaveCampaignForPreviousCustomerCompletedEventHandler SaveCampaignForPreviousCustomerCompleted;
        #endif
    }
}
