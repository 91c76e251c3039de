namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;

    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event StockTransferSelectCompletedEventHandler StockTransferSelectCompleted;
        
        /// <remarks/>
        public event StockTransferUpdateCompletedEventHandler StockTransferUpdateCompleted;
        
        /// <remarks/>
        public event StockTransferDetailProductSearchCompletedEventHandler StockTransferDetailProductSearchCompleted;
        
        /// <remarks/>
        public event StockTransferDetailProductSearchForTPointCompletedEventHandler StockTransferDetailProductSearchForTPointCompleted;
        
        /// <remarks/>
        public event StockTransferLocationUpdateCompletedEventHandler StockTransferLocationUpdateCompleted;
        
        /// <remarks/>
        public event ExternalSupplierListCompletedEventHandler ExternalSupplierListCompleted;
        
        /// <remarks/>
        public event SaveExternalSupplierCompletedEventHandler SaveExternalSupplierCompleted;
        
        /// <remarks/>
        public event CompanyListCompletedEventHandler CompanyListCompleted;
        
        /// <remarks/>
        public event CompanySaveCompletedEventHandler CompanySaveCompleted;
        
        /// <remarks/>
        public event LicenseModuleListCompletedEventHandler LicenseModuleListCompleted;
        
        /// <remarks/>
        public event LicenseModuleSaveCompletedEventHandler LicenseModuleSaveCompleted;
        
        /// <remarks/>
        public event CompanySupplierListCompletedEventHandler CompanySupplierListCompleted;
        
        /// <remarks/>
        public event CompanySupplierAddressListCompletedEventHandler CompanySupplierAddressListCompleted;
        
        /// <remarks/>
        public event CompanyCustomerAddressListCompletedEventHandler CompanyCustomerAddressListCompleted;
        
        /// <remarks/>
        public event CompanySupplierSaveCompletedEventHandler CompanySupplierSaveCompleted;
        
        /// <remarks/>
        public event CompanyCustomerListCompletedEventHandler CompanyCustomerListCompleted;
        
        /// <remarks/>
        public event CompanyCustomerSaveCompletedEventHandler CompanyCustomerSaveCompleted;
        
        /// <remarks/>
        public event CompanySupplierTypesListCompletedEventHandler CompanySupplierTypesListCompleted;
        
        /// <remarks/>
        public event CompanySupplierTypesSaveCompletedEventHandler CompanySupplierTypesSaveCompleted;
        
        /// <remarks/>
        public event SystemSettingListCompletedEventHandler SystemSettingListCompleted;
        
        /// <remarks/>
        public event SystemSettingListWithEmployeeListCompletedEventHandler SystemSettingListWithEmployeeListCompleted;
        
        /// <remarks/>
        public event SystemSettingUpdateCompletedEventHandler SystemSettingUpdateCompleted;
        
        /// <remarks/>
        public event CustomerMandatoryFieldListCompletedEventHandler CustomerMandatoryFieldListCompleted;
        
        /// <remarks/>
        public event CustomerMandatoryFieldUpdateCompletedEventHandler CustomerMandatoryFieldUpdateCompleted;
        
        /// <remarks/>
        public event CompanyChannelTargetListCompletedEventHandler CompanyChannelTargetListCompleted;
        
        /// <remarks/>
        public event CompanyChannelTargetSaveCompletedEventHandler CompanyChannelTargetSaveCompleted;
    }
}
