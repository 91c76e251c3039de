/*
 * Declares the public events through which callers of this SOAP client proxy are notified when
 * calls complete. The calls cover departments, countries, notifications, VAT rules, tax groups,
 * language translations and resource files, and trackable formats. Each event holds no handlers
 * until one is subscribed.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// With no subscribers the event's delegate is null, so code raising this or any event
        /// below must check for null first.
        /// </summary>
        public event DepartmentSaveCompletedEventHandler DepartmentSaveCompleted;
        
        public event CountryListCompletedEventHandler CountryListCompleted;
        
        public event OperationalCountryListCompletedEventHandler OperationalCountryListCompleted;
        
        public event CountrySaveCompletedEventHandler CountrySaveCompleted;
        
        public event SelectedCountryCompletedEventHandler SelectedCountryCompleted;
        
        public event CountryListForNameCompletedEventHandler CountryListForNameCompleted;
        
        public event LoadDataCompletedEventHandler LoadDataCompleted;
        
        public event ListNotificationsCompletedEventHandler ListNotificationsCompleted;
        
        /// <summary>
        /// Subscribing the same handler twice adds it twice, so it runs twice per raise, and
        /// removing it once leaves one copy attached.
        /// </summary>
        public event VATRuleWithRateListCompletedEventHandler VATRuleWithRateListCompleted;
        
        public event VATRuleListCompletedEventHandler VATRuleListCompleted;
        
        public event SaveVATRuleCompletedEventHandler SaveVATRuleCompleted;
        
        public event VATRuleProductTypeListCompletedEventHandler VATRuleProductTypeListCompleted;
        
        public event TaxGroupListCompletedEventHandler TaxGroupListCompleted;
        
        public event TaxGroupListForDealerCompletedEventHandler TaxGroupListForDealerCompleted;
        
        public event TaxGroupSaveCompletedEventHandler TaxGroupSaveCompleted;
        
        public event TaxGroupListByProductCompletedEventHandler TaxGroupListByProductCompleted;
        
        public event ListTaxGroupTypeCompletedEventHandler ListTaxGroupTypeCompleted;
        
        /// <summary>
        /// A handler attached after a notification has been raised does not receive that earlier
        /// notification, so subscribe before starting the matching call.
        /// </summary>
        public event LanguageTranslationSearchCompletedEventHandler LanguageTranslationSearchCompleted;
        
        public event DealerLanguageListCompletedEventHandler DealerLanguageListCompleted;
        
        public event LanguageTranslationSaveCompletedEventHandler LanguageTranslationSaveCompleted;
        
        public event LanguageResourceFileSaveCompletedEventHandler LanguageResourceFileSaveCompleted;
        
        public event LanguageListCompletedEventHandler LanguageListCompleted;
        
        public event LanguageSaveCompletedEventHandler LanguageSaveCompleted;
        
        public event TrackableFormatListCompletedEventHandler TrackableFormatListCompleted;
        
        public event DataTypeListCompletedEventHandler DataTypeListCompleted;
        
        public event StockAgeNotificationsCompletedEventHandler StockAgeNotificationsCompleted;
        
        public event TrackableFormatSaveCompletedEventHandler TrackableFormatSaveCompleted;
        
        /// <summary>
        /// Each subscribed handler keeps its target object reachable for as long as this proxy
        /// instance lives, so remove handlers from long-lived proxies when their subscribers are
        /// discarded.
        /// </summary>
        public event TrackableFormatTypeSaveCompletedEventHandler TrackableFormatTypeSaveCompleted;
    }
}
