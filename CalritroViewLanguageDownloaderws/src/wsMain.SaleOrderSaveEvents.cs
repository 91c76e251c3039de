namespace Calritro.View.Common.ws {
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event ChangeSaleAdminCompletedEventHandler ChangeSaleAdminCompleted;
        
        /// <remarks/>
        public event WebSaleImportDetailsListCompletedEventHandler WebSaleImportDetailsListCompleted;
        
        /// <remarks/>
        public event ProcessWebSalesCompletedEventHandler ProcessWebSalesCompleted;
        
        /// <remarks/>
        public event WebSaleImportAllInsertCompletedEventHandler WebSaleImportAllInsertCompleted;

        /// <remarks/>
        public event SaleOrderListCompletedEventHandler SaleOrderListCompleted;

        
        /// <remarks/>
        public event SaleOrderListByDealerCompletedEventHandler SaleOrderListByDealerCompleted;

        
        /// <remarks/>
        public event SaleOrderDetailListCompletedEventHandler SaleOrderDetailListCompleted;
        
        /// <remarks/>
        public event SaleOrderItemViaExSaleOrderDtlIDListCompletedEventHandler SaleOrderItemViaExSaleOrderDtlIDListCompleted;

        /// <remarks/>
        public event SaleOrderItemListCompletedEventHandler SaleOrderItemListCompleted;

        /// <remarks/>
        public event SaleOrderLayawayListCompletedEventHandler SaleOrderLayawayListCompleted;

        
        /// <remarks/>
        public event SaleOrderSaveCompletedEventHandler SaleOrderSaveCompleted;

        
        /// <remarks/>
        public event SaleOrderSaveWithWorkstationCompletedEventHandler SaleOrderSaveWithWorkstationCompleted;

        /// <remarks/>
        public event SaleOrderSaveWithTransactionCompletedEventHandler SaleOrderSaveWithTransactionCompleted;
        
        /// <remarks/>
        public event DealerReturnSaleOrderSaveWithTransactionCompletedEventHandler DealerReturnSaleOrderSaveWithTransactionCompleted;

        /// <remarks/>
        public event UpdatePOReferenceCompletedEventHandler UpdatePOReferenceCompleted;

        /// <remarks/>
        public event SaleOrderItemUpdateCompletedEventHandler SaleOrderItemUpdateCompleted;

        /// <remarks/>
        public event SaleOrderRetailSaveCompletedEventHandler SaleOrderRetailSaveCompleted;

        /// <remarks/>
        public event CancelSaleOrdersCompletedEventHandler CancelSaleOrdersCompleted;

        /// <remarks/>
        public event SaleOrderCancelCompletedEventHandler SaleOrderCancelCompleted;

        /// <remarks/>
        public event SaleOrderCancelValidateCompletedEventHandler SaleOrderCancelValidateCompleted;

        /// <remarks/>
        public event CorrectSaleOrderStatusCompletedEventHandler CorrectSaleOrderStatusCompleted;

        /// <remarks/>
        public event SaleMatrixInitialDataListCompletedEventHandler SaleMatrixInitialDataListCompleted;

        /// <remarks/>
        public event SaleDealMatrixInitialDataListCompletedEventHandler SaleDealMatrixInitialDataListCompleted;

        /// <remarks/>
        public event SaleHandsetTariffMatrixListCompletedEventHandler SaleHandsetTariffMatrixListCompleted;
        
        /// <remarks/>
        public event SaleHandsetTariffMatrixByteListCompletedEventHandler SaleHandsetTariffMatrixByteListCompleted;
    }
}
