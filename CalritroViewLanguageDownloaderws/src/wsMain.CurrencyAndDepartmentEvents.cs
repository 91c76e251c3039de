/*
 * Declares 26 public events on a SOAP HTTP client proxy class, covering suspended reasons, lead
 * mandatory fields, regions, currencies and their rates, company departments and functions, prepay
 * connection history and dealer returns. Each event has its own handler delegate type, so a
 * subscriber attaches only to the notification it cares about. These are field-like events, so
 * each holds no handler until code subscribes with +=, and raising one that has no subscribers
 * needs a null check.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Subscribing the same handler twice with += adds it twice to the multicast delegate, so
        /// it runs twice each time the event is raised, and -= removes only one of those
        /// occurrences.
        /// </summary>
        public event SuspendedReasonUpdateCompletedEventHandler SuspendedReasonUpdateCompleted;
        
        public event LeadMandatoryFieldListCompletedEventHandler LeadMandatoryFieldListCompleted;
        
        public event LeadMandatoryFieldListAllCompletedEventHandler LeadMandatoryFieldListAllCompleted;
        
        public event GetCustomerMandatoryFieldsFromLeadCompletedEventHandler GetCustomerMandatoryFieldsFromLeadCompleted;
        
        public event LeadMandatoryFieldUpdateCompletedEventHandler LeadMandatoryFieldUpdateCompleted;
        
        public event RegionListCompletedEventHandler RegionListCompleted;
        
        public event RegionSaveCompletedEventHandler RegionSaveCompleted;
        
        public event CurrencyListCompletedEventHandler CurrencyListCompleted;
        
        public event CurrencySaveCompletedEventHandler CurrencySaveCompleted;
        
        /// <summary>
        /// The three rate-list events are separate members with separate delegate types, so a
        /// handler on one of them receives nothing raised through the other two.
        /// </summary>
        public event CurrencyRatelistCompletedEventHandler CurrencyRatelistCompleted;
        
        public event CurrencyRatelist1CompletedEventHandler CurrencyRatelist1Completed;
        
        public event CurrencyRatelist2CompletedEventHandler CurrencyRatelist2Completed;
        
        public event CurrencyRateSaveCompletedEventHandler CurrencyRateSaveCompleted;
        
        public event ExchangeCurrencyRateSaveCompletedEventHandler ExchangeCurrencyRateSaveCompleted;
        
        public event CurrencyLookUpListCompletedEventHandler CurrencyLookUpListCompleted;
        
        public event CurrencyRateHistoryListCompletedEventHandler CurrencyRateHistoryListCompleted;
        
        public event CompanyDepartmentListCompletedEventHandler CompanyDepartmentListCompleted;
        
        public event ListProductCategoryPriceRuleCompletedEventHandler ListProductCategoryPriceRuleCompleted;
        
        public event CompanyDepartmentFunctionsListCompletedEventHandler CompanyDepartmentFunctionsListCompleted;
        
        public event PrepayConnectionHistoryCompletedEventHandler PrepayConnectionHistoryCompleted;
        
        public event PrepayConnectionHistoryDeleteCompletedEventHandler PrepayConnectionHistoryDeleteCompleted;
        
        public event GroupCompanyDepartmentFunctionListCompletedEventHandler GroupCompanyDepartmentFunctionListCompleted;
        
        public event DealerReturnSearchForOpenCompletedEventHandler DealerReturnSearchForOpenCompleted;
        
        /// <summary>
        /// The two numbered department-list events are likewise independent of each other and of
        /// DepartmentSearchCompleted, so each needs its own subscription.
        /// </summary>
        public event DepartmentList1CompletedEventHandler DepartmentList1Completed;
        
        public event DepartmentList2CompletedEventHandler DepartmentList2Completed;
        
        public event DepartmentSearchCompletedEventHandler DepartmentSearchCompleted;
    }
}
