/*
 * Declares public events on wsMain, a partial SOAP client class that derives from
 * SoapHttpClientProtocol, with each event typed by its own delegate for one operation's
 * completion. Subscribers attach handlers here, but declaring an event does not raise it, so each
 * one fires only when other code of the class invokes it. Warning 1591, about missing XML
 * documentation on public members, is turned off here and turned back on after the namespace
 * closes.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each field-like event stays null until a handler is added, so code that raises it must
        /// check for null before invoking it.
        /// </summary>
        public event ListCouriersCompletedEventHandler ListCouriersCompleted;
        
        public event SelectSoldTrackableItemCompletedEventHandler SelectSoldTrackableItemCompleted;
        
        public event DealerDBSchemaUpdateAvailabilityUpdateCompletedEventHandler DealerDBSchemaUpdateAvailabilityUpdateCompleted;
        
        public event DealerNetworkListCompletedEventHandler DealerNetworkListCompleted;
        
        public event SaveDealerNetworkCompletedEventHandler SaveDealerNetworkCompleted;
        
        public event SelfBillingPeriodListCompletedEventHandler SelfBillingPeriodListCompleted;
        
        public event DealersToBePaidPaymentsCompletedEventHandler DealersToBePaidPaymentsCompleted;
        
        public event BACSpaymentListCompletedEventHandler BACSpaymentListCompleted;
        
        public event GetReportDataSourceCompletedEventHandler GetReportDataSourceCompleted;
        
        public event DealerAccountManagerPerformanceReportByGroupCompletedEventHandler DealerAccountManagerPerformanceReportByGroupCompleted;
        
        public event DealerReturnSearchForManagerCompletedEventHandler DealerReturnSearchForManagerCompleted;
        
        public event DealerAccountManagerPerformanceReportCompletedEventHandler DealerAccountManagerPerformanceReportCompleted;
        
        public event CheckForIncompleteDealerReturnsCompletedEventHandler CheckForIncompleteDealerReturnsCompleted;
        
        public event DealerReturnDetailStatusUpdateCompletedEventHandler DealerReturnDetailStatusUpdateCompleted;
        
        public event GetSalesToExportCompletedEventHandler GetSalesToExportCompleted;
        
        public event SaveDealerReturnCompletedEventHandler SaveDealerReturnCompleted;
        
        public event SaveDealerReturnWithTransactionCompletedEventHandler SaveDealerReturnWithTransactionCompleted;
        
        /// <summary>
        /// A handler added to any of these events keeps its target object reachable for as long as
        /// this wsMain instance lives, unless the handler is removed with -=.
        /// </summary>
        public event ClockInOutSelectCompletedEventHandler ClockInOutSelectCompleted;
        
        public event ClockInOutUpdateCompletedEventHandler ClockInOutUpdateCompleted;
        
        public event AttendanceListCompletedEventHandler AttendanceListCompleted;
        
        public event ClockInTimeReasonCodeSelectCompletedEventHandler ClockInTimeReasonCodeSelectCompleted;
        
        public event ClockInTimeReasonSelectCompletedEventHandler ClockInTimeReasonSelectCompleted;
        
        public event ClockInTimeReasonUpdateCompletedEventHandler ClockInTimeReasonUpdateCompleted;
        
        public event SaveInsuranceCompletedEventHandler SaveInsuranceCompleted;
        
        /// <summary>
        /// As with any multicast delegate, the handlers of one event run in the order they were
        /// added, and an exception thrown by one handler stops the handlers after it.
        /// </summary>
        public event EBusinessSupplierListCompletedEventHandler EBusinessSupplierListCompleted;
    }
}

#pragma warning restore 1591
