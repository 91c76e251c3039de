#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Each event fires once per finished asynchronous call of the matching operation, and only
        /// if a handler is attached when that call completes; handlers added later miss results
        /// already delivered.
        /// </summary>
        public event RestockItemUpdateCompletedEventHandler RestockItemUpdateCompleted;
        
        /// <summary>
        /// Two transfer events exist because the plain and Byte variants are separate operations,
        /// so a handler on one never sees completions of the other.
        /// </summary>
        public event InternalTransferItemUpdateCompletedEventHandler InternalTransferItemUpdateCompleted;

        public event InternalTransferItemUpdateByteCompletedEventHandler InternalTransferItemUpdateByteCompleted;

        public event ListInventoryAllReportCompletedEventHandler ListInventoryAllReportCompleted;

        public event StockInventorySearchCompletedEventHandler StockInventorySearchCompleted;

        public event StockInventoryDetailSearchCompletedEventHandler StockInventoryDetailSearchCompleted;

        public event PaymentTermListCompletedEventHandler PaymentTermListCompleted;

        public event PaymentTermsSaveCompletedEventHandler PaymentTermsSaveCompleted;

        public event PaymentTermScheduleListCompletedEventHandler PaymentTermScheduleListCompleted;
        
        public event PaymentTermScheduleSaveCompletedEventHandler PaymentTermScheduleSaveCompleted;

        public event PaymentTermTypeListCompletedEventHandler PaymentTermTypeListCompleted;

        public event PaymentTermNewListCompletedEventHandler PaymentTermNewListCompleted;

        public event PaymentListCompletedEventHandler PaymentListCompleted;

        public event PaymentListForSaleFulfilmentCompletedEventHandler PaymentListForSaleFulfilmentCompleted;

        public event PaymentMethodListCompletedEventHandler PaymentMethodListCompleted;

        public event PaymentUpdateCompletedEventHandler PaymentUpdateCompleted;

        /// <summary>
        /// Validation reports separately from ReceiveMakePaymentsCompleted, so code that waits for
        /// validation before sending payments must chain the second call from this handler.
        /// </summary>
        public event ReceiveMakeBatchPaymentsValidateCompletedEventHandler ReceiveMakeBatchPaymentsValidateCompleted;

        public event PaymentUpdateWithOutAllocationCompletedEventHandler PaymentUpdateWithOutAllocationCompleted;

        public event PaymentAllocationForContraCompletedEventHandler PaymentAllocationForContraCompleted;

        public event PaymentAllocationCompletedEventHandler PaymentAllocationCompleted;

        public event PaymentAllocationForDealerBatchCompletedEventHandler PaymentAllocationForDealerBatchCompleted;

        /// <summary>
        /// Unmatching and reversing allocations are separate operations with their own events; a
        /// handler listening for one is not told when the other completes.
        /// </summary>
        public event UnMatchAllocationCompletedEventHandler UnMatchAllocationCompleted;

        public event ReverseAllocationCompletedEventHandler ReverseAllocationCompleted;

        #if false // repeated: built from wsMain.PaymentHistoryAndVouchers.cs
        public event ReceiveMakePaymentsCompletedEventHandler ReceiveMakePaymentsCompleted;

        public event getAccountBalanceListCompletedEventHandler getAccountBalanceListCompleted;

        public event ShowHistoryCompletedEventHandler ShowHistoryCompleted;
        #endif
    }
}

#pragma warning restore 1591
