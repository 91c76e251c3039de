/*
 * Declares public completion events on the partial SOAP client proxy wsMain, for sale return,
 * reason, pipeline and report operations. A caller attaches a handler before starting the matching
 * Async call. The private callback then raises the event with the result, Error, Cancelled and
 * UserState, and drops the outcome if no handler is attached, as SaleReturnLoadWithAllLookUps
 * shows.
 */
namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Raised by OnSaleReturnLoadWithAllLookUpsOperationCompleted. Handlers should check Error
        /// and Cancelled before reading the returned DataSet.
        /// </summary>
        public event SaleReturnLoadWithAllLookUpsCompletedEventHandler SaleReturnLoadWithAllLookUpsCompleted;

        /// <summary>
        /// Raised after SaleReturnListExistingSaleOrderAsync finishes. With a null userState,
        /// overlapping calls for different sale orders cannot be told apart here.
        /// </summary>
        public event SaleReturnListExistingSaleOrderCompletedEventHandler SaleReturnListExistingSaleOrderCompleted;

        /// <summary>
        /// Matches SaleReturnListExistingSaleOrderBySaleOrderDetailID, which takes a sale order
        /// detail ID rather than the sale order ID used above.
        /// </summary>
        public event SaleReturnListExistingSaleOrderBySaleOrderDetailIDCompletedEventHandler SaleReturnListExistingSaleOrderBySaleOrderDetailIDCompleted;

        public event SaleReturnLoadEmptySaleCompletedEventHandler SaleReturnLoadEmptySaleCompleted;

        public event SaleReturnProductCodeSearchCompletedEventHandler SaleReturnProductCodeSearchCompleted;

        public event SaleReturnQuantityReturnedCheckCompletedEventHandler SaleReturnQuantityReturnedCheckCompleted;

        public event SaleReturnConnectionListCompletedEventHandler SaleReturnConnectionListCompleted;

        public event SaleReturnCachBackPaidCheckCompletedEventHandler SaleReturnCachBackPaidCheckCompleted;

        public event SaleReturnProductListCompletedEventHandler SaleReturnProductListCompleted;

        public event ListProductForSaleFulfilmentCompletedEventHandler ListProductForSaleFulfilmentCompleted;

        public event SaleReturnSearchCompletedEventHandler SaleReturnSearchCompleted;

        /// <summary>
        /// This differs from SaleReturnSearchCompleted by a single letter and is a separate event,
        /// so subscribe to the one matching the call started.
        /// </summary>
        public event SaleReturnsSearchCompletedEventHandler SaleReturnsSearchCompleted;

        public event SaleReturnSearchByteCompletedEventHandler SaleReturnSearchByteCompleted;

        public event SaleReturnsSearchByteCompletedEventHandler SaleReturnsSearchByteCompleted;

        public event SaleExchangeTrackableItemListCompletedEventHandler SaleExchangeTrackableItemListCompleted;

        public event SaleReturnSaleReturnNonTrackableCheckCompletedEventHandler SaleReturnSaleReturnNonTrackableCheckCompleted;

        public event SaleAnalysisReportCompletedEventHandler SaleAnalysisReportCompleted;

        public event UpdateSaleNoteCompletedEventHandler UpdateSaleNoteCompleted;

        public event ReturnReasonListCompletedEventHandler ReturnReasonListCompleted;

        public event ReturnReasonSaveCompletedEventHandler ReturnReasonSaveCompleted;

        public event ClawbackReasonListCompletedEventHandler ClawbackReasonListCompleted;

        public event ClawbackReasonSaveCompletedEventHandler ClawbackReasonSaveCompleted;

        public event SalePipeLineSearchCompletedEventHandler SalePipeLineSearchCompleted;

        public event SalePipeLineDetailCompletedEventHandler SalePipeLineDetailCompleted;

        public event TariffHandsetReportCompletedEventHandler TariffHandsetReportCompleted;
    }
}
