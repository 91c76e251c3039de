namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;


    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event LeadOpportunitySelectCompletedEventHandler LeadOpportunitySelectCompleted;
        
        /// <remarks/>
        public event SearchLeadForDisplayingCompletedEventHandler SearchLeadForDisplayingCompleted;
        
        /// <remarks/>
        public event LeadDeleteAsMarkCompletedEventHandler LeadDeleteAsMarkCompleted;
        
        /// <remarks/>
        public event CustomerAllDataLoadCompletedEventHandler CustomerAllDataLoadCompleted;
        
        /// <remarks/>
        public event CustomerAllDataLoadByteCompletedEventHandler CustomerAllDataLoadByteCompleted;
        
        /// <remarks/>
        public event ProductCountryAverageCostListForMultipleProductsCompletedEventHandler ProductCountryAverageCostListForMultipleProductsCompleted;
        
        /// <remarks/>
        public event ProductCountryAverageCostSaveCompletedEventHandler ProductCountryAverageCostSaveCompleted;
        
        /// <remarks/>
        public event ProductPriceHistoryListCompletedEventHandler ProductPriceHistoryListCompleted;

        /// <remarks/>
        public event HandSetTariffPriceCountryListCompletedEventHandler HandSetTariffPriceCountryListCompleted;
        
        /// <remarks/>
        public event HandSetTariffPriceCheckEffectiveDateServerCompletedEventHandler HandSetTariffPriceCheckEffectiveDateServerCompleted;

        /// <remarks/>
        public event HandSetTariffCommissionSaveAddonCompletedEventHandler HandSetTariffCommissionSaveAddonCompleted;
        
        /// <remarks/>
        public event HandSetTariffPriceSaveAddonCompletedEventHandler HandSetTariffPriceSaveAddonCompleted;

        /// <remarks/>
        public event HandSetTariffCashBackSaveAddonCompletedEventHandler HandSetTariffCashBackSaveAddonCompleted;

        /// <remarks/>
        public event HandSetTariffPriceSaveCompletedEventHandler HandSetTariffPriceSaveCompleted;

        /// <remarks/>
        public event HandSetTariffPriceSaveEffectiveFromNowCompletedEventHandler HandSetTariffPriceSaveEffectiveFromNowCompleted;

        /// <remarks/>
        public event HandSetTariffCashBackListCompletedEventHandler HandSetTariffCashBackListCompleted;
        
        /// <remarks/>
        public event HandSetTariffCashBackSaveCompletedEventHandler HandSetTariffCashBackSaveCompleted;
        
        /// <remarks/>
        public event HandsetTariffCommissionListCompletedEventHandler HandsetTariffCommissionListCompleted;
        
        /// <remarks/>
        public event HandSetTariffCommissionSaveForSynchronizingCompletedEventHandler HandSetTariffCommissionSaveForSynchronizingCompleted;
        
        /// <remarks/>
        public event HandSetTariffCommissionSaveCompletedEventHandler HandSetTariffCommissionSaveCompleted;
        
        /// <remarks/>
        public event HandSetTariffCommissionDeleteCompletedEventHandler HandSetTariffCommissionDeleteCompleted;

        /// <remarks/>
        public event TitleListCompletedEventHandler TitleListCompleted;
        
        /// <remarks/>
        public event TitleSaveCompletedEventHandler TitleSaveCompleted;
        
        /// <remarks/>
        public event SiteCategoryListCompletedEventHandler SiteCategoryListCompleted;
    }
}
