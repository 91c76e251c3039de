namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event GPCalculateCompletedEventHandler GPCalculateCompleted;
        #if false // repeated: built from wsMain.GPKeyIndicators.cs, wsMain.GPAnalysisAndShiftsToBank.cs, wsMain.InventoryReportsAndPaymentTerms.cs
        /// <remarks/>
        public event GPKeyIndicatorsForCompanyListCompletedEventHandler GPKeyIndicatorsForCompanyListCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsForSiteListCompletedEventHandler GPKeyIndicatorsForSiteListCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsForAccountManagementListCompletedEventHandler GPKeyIndicatorsForAccountManagementListCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsForEmployeeListCompletedEventHandler GPKeyIndicatorsForEmployeeListCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsBestSitesCompletedEventHandler GPKeyIndicatorsBestSitesCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsBestAccountManagementCompletedEventHandler GPKeyIndicatorsBestAccountManagementCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsBestEmployeesCompletedEventHandler GPKeyIndicatorsBestEmployeesCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsBreakdownCompletedEventHandler GPKeyIndicatorsBreakdownCompleted;
        /// <remarks/>
        public event GPKeyIndicatorsBreakdown_EmployeeCompletedEventHandler GPKeyIndicatorsBreakdown_EmployeeCompleted;
        /// <remarks/>
        public event GPTotals_SitesCompletedEventHandler GPTotals_SitesCompleted;
        /// <remarks/>
        public event GPTotals_EmployeesCompletedEventHandler GPTotals_EmployeesCompleted;
        /// <remarks/>
        public event GPTotals_EmployeesWithDetailCompletedEventHandler GPTotals_EmployeesWithDetailCompleted;
        /// <remarks/>
        public event GPAnalysisCompletedEventHandler GPAnalysisCompleted;
        /// <remarks/>
        public event GPAnalysis1CompletedEventHandler GPAnalysis1Completed;
        /// <remarks/>
        public event GPAnalysisBySaleOrderCompletedEventHandler GPAnalysisBySaleOrderCompleted;
        /// <remarks/>
        public event GPAnalysisByProductCompletedEventHandler GPAnalysisByProductCompleted;
        /// <remarks/>
        public event GPAnalysisConnectionComponentElementsCompletedEventHandler GPAnalysisConnectionComponentElementsCompleted;
        /// <remarks/>
        public event GPAnalysisByCustomerSourceCompletedEventHandler GPAnalysisByCustomerSourceCompleted;
        /// <remarks/>
        public event ChequeToBeBankedCompletedEventHandler ChequeToBeBankedCompleted;
        /// <remarks/>
        public event ShiftToBeBankedCompletedEventHandler ShiftToBeBankedCompleted;
        /// <remarks/>
        public event ShiftOpenSelectCompletedEventHandler ShiftOpenSelectCompleted;
        /// <remarks/>
        public event StockStatusDetails_AgeItemsCompletedEventHandler StockStatusDetails_AgeItemsCompleted;
        /// <remarks/>
        public event InventoryHistoryUpdateCompletedEventHandler InventoryHistoryUpdateCompleted;
        #endif
    }
}
