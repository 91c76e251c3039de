#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Completion delegate for the site-list call. It stays null until the first
        /// GPKeyIndicatorsForSiteListAsync call creates it, and is then reused for each later call
        /// on this instance. The base class invokes it once the reply or an error arrives.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsForSiteListOperationCompleted;
        
        /// <summary>
        /// Same lazy pattern for the account-management list. One delegate per client instance is
        /// shared by all concurrent calls of that operation, and the userState passed with each
        /// call is what tells those calls apart.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsForAccountManagementListOperationCompleted;
        
        /// <summary>
        /// Bound to OnGPKeyIndicatorsForEmployeeListOperationCompleted on first use, so every
        /// completion of the employee-list operation on this instance goes through that single
        /// method.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsForEmployeeListOperationCompleted;
        
        /// <summary>
        /// Created on demand by the userState overload of GPKeyIndicatorsBestSitesAsync; the
        /// overload without userState reaches it only by forwarding to that overload.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsBestSitesOperationCompleted;
        
        /// <summary>
        /// Callback for GPKeyIndicatorsBestAccountManagement, created and reused in the same way as
        /// the fields above.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsBestAccountManagementOperationCompleted;
        
        /// <summary>
        /// Callback for GPKeyIndicatorsBestEmployees; null until the first asynchronous call of
        /// that operation.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsBestEmployeesOperationCompleted;
        
        /// <summary>
        /// Callback for GPKeyIndicatorsBreakdown; it holds no per-call data, since each call's
        /// identity travels in its userState instead.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsBreakdownOperationCompleted;
        
        /// <summary>
        /// Callback for GPKeyIndicatorsBreakdown_Employee, kept apart from the breakdown field so
        /// the two operations raise their own events.
        /// </summary>
        private System.Threading.SendOrPostCallback GPKeyIndicatorsBreakdown_EmployeeOperationCompleted;
        
        /// <summary>
        /// Callback for GPTotals_Sites, created on the first call of GPTotals_SitesAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback GPTotals_SitesOperationCompleted;
        
        /// <summary>
        /// Callback for GPTotals_Employees, created on the first call of GPTotals_EmployeesAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback GPTotals_EmployeesOperationCompleted;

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

        /// <summary>
        /// Completion handler for the company-list operation. The base class calls it on the
        /// context captured when the request started. When nobody has subscribed, it does nothing,
        /// so the reply, including any Error, is lost.
        /// </summary>
        private void OnGPKeyIndicatorsForCompanyListOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsForCompanyListCompleted != null)) {
                // The argument arrives as object because SendOrPostCallback is untyped.
                // InvokeAsync supplies an InvokeCompletedEventArgs, and the cast throws if this
                // method is wired to any other source.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is the raw reply array and is passed on whole. Error holds a SOAP fault
                // or transport exception, Cancelled is set when the call was cancelled through
                // CancelAsync, and UserState hands back the caller's token so a handler can match
                // the reply to its request.
                this.GPKeyIndicatorsForCompanyListCompleted(this, new GPKeyIndicatorsForCompanyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsForSiteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsForSiteList(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Invoke looks up the method with this name on the client class to read its SOAP
            // attribute and parameter list. It serializes the array positionally as the wrapped
            // request body, blocks until the reply, and raises a SoapException for a server fault.
            // For example, a date, 3, 12, 7 and a dealer code go out as five child elements in
            // that order. Swapping two ints in the array would send 12 under the intChannelID name
            // without any error.
            object[] results = this.Invoke("GPKeyIndicatorsForSiteList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode});
            // The wrapped response yields one value per return or out parameter. With no out
            // parameters, index 0 is the returned DataSet. A non-DataSet value here throws
            // InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsForSiteListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Forwards with a null userState, which leaves the caller no token of its own to match
            // this call's completion to it when several calls of the operation overlap.
            this.GPKeyIndicatorsForSiteListAsync(dtDateFor, intChannelID, intSiteID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsForSiteListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode, object userState) {
            // The delegate is built only on the first asynchronous call, so repeated calls do not
            // allocate a new callback each time.
            if ((this.GPKeyIndicatorsForSiteListOperationCompleted == null)) {
                this.GPKeyIndicatorsForSiteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsForSiteListOperationCompleted);
            }
            // InvokeAsync returns at once while the request runs in the background. Completion is
            // posted through the SynchronizationContext that is current at this point, so a call
            // made on a UI thread raises GPKeyIndicatorsForSiteListCompleted on that same thread.
            // The argument order must match the synchronous method's parameter list, because the
            // same method metadata drives serialization.
            this.InvokeAsync("GPKeyIndicatorsForSiteList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsForSiteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Subscribers are checked when the reply is delivered, not when the call starts, so a
        /// handler attached after the request was sent but before completion still receives it, and
        /// one attached later does not.
        /// </summary>
        private void OnGPKeyIndicatorsForSiteListOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsForSiteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A fresh event-args object is built per completion, so handlers can keep it
                // without it being overwritten by the next reply.
                this.GPKeyIndicatorsForSiteListCompleted(this, new GPKeyIndicatorsForSiteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsForAccountManagementLis" +
            "t", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsForAccountManagementList(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Takes the same five arguments in the same order as the site-list call; only the
            // operation name differs. That name must match this C# method's name for Invoke to
            // find the right SOAP attribute.
            object[] results = this.Invoke("GPKeyIndicatorsForAccountManagementList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode});
            // Same extraction as the site list: the first reply element cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsForAccountManagementListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Convenience overload: it only supplies a null userState and defers all work to the
            // overload below.
            this.GPKeyIndicatorsForAccountManagementListAsync(dtDateFor, intChannelID, intSiteID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsForAccountManagementListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode, object userState) {
            // Lazy creation keeps the callback tied to this instance's
            // OnGPKeyIndicatorsForAccountManagementListOperationCompleted.
            if ((this.GPKeyIndicatorsForAccountManagementListOperationCompleted == null)) {
                this.GPKeyIndicatorsForAccountManagementListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsForAccountManagementListOperationCompleted);
            }
            // Each call gets its own argument array, so changing the caller's variables after this
            // returns does not affect the request already queued.
            this.InvokeAsync("GPKeyIndicatorsForAccountManagementList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsForAccountManagementListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GPKeyIndicatorsForAccountManagementListCompleted only when a handler exists.
        /// Otherwise any Error in the reply goes unseen.
        /// </summary>
        private void OnGPKeyIndicatorsForAccountManagementListOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsForAccountManagementListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPKeyIndicatorsForAccountManagementListCompleted(this, new GPKeyIndicatorsForAccountManagementListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsForEmployeeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsForEmployeeList(System.DateTime dtDateFor, int intChannelID, int intSiteID, int intEmployeeID, int LoggingEmpID, string strDealerCode) {
            // Adds intEmployeeID as the fourth element, between intSiteID and LoggingEmpID, so
            // this array has six entries against five for the site and account-management lists.
            // For example, date, 3, 12, 45, 7 and a code send 45 as the employee and 7 as
            // LoggingEmpID.
            object[] results = this.Invoke("GPKeyIndicatorsForEmployeeList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        LoggingEmpID,
                        strDealerCode});
            // Returns null if the service sends an empty result element, and callers must allow
            // for that before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsForEmployeeListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int intEmployeeID, int LoggingEmpID, string strDealerCode) {
            // Forwards all six values unchanged, adding only the null userState.
            this.GPKeyIndicatorsForEmployeeListAsync(dtDateFor, intChannelID, intSiteID, intEmployeeID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsForEmployeeListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int intEmployeeID, int LoggingEmpID, string strDealerCode, object userState) {
            // Created once per instance on the first asynchronous employee-list call.
            if ((this.GPKeyIndicatorsForEmployeeListOperationCompleted == null)) {
                this.GPKeyIndicatorsForEmployeeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsForEmployeeListOperationCompleted);
            }
            // The argument order here must stay identical to GPKeyIndicatorsForEmployeeList, with
            // intEmployeeID fourth, or values are sent under the wrong element names.
            this.InvokeAsync("GPKeyIndicatorsForEmployeeList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsForEmployeeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the employee list, following the same pattern as the handlers
        /// above.
        /// </summary>
        private void OnGPKeyIndicatorsForEmployeeListOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsForEmployeeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through untouched, so a handler should check them
                // before using the result.
                this.GPKeyIndicatorsForEmployeeListCompleted(this, new GPKeyIndicatorsForEmployeeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsBestSites", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsBestSites(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Takes only four arguments and sends no site or employee filter. The same
            // four-argument shape is shared by the three Best calls below.
            object[] results = this.Invoke("GPKeyIndicatorsBestSites", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // Single DataSet result, taken from index 0 of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBestSitesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Null userState overload for the best-sites call.
            this.GPKeyIndicatorsBestSitesAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBestSitesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // Lazy one-time creation of the best-sites callback.
            if ((this.GPKeyIndicatorsBestSitesOperationCompleted == null)) {
                this.GPKeyIndicatorsBestSitesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsBestSitesOperationCompleted);
            }
            // Queued with the per-operation callback. The userState is kept by the base class
            // until this call completes or is cancelled.
            this.InvokeAsync("GPKeyIndicatorsBestSites", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsBestSitesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the best-sites reply to subscribers, or discards it when there are none.
        /// </summary>
        private void OnGPKeyIndicatorsBestSitesOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsBestSitesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPKeyIndicatorsBestSitesCompleted(this, new GPKeyIndicatorsBestSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsBestAccountManagement" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsBestAccountManagement(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Same parameters as GPKeyIndicatorsBestSites. The operation name is written as two
            // joined literals, and the joined text must still equal the method name exactly.
            object[] results = this.Invoke("GPKeyIndicatorsBestAccountManagement", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // Cast of the first reply element, as in the other blocking calls.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBestAccountManagementAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Null userState overload for the best-account-management call.
            this.GPKeyIndicatorsBestAccountManagementAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBestAccountManagementAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // The callback is created once and then reused by every later call on this client.
            if ((this.GPKeyIndicatorsBestAccountManagementOperationCompleted == null)) {
                this.GPKeyIndicatorsBestAccountManagementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsBestAccountManagementOperationCompleted);
            }
            // The arguments are sent in declared order under the C# parameter names.
            this.InvokeAsync("GPKeyIndicatorsBestAccountManagement", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsBestAccountManagementOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the best-account-management call; it raises no event when unsubscribed.
        /// </summary>
        private void OnGPKeyIndicatorsBestAccountManagementOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsBestAccountManagementCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPKeyIndicatorsBestAccountManagementCompleted(this, new GPKeyIndicatorsBestAccountManagementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsBestEmployees", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsBestEmployees(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Best-employees call with the same four-argument shape as the other two Best
            // operations.
            object[] results = this.Invoke("GPKeyIndicatorsBestEmployees", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // Returns the DataSet from reply index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBestEmployeesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Forwards with a null userState.
            this.GPKeyIndicatorsBestEmployeesAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBestEmployeesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // One-time creation of the best-employees callback.
            if ((this.GPKeyIndicatorsBestEmployeesOperationCompleted == null)) {
                this.GPKeyIndicatorsBestEmployeesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsBestEmployeesOperationCompleted);
            }
            // Starts the background request and returns immediately. The result arrives only
            // through GPKeyIndicatorsBestEmployeesCompleted.
            this.InvokeAsync("GPKeyIndicatorsBestEmployees", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsBestEmployeesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler that wraps the reply for GPKeyIndicatorsBestEmployeesCompleted.
        /// </summary>
        private void OnGPKeyIndicatorsBestEmployeesOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsBestEmployeesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPKeyIndicatorsBestEmployeesCompleted(this, new GPKeyIndicatorsBestEmployeesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsBreakdown", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsBreakdown(System.DateTime dtDateFor, int intChannelID, bool blForMonth, int intSiteID, int intEmployeeID, int intloggingEmployeeID, string strDealerCode) {
            // blForMonth is sent third as an XML boolean. The logging-employee argument is named
            // intloggingEmployeeID here, unlike LoggingEmpID in the list calls. In wrapped literal
            // style the element name comes from the C# parameter name, so renaming either
            // parameter changes what the service receives.
            object[] results = this.Invoke("GPKeyIndicatorsBreakdown", new object[] {
                        dtDateFor,
                        intChannelID,
                        blForMonth,
                        intSiteID,
                        intEmployeeID,
                        intloggingEmployeeID,
                        strDealerCode});
            // Same single-DataSet extraction as the other calls.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBreakdownAsync(System.DateTime dtDateFor, int intChannelID, bool blForMonth, int intSiteID, int intEmployeeID, int intloggingEmployeeID, string strDealerCode) {
            // Passes all seven values through in order and adds a null userState.
            this.GPKeyIndicatorsBreakdownAsync(dtDateFor, intChannelID, blForMonth, intSiteID, intEmployeeID, intloggingEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBreakdownAsync(System.DateTime dtDateFor, int intChannelID, bool blForMonth, int intSiteID, int intEmployeeID, int intloggingEmployeeID, string strDealerCode, object userState) {
            // Lazily creates the breakdown callback.
            if ((this.GPKeyIndicatorsBreakdownOperationCompleted == null)) {
                this.GPKeyIndicatorsBreakdownOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsBreakdownOperationCompleted);
            }
            // Seven-element array. Its order has to match the synchronous signature: date,
            // channel, flag, site, employee, logging employee, dealer code.
            this.InvokeAsync("GPKeyIndicatorsBreakdown", new object[] {
                        dtDateFor,
                        intChannelID,
                        blForMonth,
                        intSiteID,
                        intEmployeeID,
                        intloggingEmployeeID,
                        strDealerCode}, this.GPKeyIndicatorsBreakdownOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GPKeyIndicatorsBreakdownCompleted with the reply, or nothing when unsubscribed.
        /// </summary>
        private void OnGPKeyIndicatorsBreakdownOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsBreakdownCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPKeyIndicatorsBreakdownCompleted(this, new GPKeyIndicatorsBreakdownCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsBreakdown_Employee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPKeyIndicatorsBreakdown_Employee(System.DateTime dtDateFor, int intChannelID, bool blForMonth, int intSiteID, int intloggingEmployeeID, string strDealerCode) {
            // Like GPKeyIndicatorsBreakdown but without intEmployeeID, so six elements are sent.
            // Putting an employee ID into this array would shift every later value onto the wrong
            // element.
            object[] results = this.Invoke("GPKeyIndicatorsBreakdown_Employee", new object[] {
                        dtDateFor,
                        intChannelID,
                        blForMonth,
                        intSiteID,
                        intloggingEmployeeID,
                        strDealerCode});
            // The DataSet is taken from the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBreakdown_EmployeeAsync(System.DateTime dtDateFor, int intChannelID, bool blForMonth, int intSiteID, int intloggingEmployeeID, string strDealerCode) {
            // Null userState overload for the employee breakdown.
            this.GPKeyIndicatorsBreakdown_EmployeeAsync(dtDateFor, intChannelID, blForMonth, intSiteID, intloggingEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPKeyIndicatorsBreakdown_EmployeeAsync(System.DateTime dtDateFor, int intChannelID, bool blForMonth, int intSiteID, int intloggingEmployeeID, string strDealerCode, object userState) {
            // One-time callback creation for GPKeyIndicatorsBreakdown_Employee.
            if ((this.GPKeyIndicatorsBreakdown_EmployeeOperationCompleted == null)) {
                this.GPKeyIndicatorsBreakdown_EmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsBreakdown_EmployeeOperationCompleted);
            }
            // Argument order mirrors the six-parameter synchronous method.
            this.InvokeAsync("GPKeyIndicatorsBreakdown_Employee", new object[] {
                        dtDateFor,
                        intChannelID,
                        blForMonth,
                        intSiteID,
                        intloggingEmployeeID,
                        strDealerCode}, this.GPKeyIndicatorsBreakdown_EmployeeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the employee breakdown; it only acts when
        /// GPKeyIndicatorsBreakdown_EmployeeCompleted has a handler.
        /// </summary>
        private void OnGPKeyIndicatorsBreakdown_EmployeeOperationCompleted(object arg) {
            if ((this.GPKeyIndicatorsBreakdown_EmployeeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPKeyIndicatorsBreakdown_EmployeeCompleted(this, new GPKeyIndicatorsBreakdown_EmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPTotals_Sites", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPTotals_Sites(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode) {
            // Sends a date range as two separate dateTime elements plus nine values in all. The
            // DateTime Kind affects how each date is written, so local and UTC values can reach
            // the service with different offsets. The three booleans follow the IDs in the order
            // blIncludeGPWorkings, blIncludeTarget, blUseSpPriceAsCost.
            object[] results = this.Invoke("GPTotals_Sites", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        blIncludeGPWorkings,
                        blIncludeTarget,
                        blUseSpPriceAsCost,
                        strDealerCode});
            // The reply's first element is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPTotals_SitesAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode) {
            // Forwards the nine values with a null userState.
            this.GPTotals_SitesAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, blIncludeGPWorkings, blIncludeTarget, blUseSpPriceAsCost, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPTotals_SitesAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode, object userState) {
            // Lazily creates the GPTotals_Sites callback.
            if ((this.GPTotals_SitesOperationCompleted == null)) {
                this.GPTotals_SitesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPTotals_SitesOperationCompleted);
            }
            // Background request with the same nine-value order as the blocking call.
            this.InvokeAsync("GPTotals_Sites", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        blIncludeGPWorkings,
                        blIncludeTarget,
                        blUseSpPriceAsCost,
                        strDealerCode}, this.GPTotals_SitesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the GPTotals_Sites reply to its event.
        /// </summary>
        private void OnGPTotals_SitesOperationCompleted(object arg) {
            if ((this.GPTotals_SitesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPTotals_SitesCompleted(this, new GPTotals_SitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPTotals_Employees", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPTotals_Employees(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode) {
            // Extends the GPTotals_Sites shape with intEmployeeGroupID and intEmployeeID after
            // intSiteID, giving eleven values. For example, the range, channel 1, region 2, site
            // 3, group 4 and employee 5 occupy elements three to seven.
            object[] results = this.Invoke("GPTotals_Employees", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        blIncludeGPWorkings,
                        blIncludeTarget,
                        blUseSpPriceAsCost,
                        strDealerCode});
            // Single DataSet from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPTotals_EmployeesAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode) {
            // Forwards all eleven values with a null userState.
            this.GPTotals_EmployeesAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, blIncludeGPWorkings, blIncludeTarget, blUseSpPriceAsCost, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPTotals_EmployeesAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode, object userState) {
            // One-time creation of the GPTotals_Employees callback.
            if ((this.GPTotals_EmployeesOperationCompleted == null)) {
                this.GPTotals_EmployeesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPTotals_EmployeesOperationCompleted);
            }
            // Eleven-element array whose order must track GPTotals_Employees exactly.
            this.InvokeAsync("GPTotals_Employees", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        blIncludeGPWorkings,
                        blIncludeTarget,
                        blUseSpPriceAsCost,
                        strDealerCode}, this.GPTotals_EmployeesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GPTotals_EmployeesCompleted when subscribed, and otherwise drops the reply.
        /// </summary>
        private void OnGPTotals_EmployeesOperationCompleted(object arg) {
            if ((this.GPTotals_EmployeesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPTotals_EmployeesCompleted(this, new GPTotals_EmployeesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPTotals_EmployeesWithDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPTotals_EmployeesWithDetail(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode) {
            // Takes exactly the same eleven parameters as GPTotals_Employees and differs only in
            // the operation name, which selects a different service operation.
            object[] results = this.Invoke("GPTotals_EmployeesWithDetail", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        blIncludeGPWorkings,
                        blIncludeTarget,
                        blUseSpPriceAsCost,
                        strDealerCode});
            // Returns the first reply element as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPTotals_EmployeesWithDetailAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, bool blIncludeGPWorkings, bool blIncludeTarget, bool blUseSpPriceAsCost, string strDealerCode) {
            // Forwards to the overload that takes a userState, passing null.
            this.GPTotals_EmployeesWithDetailAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, blIncludeGPWorkings, blIncludeTarget, blUseSpPriceAsCost, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
