namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event CheckInventoryContainerCompletedEventHandler CheckInventoryContainerCompleted;
        
        /// <remarks/>
        public event InventoryContainerListCompletedEventHandler InventoryContainerListCompleted;
        
        /// <remarks/>
        public event ListPriceHistoryCompletedEventHandler ListPriceHistoryCompleted;
        
        /// <remarks/>
        public event ProductSiteContainerListForGRNCompletedEventHandler ProductSiteContainerListForGRNCompleted;
        
        /// <remarks/>
        public event ItemReceivingMapFieldsListCompletedEventHandler ItemReceivingMapFieldsListCompleted;
        
        /// <remarks/>
        public event SaveCustomerAudioCompletedEventHandler SaveCustomerAudioCompleted;
        
        /// <remarks/>
        public event SaveSaleAndCustomerAudioCompletedEventHandler SaveSaleAndCustomerAudioCompleted;
        
        /// <remarks/>
        public event SaveSaleAudioOnlyCompletedEventHandler SaveSaleAudioOnlyCompleted;
        
        /// <remarks/>
        public event ListAudioCompletedEventHandler ListAudioCompleted;
        
        /// <remarks/>
        public event ListCustomerAudioCompletedEventHandler ListCustomerAudioCompleted;
        
        /// <remarks/>
        public event ListSaleAudioCompletedEventHandler ListSaleAudioCompleted;
        
        /// <remarks/>
        public event SaveMailMergeDocumentCompletedEventHandler SaveMailMergeDocumentCompleted;
        
        /// <remarks/>
        public event SaveMailMergeFeildsCompletedEventHandler SaveMailMergeFeildsCompleted;
        
        /// <remarks/>
        public event GetTemplateDocumentCompletedEventHandler GetTemplateDocumentCompleted;
        
        /// <remarks/>
        public event GetTemplateFieldsCompletedEventHandler GetTemplateFieldsCompleted;
        
        /// <remarks/>
        public event DeleteTemplateFieldsCompletedEventHandler DeleteTemplateFieldsCompleted;
        
        /// <remarks/>
        public event DeleteTemplateCompletedEventHandler DeleteTemplateCompleted;
        
        /// <remarks/>
        public event UpdateMailMergeDocumentCompletedEventHandler UpdateMailMergeDocumentCompleted;
        
        /// <remarks/>
        public event SearchMailMergeDocumentsCompletedEventHandler SearchMailMergeDocumentsCompleted;
        
        /// <remarks/>
        public event SearchMailMergeDocumentsListCompletedEventHandler SearchMailMergeDocumentsListCompleted;
        
        /// <remarks/>
        public event CheckTemplateNameCompletedEventHandler CheckTemplateNameCompleted;
        
        #if false // repeated: built from wsMain.MailMergeAndCommunicationHistory.cs
        /// <remarks/>
        public event MailMergeTypeListCompletedEventHandler MailMergeTypeListCompleted;
        
        /// <remarks/>
        public event MailMergeFieldListCompletedEventHandler MailMergeFieldListCompleted;
        
        /// <remarks/>
        public event SaveMailMergeTemplateFieldConfigurationCompletedEventHandler SaveMailMergeTemplateFieldConfigurationCompleted;
        
        /// <remarks/>
        public event GetMailMergeTemplateFieldsCompletedEventHandler GetMailMergeTemplateFieldsCompleted;
        
        /// <remarks/>
        public event DeleteMailMergeTemplateFieldsCompletedEventHandler DeleteMailMergeTemplateFieldsCompleted;
        #endif
    }
}
