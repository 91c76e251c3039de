namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        #if false // repeated: built from wsMain.Campaigns.cs
        /// <remarks/>
        public event SaveCampaignCompletedEventHandler SaveCampaignCompleted;

        /// <remarks/>
        public event SaveCampaignCompressedCompletedEventHandler SaveCampaignCompressedCompleted;

        /// <remarks/>
        public event CampaignSearchCompletedEventHandler CampaignSearchCompleted;

        /// <remarks/>
        public event CampaignCodeValidationCompletedEventHandler CampaignCodeValidationCompleted;

        /// <remarks/>
        public event CampaignCodeAndNameValidationCompletedEventHandler CampaignCodeAndNameValidationCompleted;

        /// <remarks/>
        public event CampaignNameValidationCompletedEventHandler CampaignNameValidationCompleted;

        /// <remarks/>
        public event ListCampaignProspectListCompletedEventHandler ListCampaignProspectListCompleted;

        /// <remarks/>
        public event CampaignProspectListByCustomerLeadIDCompletedEventHandler CampaignProspectListByCustomerLeadIDCompleted;

        /// <remarks/>
        public event CampaignProspectListAdvancedAllocationDetailListCompletedEventHandler CampaignProspectListAdvancedAllocationDetailListCompleted;
        #endif

        /// <remarks/>
        public event CampaignLookUpListCompletedEventHandler CampaignLookUpListCompleted;

        /// <remarks/>
        public event CampaignChannelListCompletedEventHandler CampaignChannelListCompleted;

        /// <remarks/>
        public event CampaignStatusListCompletedEventHandler CampaignStatusListCompleted;

        /// <remarks/>
        public event CallListAllocationListCompletedEventHandler CallListAllocationListCompleted;

        /// <remarks/>
        public event CallListAllocationOptionListCompletedEventHandler CallListAllocationOptionListCompleted;

        /// <remarks/>
        public event AllocationOptionListForOriginatingSiteAndAccountManagerCompletedEventHandler AllocationOptionListForOriginatingSiteAndAccountManagerCompleted;

        /// <remarks/>
        public event CampaignAttachmentListCompletedEventHandler CampaignAttachmentListCompleted;

        /// <remarks/>
        public event SaveCommunicationHistoryForMarketingCampaignCompletedEventHandler SaveCommunicationHistoryForMarketingCampaignCompleted;

        /// <remarks/>
        public event BuiltQueryListCompletedEventHandler BuiltQueryListCompleted;

        /// <remarks/>
        public event BuiltQueryListByIdCompletedEventHandler BuiltQueryListByIdCompleted;

        /// <remarks/>
        public event BuiltQueryListByCampaignIdCompletedEventHandler BuiltQueryListByCampaignIdCompleted;

        /// <remarks/>
        public event CheckQueryNameExistencyCompletedEventHandler CheckQueryNameExistencyCompleted;

        /// <remarks/>
        public event SaveBuiltQueryCompletedEventHandler SaveBuiltQueryCompleted;

        /// <remarks/>
        public event CountQueryResultCompletedEventHandler CountQueryResultCompleted;

        /// <remarks/>
        public event BuiltQueryConfigurationListCompletedEventHandler BuiltQueryConfigurationListCompleted;

        /// <remarks/>
        public event SaveBuiltQueryConfigurationCompletedEventHandler SaveBuiltQueryConfigurationCompleted;

        /// <remarks/>
        public event BaseQueryListCompletedEventHandler BaseQueryListCompleted;
    }
}
