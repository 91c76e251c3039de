namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public event ProductCategoryListForSupplier_NetworkCompletedEventHandler ProductCategoryListForSupplier_NetworkCompleted;

        /// <remarks/>
        public event ProductCategoryTangibleListCompletedEventHandler ProductCategoryTangibleListCompleted;

        /// <remarks/>
        public event ProductCategoryTangibleList1CompletedEventHandler ProductCategoryTangibleList1Completed;

        /// <remarks/>
        public event ProductCategoryTangibleListByteCompletedEventHandler ProductCategoryTangibleListByteCompleted;

        /// <remarks/>
        public event ProductCategoryListForSupplierCompletedEventHandler ProductCategoryListForSupplierCompleted;

        /// <remarks/>
        public event ProductCategorySearchCompletedEventHandler ProductCategorySearchCompleted;

        /// <remarks/>
        public event ProductCategorySaveCompletedEventHandler ProductCategorySaveCompleted;

        /// <remarks/>
        public event ProductCategorySaveAndReturnCompletedEventHandler ProductCategorySaveAndReturnCompleted;

        /// <remarks/>
        public event ProductCategoryCashBackPaymentTermListCompletedEventHandler ProductCategoryCashBackPaymentTermListCompleted;

        /// <remarks/>
        public event ProductCategoryCashBackPaymentTermSaveCompletedEventHandler ProductCategoryCashBackPaymentTermSaveCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionSearchCompletedEventHandler ProductCategoryCommissionSearchCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionListCompletedEventHandler ProductCategoryCommissionListCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionInfoCompletedEventHandler ProductCategoryCommissionInfoCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionForSynchronizingCompletedEventHandler ProductCategoryCommissionForSynchronizingCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionListForCategoryCompletedEventHandler ProductCategoryCommissionListForCategoryCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionElementListCompletedEventHandler ProductCategoryCommissionElementListCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionElementListForIDCompletedEventHandler ProductCategoryCommissionElementListForIDCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionSaveCompletedEventHandler ProductCategoryCommissionSaveCompleted;

        /// <remarks/>
        public event ListProductCategoryCommissionRuleCompletedEventHandler ListProductCategoryCommissionRuleCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionDetailListCompletedEventHandler ProductCategoryCommissionDetailListCompleted;

        /// <remarks/>
        public event ProductCategoryCommissionListByProductCompletedEventHandler ProductCategoryCommissionListByProductCompleted;

        /// <remarks/>
        public event ProductCategoryCashBackPaymentTermDetailsListCompletedEventHandler ProductCategoryCashBackPaymentTermDetailsListCompleted;

        /// <remarks/>
        public event BestDealReportCompletedEventHandler BestDealReportCompleted;

        /// <remarks/>
        public event HandsetTariffPriceForSynchronizingCompletedEventHandler HandsetTariffPriceForSynchronizingCompleted;
    }
}
