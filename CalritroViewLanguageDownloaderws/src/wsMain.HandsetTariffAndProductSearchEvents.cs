namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event HandsetTariffCommissionForSynchronizingCompletedEventHandler HandsetTariffCommissionForSynchronizingCompleted;
        
        /// <remarks/>
        public event HansetTariffMetrixCompletedEventHandler HansetTariffMetrixCompleted;
        
        /// <remarks/>
        public event HansetTariffMetrixByteCompletedEventHandler HansetTariffMetrixByteCompleted;
        
        /// <remarks/>
        public event HansetTariffMetrixForAddonByteCompletedEventHandler HansetTariffMetrixForAddonByteCompleted;
        
        /// <remarks/>
        public event CalculateGPDailyTotalCompletedEventHandler CalculateGPDailyTotalCompleted;
        
        /// <remarks/>
        public event CancelLayawayCompletedEventHandler CancelLayawayCompleted;
        
        /// <remarks/>
        public event HansetTariffInMetrixCompletedEventHandler HansetTariffInMetrixCompleted;
        
        /// <remarks/>
        public event HandsetTariffCombinationDetailsCompletedEventHandler HandsetTariffCombinationDetailsCompleted;
        
        /// <remarks/>
        public event HandsetTariffPriceDetailsCompletedEventHandler HandsetTariffPriceDetailsCompleted;
        
        /// <remarks/>
        public event HandsetTariffCashBackDetailsCompletedEventHandler HandsetTariffCashBackDetailsCompleted;
        
        /// <remarks/>
        public event HandsetTariffCommissionDetailsCompletedEventHandler HandsetTariffCommissionDetailsCompleted;
        
        /// <remarks/>
        public event HandsetCostDetailsCompletedEventHandler HandsetCostDetailsCompleted;
        
        /// <remarks/>
        public event HandsetTariffSaveCompletedEventHandler HandsetTariffSaveCompleted;
        
        /// <remarks/>
        public event ProductCodeValidationCompletedEventHandler ProductCodeValidationCompleted;
        
        /// <remarks/>
        public event ProductActiveUpdateCompletedEventHandler ProductActiveUpdateCompleted;
        
        /// <remarks/>
        public event ProductNameValidationCompletedEventHandler ProductNameValidationCompleted;
        
        /// <remarks/>
        public event ProductSearchCompletedEventHandler ProductSearchCompleted;
        
        /// <remarks/>
        public event ProductSearchForProductSetupCompletedEventHandler ProductSearchForProductSetupCompleted;
        
        #if false // repeated: built from wsMain.ProductSearchRetail.cs
        /// <remarks/>
        public event ProductSynchronisingSearchCompletedEventHandler ProductSynchronisingSearchCompleted;
        
        /// <remarks/>
        public event ProductSearchForProductSetup1CompletedEventHandler ProductSearchForProductSetup1Completed;
        
        /// <remarks/>
        public event ProductSynchronisingSearch1CompletedEventHandler ProductSynchronisingSearch1Completed;
        
        /// <remarks/>
        public event ProductSynchronisingSearchForServiceCompletedEventHandler ProductSynchronisingSearchForServiceCompleted;
        
        /// <remarks/>
        public event ProductSearchRetailCompletedEventHandler ProductSearchRetailCompleted;
        
        /// <remarks/>
        public event ProductSearchRetail2CompletedEventHandler ProductSearchRetail2Completed;
        
        /// <remarks/>
        public event ProductSearchRetailByteCompletedEventHandler ProductSearchRetailByteCompleted;
        #endif
    }
}
