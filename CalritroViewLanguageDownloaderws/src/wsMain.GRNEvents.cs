namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        #if false // repeated: built from wsMain.InventoryAuditsAndGRN.cs
        /// <remarks/>
        public event SaveInventoryAuditCompletedEventHandler SaveInventoryAuditCompleted;
        
        /// <remarks/>
        public event SaveInventoryAuditDetailCompletedEventHandler SaveInventoryAuditDetailCompleted;
        
        /// <remarks/>
        public event SaveInventoryAuditWithAuditDetailsCompletedEventHandler SaveInventoryAuditWithAuditDetailsCompleted;
        
        /// <remarks/>
        public event GRNBatchNumbersCompletedEventHandler GRNBatchNumbersCompleted;
        
        /// <remarks/>
        public event GRNStatusListCompletedEventHandler GRNStatusListCompleted;
        
        /// <remarks/>
        public event PurchaseOrderGRNListCompletedEventHandler PurchaseOrderGRNListCompleted;
        
        /// <remarks/>
        public event GRNListCompletedEventHandler GRNListCompleted;
        
        /// <remarks/>
        public event GRNSaveCompletedEventHandler GRNSaveCompleted;
        #endif
        
        /// <remarks/>
        public event GRNSaveByteCompletedEventHandler GRNSaveByteCompleted;
        
        /// <remarks/>
        public event SaveGRNInvoicePaymentUpdateCompletedEventHandler SaveGRNInvoicePaymentUpdateCompleted;
        
        /// <remarks/>
        public event GRNReceivableProductListCompletedEventHandler GRNReceivableProductListCompleted;
        
        /// <remarks/>
        public event GRNDetailListCompletedEventHandler GRNDetailListCompleted;
        
        /// <remarks/>
        public event GRNDetailSaveCompletedEventHandler GRNDetailSaveCompleted;
        
        /// <remarks/>
        public event GRNSearchCompletedEventHandler GRNSearchCompleted;
        
        /// <remarks/>
        public event GRNSearchByGRNRefCompletedEventHandler GRNSearchByGRNRefCompleted;
        
        /// <remarks/>
        public event GRNSearchByteCompletedEventHandler GRNSearchByteCompleted;
        
        /// <remarks/>
        public event GRNProductClassTrackingDataCompletedEventHandler GRNProductClassTrackingDataCompleted;
        
        /// <remarks/>
        public event GRNReceivedProductCompletedEventHandler GRNReceivedProductCompleted;
        
        /// <remarks/>
        public event GRNReportReceivedProductCompletedEventHandler GRNReportReceivedProductCompleted;
        
        /// <remarks/>
        public event GRNDetailProductSearchCompletedEventHandler GRNDetailProductSearchCompleted;
        
        /// <remarks/>
        public event GetNotRemovableQtyForDeallocateCompletedEventHandler GetNotRemovableQtyForDeallocateCompleted;
        
        #if false // repeated: built from wsMain.InternalGRNAndOutstandingDeliveries.cs
        /// <remarks/>
        public event CheckIsRemovableForDeallocationCompletedEventHandler CheckIsRemovableForDeallocationCompleted;
        
        /// <remarks/>
        public event GetGRNReportCompletedEventHandler GetGRNReportCompleted;
        
        /// <remarks/>
        public event GetStockWriteOffReportDetailsCompletedEventHandler GetStockWriteOffReportDetailsCompleted;
        
        /// <remarks/>
        public event GetGRNSupplierInvoiceCompletedEventHandler GetGRNSupplierInvoiceCompleted;
        
        /// <remarks/>
        public event DespatchlistForGRNCompletedEventHandler DespatchlistForGRNCompleted;
        #endif
    }
}
