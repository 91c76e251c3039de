#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Subscribe to one of these events before starting the matching call, because a completion
        /// with no handler attached is not kept for later. A handler stays attached to this proxy
        /// until it is removed, so a form that subscribes should unsubscribe when it closes, or the
        /// proxy will keep the form alive.
        /// </summary>
        public event ShiftEndSelectCompletedEventHandler ShiftEndSelectCompleted;
        
        /// <summary>
        /// This event is separate from ShiftEndSelectCompleted, so a handler attached to one is not
        /// told when the other call finishes.
        /// </summary>
        public event ShiftEndSelect_AuCompletedEventHandler ShiftEndSelect_AuCompleted;
        
        public event ShiftLastSelectCompletedEventHandler ShiftLastSelectCompleted;
        
        public event ShiftLastestIDSelectCompletedEventHandler ShiftLastestIDSelectCompleted;
        
        public event ShiftOpenUpdateCompletedEventHandler ShiftOpenUpdateCompleted;
        
        public event ShiftEndUpdateCompletedEventHandler ShiftEndUpdateCompleted;
        
        public event ShiftReportSelectCompletedEventHandler ShiftReportSelectCompleted;
        
        public event ShiftPettyCashListCompletedEventHandler ShiftPettyCashListCompleted;
        
        public event ShiftPettyCashSaveCompletedEventHandler ShiftPettyCashSaveCompleted;
        
        public event ExpectedCommissionReportCompletedEventHandler ExpectedCommissionReportCompleted;
        
        public event CommissionStatementSearchCompletedEventHandler CommissionStatementSearchCompleted;
        
        public event CommissionRecentStatementSearchCompletedEventHandler CommissionRecentStatementSearchCompleted;
        
        public event CommissionStatementWithNetworkListCompletedEventHandler CommissionStatementWithNetworkListCompleted;
        
        public event CommissionStatementSaveCompletedEventHandler CommissionStatementSaveCompleted;
        
        public event ListCommissionDisputeSummaryCompletedEventHandler ListCommissionDisputeSummaryCompleted;
        
        public event CommissionStatementListByCommissionPaymentIDCompletedEventHandler CommissionStatementListByCommissionPaymentIDCompleted;
        
        public event ReverseCommissionStatementCompletedEventHandler ReverseCommissionStatementCompleted;
        
        public event ReconciliationSearchCompletedEventHandler ReconciliationSearchCompleted;
        
        public event ReconciliationDisputesSearchCompletedEventHandler ReconciliationDisputesSearchCompleted;
        
        /// <summary>
        /// This event is separate from ReconciliationDisputesSearchCompleted, so each of the two
        /// calls needs its own handler.
        /// </summary>
        public event ReconciliationDisputesSearchByteListCompletedEventHandler ReconciliationDisputesSearchByteListCompleted;
        
        public event ConnectionSearchCompletedEventHandler ConnectionSearchCompleted;
        
        public event ConnectionSearchWithEmployeeCompletedEventHandler ConnectionSearchWithEmployeeCompleted;
        
        public event ConnectionViewSearchWithEmployeeCompletedEventHandler ConnectionViewSearchWithEmployeeCompleted;
        
        /// <summary>
        /// This event is separate from SuspendedConnectionListCompleted below, so each of the two
        /// calls needs its own handler.
        /// </summary>
        public event SuspendedConnectionListByteCompletedEventHandler SuspendedConnectionListByteCompleted;
        
        #if false // repeated: built from wsMain.Reconciliation.cs
        public event BackorderProductsListCompletedEventHandler BackorderProductsListCompleted;
        
        public event SuspendedConnectionListCompletedEventHandler SuspendedConnectionListCompleted;
        #endif
    }
}

#pragma warning restore 1591
