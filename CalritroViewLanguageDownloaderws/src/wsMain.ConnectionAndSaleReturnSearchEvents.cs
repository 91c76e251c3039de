#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public event ConnectionListByConnectionIDCompletedEventHandler ConnectionListByConnectionIDCompleted;
        /// <remarks/>
        public event ConnectionComponentListCompletedEventHandler ConnectionComponentListCompleted;
        /// <remarks/>
        public event ConnectionDisconnectCompletedEventHandler ConnectionDisconnectCompleted;
        /// <remarks/>
        public event ConnectionDateChangeCompletedEventHandler ConnectionDateChangeCompleted;
        /// <remarks/>
        public event ConnectionViewListCompletedEventHandler ConnectionViewListCompleted;
        /// <remarks/>
        public event ConnectionViewSearchCompletedEventHandler ConnectionViewSearchCompleted;
        /// <remarks/>
        public event ConnectionViewHistoryCompletedEventHandler ConnectionViewHistoryCompleted;
        /// <remarks/>
        public event ConnectionExportLoadLookupsCompletedEventHandler ConnectionExportLoadLookupsCompleted;
        /// <remarks/>
        public event ConnectionDetailsForExportingCompletedEventHandler ConnectionDetailsForExportingCompleted;
        /// <remarks/>
        public event ConnectionComponentDetailsForExportingCompletedEventHandler ConnectionComponentDetailsForExportingCompleted;
        /// <remarks/>
        public event ConnectionUpdateExportedFlagCompletedEventHandler ConnectionUpdateExportedFlagCompleted;
        /// <remarks/>
        public event ConnectionDetailsForDirectExportingCompletedEventHandler ConnectionDetailsForDirectExportingCompleted;
        /// <remarks/>
        public event ConnectionSearchForConnectAfterDispatchCompleteCompletedEventHandler ConnectionSearchForConnectAfterDispatchCompleteCompleted;
        /// <remarks/>
        public event ConnectionSearchForConnectWhenDispatchingCompletedEventHandler ConnectionSearchForConnectWhenDispatchingCompleted;
        /// <remarks/>
        public event GetSamePhoneNumberInActiveConnectionsCompletedEventHandler GetSamePhoneNumberInActiveConnectionsCompleted;
        /// <remarks/>
        public event GetConnectionStatusListCompletedEventHandler GetConnectionStatusListCompleted;
        /// <remarks/>
        public event TempProductIDInsertCompletedEventHandler TempProductIDInsertCompleted;
        /// <remarks/>
        public event SaleReturnSearchByInvoiceRefForRetailCompletedEventHandler SaleReturnSearchByInvoiceRefForRetailCompleted;
        /// <remarks/>
        public event DealerReturnReceiveLookupCompletedEventHandler DealerReturnReceiveLookupCompleted;
        /// <remarks/>
        public event SaleReturnSearchByInvoiceRefCompletedEventHandler SaleReturnSearchByInvoiceRefCompleted;
        /// <remarks/>
        public event RetailSaleReturnSearchByInvoiceRefCompletedEventHandler RetailSaleReturnSearchByInvoiceRefCompleted;
        /// <remarks/>
        public event RetailSaleReturnSearchByInvoiceIdCompletedEventHandler RetailSaleReturnSearchByInvoiceIdCompleted;
        /// <remarks/>
        public event SaleReturnSearchByBarCodeCompletedEventHandler SaleReturnSearchByBarCodeCompleted;
        /// <remarks/>
        public event SaleReturnLoadWithLookUpsCompletedEventHandler SaleReturnLoadWithLookUpsCompleted;
    }
}

#pragma warning restore 1591
