/*
 * Completion events for the asynchronous calls of the wsMain SOAP client, each typed with its own
 * handler delegate. An Async method starts a call, and when the reply or an error arrives, its
 * private completion callback wraps the results in the matching args type and raises the event
 * declared here. Handlers on these events are how callers of the Async methods receive results;
 * the synchronous methods return their values directly.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Handlers run from the callback that InvokeAsync posts, so they execute on the
        /// synchronization context that was current when the Async method was called.
        /// </summary>
        public event SynchronisedSupplierListCompletedEventHandler SynchronisedSupplierListCompleted;
        public event SynchronisedConnectionDefinitionListCompletedEventHandler SynchronisedConnectionDefinitionListCompleted;
        public event SynchronisedProductListCompletedEventHandler SynchronisedProductListCompleted;
        public event SupplierSynchronisingSaveCompletedEventHandler SupplierSynchronisingSaveCompleted;
        public event ConnectionDefinitionSynchronisingSaveCompletedEventHandler ConnectionDefinitionSynchronisingSaveCompleted;
        public event ProductSynchronisingSaveCompletedEventHandler ProductSynchronisingSaveCompleted;
        public event DbVersionCompletedEventHandler DbVersionCompleted;
        public event CountryProductTypeListCompletedEventHandler CountryProductTypeListCompleted;
        public event ProductPriceCountryListCompletedEventHandler ProductPriceCountryListCompleted;
        public event ProductPriceCountryListForSetupCompletedEventHandler ProductPriceCountryListForSetupCompleted;
        public event ProductPriceCountryForSynchronizingCompletedEventHandler ProductPriceCountryForSynchronizingCompleted;
        /// <summary>
        /// Raised only if a handler is attached when the reply arrives; otherwise the outcome of
        /// ProductCashBackForSyncronizingAsync, including any error, is dropped.
        /// </summary>
        public event ProductCashBackForSyncronizingCompletedEventHandler ProductCashBackForSyncronizingCompleted;
        public event ProductCashBackListCompletedEventHandler ProductCashBackListCompleted;
        public event ProductCashBackSetUpListCompletedEventHandler ProductCashBackSetUpListCompleted;
        public event CommissionCalculationForProductCommissionCompletedEventHandler CommissionCalculationForProductCommissionCompleted;
        public event ProductPriceCountrySaveCompletedEventHandler ProductPriceCountrySaveCompleted;
        public event ProductPriceCountrySaveEffectiveFromNowCompletedEventHandler ProductPriceCountrySaveEffectiveFromNowCompleted;
        public event SaleOrderDetailPriceUpdateCompletedEventHandler SaleOrderDetailPriceUpdateCompleted;
        public event ProductPriceCountrySaveBySyncronizingCompletedEventHandler ProductPriceCountrySaveBySyncronizingCompleted;
        public event ProductCashBackSaveCompletedEventHandler ProductCashBackSaveCompleted;
        public event ProductCashBackSaveBySyncronizingCompletedEventHandler ProductCashBackSaveBySyncronizingCompleted;
        public event ProductSupplierListForSynchronizingCompletedEventHandler ProductSupplierListForSynchronizingCompleted;
        public event ProductSupplierListCompletedEventHandler ProductSupplierListCompleted;
        public event ProductSupplierListAltCompletedEventHandler ProductSupplierListAltCompleted;
        /// <summary>
        /// Failures and cancellations of ProductSupplierSearchAsync reach handlers through the
        /// Error and Cancelled values copied into the args passed to this event, not as thrown
        /// exceptions.
        /// </summary>
        public event ProductSupplierSearchCompletedEventHandler ProductSupplierSearchCompleted;
    }
}
