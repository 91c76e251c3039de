/*
 * Declares, on a SOAP HTTP client proxy class, one public event for each self-bill, account-code,
 * account-type, adjustment-category and supplier-credit-note operation, each with its own delegate
 * type named after that operation.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Like every event here, this is a field-like event, so it holds null until a handler is
        /// added with += and any code raising it must copy it and check it for null first.
        /// </summary>
        public event SelfBillCommissionStatmentDetailsAF1CompletedEventHandler SelfBillCommissionStatmentDetailsAF1Completed;
        
        /// <summary>
        /// The AF1, RePrint and RePrint1 variants are separate events with their own delegate
        /// types, so a handler attached to one is not called for another.
        /// </summary>
        public event SelfBillCommissionStatmentDetailsRePrintAF1CompletedEventHandler SelfBillCommissionStatmentDetailsRePrintAF1Completed;
        
        public event SelfBillCommissionStatmentDetailsRePrintCompletedEventHandler SelfBillCommissionStatmentDetailsRePrintCompleted;
        
        public event SelfBillCommissionStatmentDetailsRePrint1CompletedEventHandler SelfBillCommissionStatmentDetailsRePrint1Completed;
        
        public event SaveSelfBillCompletedEventHandler SaveSelfBillCompleted;
        
        public event SaveSelfBillByteCompletedEventHandler SaveSelfBillByteCompleted;
        
        public event SaveSelfBillByte1CompletedEventHandler SaveSelfBillByte1Completed;
        
        public event SelfBillAutoContraListCompletedEventHandler SelfBillAutoContraListCompleted;
        
        public event SelfBillAutoSettleCompletedEventHandler SelfBillAutoSettleCompleted;
        
        public event SelfBillExportCompletedEventHandler SelfBillExportCompleted;
        
        /// <summary>
        /// The compiler-generated add and remove accessors of field-like events are thread-safe, so
        /// handlers may be attached from several threads.
        /// </summary>
        public event AccountCodeSelectCompletedEventHandler AccountCodeSelectCompleted;
        
        public event AccountCodeUpdateCompletedEventHandler AccountCodeUpdateCompleted;
        
        public event AccountTypeSelectCompletedEventHandler AccountTypeSelectCompleted;
        
        public event ListAdjustmentCategoryCompletedEventHandler ListAdjustmentCategoryCompleted;
        
        public event ListAdjustmentCategoryForMatchCompletedEventHandler ListAdjustmentCategoryForMatchCompleted;
        
        public event AdjustmentCategorySelectCompletedEventHandler AdjustmentCategorySelectCompleted;
        
        public event AdjustmentCategoryUpdateCompletedEventHandler AdjustmentCategoryUpdateCompleted;
        
        /// <summary>
        /// When several handlers are attached, raising the event calls them in the order they were
        /// added, and an exception from one stops the later ones from running.
        /// </summary>
        public event SupplierCreditNotePendingListByteCompletedEventHandler SupplierCreditNotePendingListByteCompleted;
        
        public event SupplierCreditNotePendingListCompletedEventHandler SupplierCreditNotePendingListCompleted;
        
        public event SupplierCreditNoteSelectCompletedEventHandler SupplierCreditNoteSelectCompleted;
        
        public event SupplierCreditNoteSaveCompletedEventHandler SupplierCreditNoteSaveCompleted;
        
        public event SupplierCreditNoteSearchCompletedEventHandler SupplierCreditNoteSearchCompleted;
        
        public event SupplierCreditNoteSearchWithTRNoCompletedEventHandler SupplierCreditNoteSearchWithTRNoCompleted;
        
        /// <summary>
        /// Removing with -= a handler that was never added leaves the handler list unchanged and
        /// throws nothing.
        /// </summary>
        public event SupplierCreditNoteSearchExportCompletedEventHandler SupplierCreditNoteSearchExportCompleted;
    }
}
