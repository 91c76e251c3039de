/*
 * Adds public events to the SOAP client proxy wsMain, one for each reconciliation,
 * commission-payment and report operation, each typed by its own delegate. Callers attach handlers
 * to the event that matches the operation they use. Each is a field-like event with its own
 * invocation list, and it stays null until a handler is attached, so code that raises one must
 * check for null first. The events share no state with one another.
 */
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Calritro.View.Common.ws
{
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Adding the same handler twice makes it run twice each time the event is raised, and each
        /// removal takes out only one copy, so a subscriber that attaches on every call should also
        /// detach on every call.
        /// </summary>
        public event ReconciliationExpectedPaidCompletedEventHandler ReconciliationExpectedPaidCompleted;
        
        public event ReconciliationFullyPaidCompletedEventHandler ReconciliationFullyPaidCompleted;
        
        public event ReconciliationMarkUnderPaidCompletedEventHandler ReconciliationMarkUnderPaidCompleted;
        
        public event ReconciliationConnectionListCompletedEventHandler ReconciliationConnectionListCompleted;
        
        public event ReconciliationPaymentElementDetailListCompletedEventHandler ReconciliationPaymentElementDetailListCompleted;
        
        public event ReconciliationConnectionDetailListCompletedEventHandler ReconciliationConnectionDetailListCompleted;
        
        public event CommissionReconciliationSaveCompletedEventHandler CommissionReconciliationSaveCompleted;
        
        public event ReconciliationPaymentAmtAdjustedCompletedEventHandler ReconciliationPaymentAmtAdjustedCompleted;
        
        public event ReconciliationResolveDisputesCompletedEventHandler ReconciliationResolveDisputesCompleted;
        
        /// <summary>
        /// This event is separate from ReconciliationResolveUnrecognisedPaymentCompleted below, so
        /// a handler attached here is not called for that one.
        /// </summary>
        public event ReconciliationResolveUnrecognisedPaymentsCompletedEventHandler ReconciliationResolveUnrecognisedPaymentsCompleted;
        
        public event ReconciliationResolveUnrecognisedPaymentCompletedEventHandler ReconciliationResolveUnrecognisedPaymentCompleted;
        
        public event ReconciliationMarkEnqWithNetworkCompletedEventHandler ReconciliationMarkEnqWithNetworkCompleted;
        
        public event ReconciliationAwaitingPaymentCompletedEventHandler ReconciliationAwaitingPaymentCompleted;
        
        public event ReconciliationEnquiryWithNetworkCompletedEventHandler ReconciliationEnquiryWithNetworkCompleted;
        
        public event ReconciliationCommissionPaymentListCompletedEventHandler ReconciliationCommissionPaymentListCompleted;
        
        public event ReconciliationCommissionPaymentComponentListCompletedEventHandler ReconciliationCommissionPaymentComponentListCompleted;
        
        public event ReconciliationPaymentSaveCompletedEventHandler ReconciliationPaymentSaveCompleted;
        
        public event CommissionPaymentHistoryCompletedEventHandler CommissionPaymentHistoryCompleted;
        
        public event ReconciliationDisputeReportCompletedEventHandler ReconciliationDisputeReportCompleted;
        
        /// <summary>
        /// This name is spelled Unrecognized, unlike the Unrecognised events above, so subscribers
        /// must use this exact spelling.
        /// </summary>
        public event ListCommissionDisputeReportUnrecognizedCompletedEventHandler ListCommissionDisputeReportUnrecognizedCompleted;
        
        public event ReconciliationDescrepencyReportCompletedEventHandler ReconciliationDescrepencyReportCompleted;
        
        public event ReconciliationReportCompletedEventHandler ReconciliationReportCompleted;
        
        /// <summary>
        /// This event is separate from CommisionClaimReportCompleted, with its own delegate type
        /// and invocation list.
        /// </summary>
        public event ReconciliationCommisionClaimReportCompletedEventHandler ReconciliationCommisionClaimReportCompleted;
        
        public event CommisionClaimReportCompletedEventHandler CommisionClaimReportCompleted;
    }
}
