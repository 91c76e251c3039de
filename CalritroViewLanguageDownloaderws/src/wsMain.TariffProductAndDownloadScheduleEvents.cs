using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        #if false // repeated: built from wsMain.ProductCommissionAndBarCodes.cs
        /// <remarks/>
        public event SaveProductCommissionCountryCompletedEventHandler SaveProductCommissionCountryCompleted;
        
        /// <remarks/>
        public event ProductCommissionCountrySaveCompletedEventHandler ProductCommissionCountrySaveCompleted;
        
        /// <remarks/>
        public event ProductCommissionCountryDeleteCompletedEventHandler ProductCommissionCountryDeleteCompleted;
        
        /// <remarks/>
        public event ProductBarCodeSaveCompletedEventHandler ProductBarCodeSaveCompleted;
        
        /// <remarks/>
        public event ProductBarCodeListCompletedEventHandler ProductBarCodeListCompleted;
        
        /// <remarks/>
        public event ProductClassTaxRateListCompletedEventHandler ProductClassTaxRateListCompleted;
        
        /// <remarks/>
        public event ProductPriceSetUpListCompletedEventHandler ProductPriceSetUpListCompleted;
        #endif
        
        /// <remarks/>
        public event ProductPriceCheckEffectiveDateCompletedEventHandler ProductPriceCheckEffectiveDateCompleted;
        
        /// <remarks/>
        public event ProductPriceCheckEffectiveDateServerCompletedEventHandler ProductPriceCheckEffectiveDateServerCompleted;
        
        /// <remarks/>
        public event ProductSearchByTrackableNumberCompletedEventHandler ProductSearchByTrackableNumberCompleted;
        
        /// <remarks/>
        public event ProductSearchFullTextCompletedEventHandler ProductSearchFullTextCompleted;
        
        /// <remarks/>
        public event GetTariffDetailsCompletedEventHandler GetTariffDetailsCompleted;
        
        /// <remarks/>
        public event TariffProductListCompletedEventHandler TariffProductListCompleted;
        
        /// <remarks/>
        public event TariffProductFindProductClassCompletedEventHandler TariffProductFindProductClassCompleted;
        
        /// <remarks/>
        public event TariffProductSaveCompletedEventHandler TariffProductSaveCompleted;
        
        /// <remarks/>
        public event AdditionalCommissionProductListCompletedEventHandler AdditionalCommissionProductListCompleted;
        
        /// <remarks/>
        public event LastRepositorySynchronisedDetailsCompletedEventHandler LastRepositorySynchronisedDetailsCompleted;
        
        /// <remarks/>
        public event LastSynchronisedDetailsCompletedEventHandler LastSynchronisedDetailsCompleted;
        
        /// <remarks/>
        public event SynchronisedListCompletedEventHandler SynchronisedListCompleted;
        
        /// <remarks/>
        public event ProductDownLoadScheduleListCompletedEventHandler ProductDownLoadScheduleListCompleted;
        
        /// <remarks/>
        public event ProductDownLoadScheduleList1CompletedEventHandler ProductDownLoadScheduleList1Completed;
        
        /// <remarks/>
        public event ProductDownLoadScheduleSaveCompletedEventHandler ProductDownLoadScheduleSaveCompleted;
        
        /// <remarks/>
        public event ProductDownLoadScheduleSearchCompletedEventHandler ProductDownLoadScheduleSearchCompleted;
        
        /// <remarks/>
        public event ProductDownLoadScheduleDeleteCompletedEventHandler ProductDownLoadScheduleDeleteCompleted;

        /// <remarks/>
        public event SynchronisingSaveCompletedEventHandler SynchronisingSaveCompleted;
    }
}
