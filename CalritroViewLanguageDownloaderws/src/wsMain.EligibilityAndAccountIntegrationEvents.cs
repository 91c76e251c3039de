namespace Calritro.View.Common.ws {
  using System.Web.Services;
  using System.Web.Services.Protocols;
  using System.Xml.Serialization;
  public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
    /// <remarks/>
    public event NetworkChangePasswordRequestSaveCompletedEventHandler NetworkChangePasswordRequestSaveCompleted;
    /// <remarks/>
    public event NetworkChangePasswordRequestListCompletedEventHandler NetworkChangePasswordRequestListCompleted;
    /// <remarks/>
    public event ConnectionForEligibilityCheckCompletedEventHandler ConnectionForEligibilityCheckCompleted;
    /// <remarks/>
    public event ConnectionForEligibilityCheckSaveCompletedEventHandler ConnectionForEligibilityCheckSaveCompleted;
    /// <remarks/>
    public event SearchMasterDataForSynchronzeCompletedEventHandler SearchMasterDataForSynchronzeCompleted;
    /// <remarks/>
    public event UpdateSaleOrderSupplierResponseCompletedEventHandler UpdateSaleOrderSupplierResponseCompleted;
    /// <remarks/>
    public event SupplierRespondStatusListCompletedEventHandler SupplierRespondStatusListCompleted;
    /// <remarks/>
    public event ReturnRejectUpdateCompletedEventHandler ReturnRejectUpdateCompleted;
    /// <remarks/>
    public event ReturnRejectConfirmCompletedEventHandler ReturnRejectConfirmCompleted;
    /// <remarks/>
    public event ScheduleListCompletedEventHandler ScheduleListCompleted;
    /// <remarks/>
    public event ScheduleSaveCompletedEventHandler ScheduleSaveCompleted;
    /// <remarks/>
    public event SaleOrderTypeListCompletedEventHandler SaleOrderTypeListCompleted;
    /// <remarks/>
    public event AccountIntegrationInvoiceDetailListCompletedEventHandler AccountIntegrationInvoiceDetailListCompleted;
    /// <remarks/>
    public event AccountIntegrationInvoiceSaveCompletedEventHandler AccountIntegrationInvoiceSaveCompleted;
    /// <remarks/>
    public event AccountIntegrationCustomerSaveCompletedEventHandler AccountIntegrationCustomerSaveCompleted;
    /// <remarks/>
    public event AccountIntegrationProductInvoiceDetailCompletedEventHandler AccountIntegrationProductInvoiceDetailCompleted;
    /// <remarks/>
    public event AccountIntegrationProductCashBackPaymentDetailListCompletedEventHandler AccountIntegrationProductCashBackPaymentDetailListCompleted;
    /// <remarks/>
    public event AccountIntegrationCashBackPaymentDetailListCompletedEventHandler AccountIntegrationCashBackPaymentDetailListCompleted;
    /// <remarks/>
    public event AccountIntegrationCashBackPaymentSaveCompletedEventHandler AccountIntegrationCashBackPaymentSaveCompleted;
    /// <remarks/>
    public event AccountIntegrationRejectedCashBackDetailListCompletedEventHandler AccountIntegrationRejectedCashBackDetailListCompleted;
    /// <remarks/>
    public event AccountIntegrationRejectedCashBackSaveCompletedEventHandler AccountIntegrationRejectedCashBackSaveCompleted;
    /// <remarks/>
    public event AccountIntegrationCustomerDetailListCompletedEventHandler AccountIntegrationCustomerDetailListCompleted;
    /// <remarks/>
    public event AccountIntegrationContraDetailListCompletedEventHandler AccountIntegrationContraDetailListCompleted;
    /// <remarks/>
    public event AccountIntegrationExchangeDiffDetailListCompletedEventHandler AccountIntegrationExchangeDiffDetailListCompleted;
  }
}
