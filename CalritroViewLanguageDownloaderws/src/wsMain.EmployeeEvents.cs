/*
 * Declares, on the SOAP client proxy wsMain, which derives from SoapHttpClientProtocol, one public
 * event for each named service operation covering products, attributes, employees, logins and
 * dealer managers. Each event has its own delegate type named after its operation, so a caller
 * subscribes only to the completion notification it needs. This partial declaration holds nothing
 * but these events.
 */
namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Each declaration here is a field-like event. Outside code can only add or remove
        /// handlers with += and -=. Inside wsMain the backing delegate stays null until a handler
        /// is added, so any code that invokes it must allow for null.
        /// </summary>
        public event ProductPriceDetailListCompletedEventHandler ProductPriceDetailListCompleted;
        
        public event ProductPriceWithCommissionListCompletedEventHandler ProductPriceWithCommissionListCompleted;
        
        public event ProductListForGlobalIDCompletedEventHandler ProductListForGlobalIDCompleted;
        
        public event ProductListForGlobalListIDCompletedEventHandler ProductListForGlobalListIDCompleted;
        
        public event ProductListForSyncronisingIDCompletedEventHandler ProductListForSyncronisingIDCompleted;
        
        public event ProductListwithLookupDataCompletedEventHandler ProductListwithLookupDataCompleted;
        
        public event AttributeListForProductCompletedEventHandler AttributeListForProductCompleted;
        
        /// <summary>
        /// EmployeeList, EmployeeList1 and GetEmployeeList are three distinct events with distinct
        /// handler types, so a handler attached to one is not called for the others.
        /// </summary>
        public event EmployeeListCompletedEventHandler EmployeeListCompleted;
        
        public event EmployeeListLoginCompletedEventHandler EmployeeListLoginCompleted;
        
        public event LoginAuditListCompletedEventHandler LoginAuditListCompleted;
        
        public event EmployeeSaveLoginCompletedEventHandler EmployeeSaveLoginCompleted;
        
        public event EmployeeList1CompletedEventHandler EmployeeList1Completed;
        
        /// <summary>
        /// DealerMangerList and DealerMangerList1 are likewise separate events, and each needs its
        /// own subscription.
        /// </summary>
        public event DealerMangerListCompletedEventHandler DealerMangerListCompleted;
        
        public event DealerMangerList1CompletedEventHandler DealerMangerList1Completed;
        
        public event DealerManagersForProspectiveRenewalCompletedEventHandler DealerManagersForProspectiveRenewalCompleted;
        
        public event EmployeeGroupListCompletedEventHandler EmployeeGroupListCompleted;
        
        public event EmployeeIDsForGroupListCompletedEventHandler EmployeeIDsForGroupListCompleted;
        
        public event GetEmployeeListCompletedEventHandler GetEmployeeListCompleted;
        
        public event GetEmployeeCompletedEventHandler GetEmployeeCompleted;
        
        public event GetEmployeeForGPInfoCompletedEventHandler GetEmployeeForGPInfoCompleted;
        
        public event GetEmployeeforSetupCompletedEventHandler GetEmployeeforSetupCompleted;
        
        public event EmployeeSaveCompletedEventHandler EmployeeSaveCompleted;
        
        public event EmployeeApplicationFunctionListCompletedEventHandler EmployeeApplicationFunctionListCompleted;
        
        public event EmployeeSearchCompletedEventHandler EmployeeSearchCompleted;
        
        public event EmployeeSearchAdvanceCompletedEventHandler EmployeeSearchAdvanceCompleted;
        
        public event EmployeePermissionCompletedEventHandler EmployeePermissionCompleted;
        
        public event EmployeeRoleCompletedEventHandler EmployeeRoleCompleted;
    }
}
