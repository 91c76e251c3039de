namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event EBusinessProcessListWithSupplierTypeCompletedEventHandler EBusinessProcessListWithSupplierTypeCompleted;
        
        /// <remarks/>
        public event UpfrontSubsidyClaimServiceProviderListCompletedEventHandler UpfrontSubsidyClaimServiceProviderListCompleted;
        
        /// <remarks/>
        public event CheckDuplicateSupplierReferenceCompletedEventHandler CheckDuplicateSupplierReferenceCompleted;
        
        /// <remarks/>
        public event EmployeeCategoryListCompletedEventHandler EmployeeCategoryListCompleted;
        
        /// <remarks/>
        public event EmployeeCategorySaveCompletedEventHandler EmployeeCategorySaveCompleted;
        
        /// <remarks/>
        public event SupplierCategoryListCompletedEventHandler SupplierCategoryListCompleted;
        
        /// <remarks/>
        public event SupplierCategorySaveCompletedEventHandler SupplierCategorySaveCompleted;
        
        /// <remarks/>
        public event ContactCommunicationSelectCompletedEventHandler ContactCommunicationSelectCompleted;
        
        /// <remarks/>
        public event ContactSelectCompletedEventHandler ContactSelectCompleted;
        
        /// <remarks/>
        public event ContactListCompletedEventHandler ContactListCompleted;
        
        /// <remarks/>
        public event ContactSelectAllWithoutPrimaryContactCompletedEventHandler ContactSelectAllWithoutPrimaryContactCompleted;
        
        /// <remarks/>
        public event ContactSelectAllCompletedEventHandler ContactSelectAllCompleted;
        
        /// <remarks/>
        public event ContactUpdateCompletedEventHandler ContactUpdateCompleted;
        
        /// <remarks/>
        public event ContactCommunicationForOwnerCompletedEventHandler ContactCommunicationForOwnerCompleted;
        
        /// <remarks/>
        public event ContactWithMarketingFalgsUpdateCompletedEventHandler ContactWithMarketingFalgsUpdateCompleted;
        
        /// <remarks/>
        public event CommunicationTypeListCompletedEventHandler CommunicationTypeListCompleted;
        
        /// <remarks/>
        public event FileFormatListCompletedEventHandler FileFormatListCompleted;
        
        /// <remarks/>
        public event CustomerCategoryListCompletedEventHandler CustomerCategoryListCompleted;
        
        /// <remarks/>
        public event CustomerCategorySaveCompletedEventHandler CustomerCategorySaveCompleted;
        
        /// <remarks/>
        public event CustomerReportCompletedEventHandler CustomerReportCompleted;
        
        /// <remarks/>
        public event CustomerOutstandingAmountDetailCompletedEventHandler CustomerOutstandingAmountDetailCompleted;
        
        /// <remarks/>
        public event ExistingBankDetailsForCompletedEventHandler ExistingBankDetailsForCompleted;
        
        /// <remarks/>
        public event ListCustomerBankAccountCompletedEventHandler ListCustomerBankAccountCompleted;
        
        /// <remarks/>
        public event CustomerBankAccountSaveCompletedEventHandler CustomerBankAccountSaveCompleted;
        
        /// <remarks/>
        public event CustomerListWithAccountSummaryCompletedEventHandler CustomerListWithAccountSummaryCompleted;
        
        /// <remarks/>
        public event CustomerOpportunitySelectCompletedEventHandler CustomerOpportunitySelectCompleted;
    }
}
