using System.Diagnostics;
using System.Web.Services;
using System.ComponentModel;
using System.Web.Services.Protocols;
using System.Xml.Serialization;


namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event RejectedOrderListForManagerByteCompletedEventHandler RejectedOrderListForManagerByteCompleted;
        
        /// <remarks/>
        public event URUProfileListCompletedEventHandler URUProfileListCompleted;
        
        /// <remarks/>
        public event URUProfileDeatailListCompletedEventHandler URUProfileDeatailListCompleted;
        
        /// <remarks/>
        public event SaleOrderHistoryListCompletedEventHandler SaleOrderHistoryListCompleted;
        
        /// <remarks/>
        public event OriginalSaleOrderCompletedEventHandler OriginalSaleOrderCompleted;
        
        /// <remarks/>
        public event SalesAndConnectionSummaryLoadLookupCompletedEventHandler SalesAndConnectionSummaryLoadLookupCompleted;
        
        /// <remarks/>
        public event SalesAndConnectionSummaryCompletedEventHandler SalesAndConnectionSummaryCompleted;
        
        /// <remarks/>
        public event CashBackReportCompletedEventHandler CashBackReportCompleted;
        
        /// <remarks/>
        public event CashBackVoucherSearchCompletedEventHandler CashBackVoucherSearchCompleted;
        
        /// <remarks/>
        public event CashBackClaimBySaleOrderVoucherSearchCompletedEventHandler CashBackClaimBySaleOrderVoucherSearchCompleted;
        
        /// <remarks/>
        public event CashBackVoucherRptCompletedEventHandler CashBackVoucherRptCompleted;
        
        /// <remarks/>
        public event CashBackClaimInfoCompletedEventHandler CashBackClaimInfoCompleted;
        
        /// <remarks/>
        public event CashBackClaimBySaleOrderInfoCompletedEventHandler CashBackClaimBySaleOrderInfoCompleted;
        
        /// <remarks/>
        public event VoucherInfoCompletedEventHandler VoucherInfoCompleted;
        
        /// <remarks/>
        public event CashBackClaimSaveCompletedEventHandler CashBackClaimSaveCompleted;
        
        /// <remarks/>
        public event CashBackClaimBySaleOrderSaveCompletedEventHandler CashBackClaimBySaleOrderSaveCompleted;
        
        /// <remarks/>
        public event CashBackOnStopCompletedEventHandler CashBackOnStopCompleted;
        
        /// <remarks/>
        public event CashBackStopHistoryListCompletedEventHandler CashBackStopHistoryListCompleted;
        
        /// <remarks/>
        public event CashBackExportLoadLookupsCompletedEventHandler CashBackExportLoadLookupsCompleted;
        
        #if false // repeated: built from wsMain.CustomerCashBackAndPurchaseOrderStatus.cs
        /// <remarks/>
        public event CashBackExportCompletedEventHandler CashBackExportCompleted;
        
        /// <remarks/>
        public event CustomerCashBackDetailsCompletedEventHandler CustomerCashBackDetailsCompleted;
        
        /// <remarks/>
        public event CustomerCashBackStatementCompletedEventHandler CustomerCashBackStatementCompleted;
        
        /// <remarks/>
        public event CustomerCashBackVoucherDetailListCompletedEventHandler CustomerCashBackVoucherDetailListCompleted;
        
        /// <remarks/>
        public event CustomerCashBackKitFundDetailListCompletedEventHandler CustomerCashBackKitFundDetailListCompleted;
        
        /// <remarks/>
        public event PurchaseOrderStatusTypeListCompletedEventHandler PurchaseOrderStatusTypeListCompleted;
        #endif
    }
}
