using System.ComponentModel;
using System.Diagnostics;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Calritro.View.Common.ws {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="wsMainSoap", Namespace="http://tempuri.org/calritroservices/wsMain")]
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        #if false // repeated: built from wsMain.PendingDespatchesAndDespatchSave.cs
        /// <remarks/>
        public event DespatchSaveCompletedEventHandler DespatchSaveCompleted;
        #endif
        
        /// <remarks/>
        public event SaleDespatchSaveCompletedEventHandler SaleDespatchSaveCompleted;
        
        /// <remarks/>
        public event UpdateDespatchStatusForCancelCompletedEventHandler UpdateDespatchStatusForCancelCompleted;
        
        /// <remarks/>
        public event DespatchDetailSaveCompletedEventHandler DespatchDetailSaveCompleted;
        
        /// <remarks/>
        public event DespatchFinaliseCompletedEventHandler DespatchFinaliseCompleted;
        
        /// <remarks/>
        public event DespatchFinaliseForDSIntegrationCompletedEventHandler DespatchFinaliseForDSIntegrationCompleted;
        
        /// <remarks/>
        public event DespatchPrintSelectCompletedEventHandler DespatchPrintSelectCompleted;
        
        /// <remarks/>
        public event DespatchedTrackableNumbersListCompletedEventHandler DespatchedTrackableNumbersListCompleted;
        
        /// <remarks/>
        public event DespatchedBatchListCompletedEventHandler DespatchedBatchListCompleted;
        
        /// <remarks/>
        public event DespatchPrintLoadDataCompletedEventHandler DespatchPrintLoadDataCompleted;
        
        /// <remarks/>
        public event DespatchListBySaleOrderIDCompletedEventHandler DespatchListBySaleOrderIDCompleted;
        
        /// <remarks/>
        public event DespatchListBySaleOrderIDLockSaleOrderForDespatchCompletedEventHandler DespatchListBySaleOrderIDLockSaleOrderForDespatchCompleted;
        
        /// <remarks/>
        public event DespatchConnectionListCompletedEventHandler DespatchConnectionListCompleted;
        
        /// <remarks/>
        public event DespatchConnectionListBySaleOrderIDCompletedEventHandler DespatchConnectionListBySaleOrderIDCompleted;
        
        /// <remarks/>
        public event DespatchLoadDataCompletedEventHandler DespatchLoadDataCompleted;
        
        /// <remarks/>
        public event DespatchLoadDataNewCompletedEventHandler DespatchLoadDataNewCompleted;
        
        /// <remarks/>
        public event SaleOrderDataListForDespatchCompletedEventHandler SaleOrderDataListForDespatchCompleted;
        
        /// <remarks/>
        public event DespatchLoadLookupsCompletedEventHandler DespatchLoadLookupsCompleted;
        
        /// <remarks/>
        public event DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceCompletedEventHandler DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceCompleted;
        
        /// <remarks/>
        public event CustomerListAllDeliveryMethodWithLabelPrinterListCompletedEventHandler CustomerListAllDeliveryMethodWithLabelPrinterListCompleted;
        
        /// <remarks/>
        public event SaleDespatchLookupListCompletedEventHandler SaleDespatchLookupListCompleted;
        
        /// <remarks/>
        public event SaleDespatchLookupLoadDataNewLoadLookupsCompletedEventHandler SaleDespatchLookupLoadDataNewLoadLookupsCompleted;
        
        /// <remarks/>
        public event SaleDespatchGetAvailableQtyCompletedEventHandler SaleDespatchGetAvailableQtyCompleted;
        
        /// <remarks/>
        public event LockSaleOrderForDespatchCompletedEventHandler LockSaleOrderForDespatchCompleted;
    }
}
