/*
 * Declares the completion events of the wsMain SOAP client proxy, one per asynchronous service
 * operation. Each ...Async method starts a call through InvokeAsync, and when the reply arrives
 * the matching On...OperationCompleted callback wraps the results, error, cancellation flag and
 * user state in event args and raises the event declared here. A handler attached after the reply
 * has arrived misses it, because the callback checks for subscribers only at that moment.
 */
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Web.Services;
using System.Web.Services.Protocols;

namespace Calritro.View.Common.ws
{
    public partial class wsMain : SoapHttpClientProtocol
    {
        public event ListProductwithProductSupplierCompletedEventHandler ListProductwithProductSupplierCompleted;
        public event ListSuppliersWithSuppliedProductCompletedEventHandler ListSuppliersWithSuppliedProductCompleted;
        public event ProductCommissionBySupplierListCompletedEventHandler ProductCommissionBySupplierListCompleted;
        public event SuppliersProductListCompletedEventHandler SuppliersProductListCompleted;
        public event ListActiveProductSupplierCompletedEventHandler ListActiveProductSupplierCompleted;
        public event ProductSupplierCostForSynchronizingCompletedEventHandler ProductSupplierCostForSynchronizingCompleted;
        public event ProductSupplierCostListForIDCompletedEventHandler ProductSupplierCostListForIDCompleted;
        public event LatestSupplierProductCostListCompletedEventHandler LatestSupplierProductCostListCompleted;
        public event ProductSupplierCostListCompletedEventHandler ProductSupplierCostListCompleted;
        public event ProductSupplierCostListForSetUpCompletedEventHandler ProductSupplierCostListForSetUpCompleted;
        /// <summary>
        /// Its args wrap a DataSet reply, while the save events that follow report the service's
        /// boolean outcome instead.
        /// </summary>
        public event SaveProductSupplierCompletedEventHandler SaveProductSupplierCompleted;
        public event ProductSupplierCostSaveCompletedEventHandler ProductSupplierCostSaveCompleted;
        /// <summary>
        /// The event keeps the service's Syncronizing spelling, and its completion callback refers
        /// to it by this exact name, so renaming one means renaming both.
        /// </summary>
        public event ProductSupplierCostSaveBySyncronizingCompletedEventHandler ProductSupplierCostSaveBySyncronizingCompleted;
        public event ProductSupplierSaveCompletedEventHandler ProductSupplierSaveCompleted;
        public event ProductPriceProtectionListForIDCompletedEventHandler ProductPriceProtectionListForIDCompleted;
        /// <summary>
        /// Each event has its own delegate type, so a handler must match that type's signature
        /// rather than a shared one.
        /// </summary>
        public event ProductPriceProtectionListCompletedEventHandler ProductPriceProtectionListCompleted;
        public event ProductPriceProtectionSetupSaveCompletedEventHandler ProductPriceProtectionSetupSaveCompleted;
        public event ListProductPriceProtectionCompletedEventHandler ListProductPriceProtectionCompleted;
        public event SaveProductPriceProtectionCompletedEventHandler SaveProductPriceProtectionCompleted;
        public event ProductPriceProtectionSaveCompletedEventHandler ProductPriceProtectionSaveCompleted;
        public event ProductCountryAverageCostListCompletedEventHandler ProductCountryAverageCostListCompleted;
        public event ProductClassTrackingListForClassCompletedEventHandler ProductClassTrackingListForClassCompleted;
        public event ProductPriceCommissionCashBackListCompletedEventHandler ProductPriceCommissionCashBackListCompleted;
        public event ProductCategoryListCompletedEventHandler ProductCategoryListCompleted;
        public event ProductCategoryListforTransferCompletedEventHandler ProductCategoryListforTransferCompleted;
    }
}
