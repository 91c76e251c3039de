namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// One cached completion delegate per operation. Each is created on the first async call of
        /// its operation and then reused.
        /// </summary>
        private System.Threading.SendOrPostCallback EmployeeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeListLoginOperationCompleted;
        
        private System.Threading.SendOrPostCallback LoginAuditListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeSaveLoginOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerMangerListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerMangerList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerManagersForProspectiveRenewalOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeGroupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeIDsForGroupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetEmployeeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetEmployeeOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetEmployeeForGPInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetEmployeeforSetupOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeSaveOperationCompleted;

        #if false // repeated: built from wsMain.EmployeeEvents.cs
        /// <summary>
        /// Completion handlers for each operation. Each one is raised only when it is non-null at
        /// completion time.
        /// </summary>
        private EmployeeListCompletedEventHandler EmployeeListCompleted;
        
        private EmployeeListLoginCompletedEventHandler EmployeeListLoginCompleted;
        
        private LoginAuditListCompletedEventHandler LoginAuditListCompleted;
        
        private EmployeeSaveLoginCompletedEventHandler EmployeeSaveLoginCompleted;
        
        private EmployeeList1CompletedEventHandler EmployeeList1Completed;
        
        private DealerMangerListCompletedEventHandler DealerMangerListCompleted;
        
        private DealerMangerList1CompletedEventHandler DealerMangerList1Completed;
        
        private DealerManagersForProspectiveRenewalCompletedEventHandler DealerManagersForProspectiveRenewalCompleted;
        
        private EmployeeGroupListCompletedEventHandler EmployeeGroupListCompleted;
        
        private EmployeeIDsForGroupListCompletedEventHandler EmployeeIDsForGroupListCompleted;
        
        private GetEmployeeListCompletedEventHandler GetEmployeeListCompleted;
        
        private GetEmployeeCompletedEventHandler GetEmployeeCompleted;
        
        private GetEmployeeForGPInfoCompletedEventHandler GetEmployeeForGPInfoCompleted;
        
        private GetEmployeeforSetupCompletedEventHandler GetEmployeeforSetupCompleted;
        
        private EmployeeSaveCompletedEventHandler EmployeeSaveCompleted;
        #endif

        /// <summary>
        /// The SoapHeader attribute makes the proxy attach the value of the member named
        /// cCalritroAuthenticationValue on this instance to each EmployeeList request. Set that
        /// member before calling. Calls without this attribute, such as EmployeeListLogin,
        /// LoginAuditList, the saves and the dealer manager lists, never carry that header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet EmployeeList(string strDealerCode) {
            // The array order must match the parameter order of the service operation, because
            // values are serialized by position. A SOAP fault from the server surfaces here as an
            // exception rather than as a return value.
            object[] results = this.Invoke("EmployeeList", new object[] {
                        strDealerCode});
            // The wrapped response has a single return value, so results holds exactly one
            // element, the DataSet, which may be null if the service returns none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeListAsync(string strDealerCode) {
            this.EmployeeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// The completion delegate is created on the first async call and reused for every later
        /// EmployeeList call on this instance. userState is handed back in the completed event args
        /// so the caller can tell overlapping calls apart. While one call is still pending,
        /// starting another with the same non-null userState object makes the protocol base class
        /// throw.
        /// </summary>
        public void EmployeeListAsync(string strDealerCode, object userState) {
            if ((this.EmployeeListOperationCompleted == null)) {
                this.EmployeeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeListOperationCompleted);
            }
            this.InvokeAsync("EmployeeList", new object[] {
                        strDealerCode}, this.EmployeeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous call finishes, on the synchronization context captured when
        /// it started, for example the UI thread. If nothing is subscribed to
        /// EmployeeListCompleted, the result is dropped, and so is any error or cancellation. The
        /// arg is always the InvokeCompletedEventArgs built by InvokeAsync.
        /// </summary>
        private void OnEmployeeListOperationCompleted(object arg) {
            if ((this.EmployeeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed through unchanged. Reading
                // the result from the event args when Error is set raises that error instead of
                // returning a DataSet.
                this.EmployeeListCompleted(this, new EmployeeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeListLogin", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeListLogin(string UserName, string strDealerCode) {
            // This operation declares no SoapHeader, so the login list is requested without the
            // authentication header.
            object[] results = this.Invoke("EmployeeListLogin", new object[] {
                        UserName,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeListLoginAsync(string UserName, string strDealerCode) {
            this.EmployeeListLoginAsync(UserName, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates the completion delegate, as the other async calls do.
        /// </summary>
        public void EmployeeListLoginAsync(string UserName, string strDealerCode, object userState) {
            if ((this.EmployeeListLoginOperationCompleted == null)) {
                this.EmployeeListLoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeListLoginOperationCompleted);
            }
            this.InvokeAsync("EmployeeListLogin", new object[] {
                        UserName,
                        strDealerCode}, this.EmployeeListLoginOperationCompleted, userState);
        }
        
        /// <summary>
        /// Ignores the completion when no handler is attached.
        /// </summary>
        private void OnEmployeeListLoginOperationCompleted(object arg) {
            if ((this.EmployeeListLoginCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeListLoginCompleted(this, new EmployeeListLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LoginAuditList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LoginAuditList(int EmployeeID, int SiteID, System.DateTime FromDate, System.DateTime ToDate, bool WithNonSystem, int IsSuccessful, bool OrderBy, string strDealerCode) {
            // Eight values are sent in this exact order. IsSuccessful is an int, not a bool, and
            // is passed to the service unchanged. FromDate and ToDate are sent as given, and this
            // client does not check that FromDate is earlier than ToDate.
            object[] results = this.Invoke("LoginAuditList", new object[] {
                        EmployeeID,
                        SiteID,
                        FromDate,
                        ToDate,
                        WithNonSystem,
                        IsSuccessful,
                        OrderBy,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void LoginAuditListAsync(int EmployeeID, int SiteID, System.DateTime FromDate, System.DateTime ToDate, bool WithNonSystem, int IsSuccessful, bool OrderBy, string strDealerCode) {
            this.LoginAuditListAsync(EmployeeID, SiteID, FromDate, ToDate, WithNonSystem, IsSuccessful, OrderBy, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the completion delegate once and reuses it. The argument order must match the
        /// blocking LoginAuditList exactly.
        /// </summary>
        public void LoginAuditListAsync(int EmployeeID, int SiteID, System.DateTime FromDate, System.DateTime ToDate, bool WithNonSystem, int IsSuccessful, bool OrderBy, string strDealerCode, object userState) {
            if ((this.LoginAuditListOperationCompleted == null)) {
                this.LoginAuditListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLoginAuditListOperationCompleted);
            }
            this.InvokeAsync("LoginAuditList", new object[] {
                        EmployeeID,
                        SiteID,
                        FromDate,
                        ToDate,
                        WithNonSystem,
                        IsSuccessful,
                        OrderBy,
                        strDealerCode}, this.LoginAuditListOperationCompleted, userState);
        }
        
        /// <summary>
        /// If no handler is attached to LoginAuditListCompleted, the audit result and any error are
        /// discarded.
        /// </summary>
        private void OnLoginAuditListOperationCompleted(object arg) {
            if ((this.LoginAuditListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LoginAuditListCompleted(this, new LoginAuditListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// No authentication header is declared, so this save sends only its four parameters. The
        /// DataSet is serialized into the request as it is when Invoke runs.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeSaveLogin", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeSaveLogin(int EmployeeID, bool bAccountLocked, System.Data.DataSet dsEmployee, string strDealerCode) {
            // The save returns a DataSet, which the service builds and this client does not
            // inspect. bAccountLocked is sent exactly as passed.
            object[] results = this.Invoke("EmployeeSaveLogin", new object[] {
                        EmployeeID,
                        bAccountLocked,
                        dsEmployee,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeSaveLoginAsync(int EmployeeID, bool bAccountLocked, System.Data.DataSet dsEmployee, string strDealerCode) {
            this.EmployeeSaveLoginAsync(EmployeeID, bAccountLocked, dsEmployee, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates and then reuses the completion delegate. A pending call with the same
        /// non-null userState makes the base class throw.
        /// </summary>
        public void EmployeeSaveLoginAsync(int EmployeeID, bool bAccountLocked, System.Data.DataSet dsEmployee, string strDealerCode, object userState) {
            if ((this.EmployeeSaveLoginOperationCompleted == null)) {
                this.EmployeeSaveLoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeSaveLoginOperationCompleted);
            }
            this.InvokeAsync("EmployeeSaveLogin", new object[] {
                        EmployeeID,
                        bAccountLocked,
                        dsEmployee,
                        strDealerCode}, this.EmployeeSaveLoginOperationCompleted, userState);
        }
        
        /// <summary>
        /// A failed save shows up only through Error in the event args. With no subscriber, the
        /// failure goes unnoticed.
        /// </summary>
        private void OnEmployeeSaveLoginOperationCompleted(object arg) {
            if ((this.EmployeeSaveLoginCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeSaveLoginCompleted(this, new EmployeeSaveLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This overload shares the C# name EmployeeList with the dealer-code-only call, so the
        /// proxy tells them apart by MessageName. The string passed to Invoke and InvokeAsync below
        /// must stay "EmployeeList1" to match that MessageName. The message on the wire is still
        /// the EmployeeListBySite request with the EmployeeListBySite SOAP action. Renaming either
        /// side alone breaks the lookup.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="EmployeeList1")]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeListBySite", RequestElementName="EmployeeListBySite", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="EmployeeListBySiteResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("EmployeeListBySiteResult")]
        public System.Data.DataSet EmployeeList(int SiteID, string strDealerCode) {
            // "EmployeeList1" here names the proxy method through its MessageName, not the server
            // operation. The request element actually sent is EmployeeListBySite.
            object[] results = this.Invoke("EmployeeList1", new object[] {
                        SiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeList1Async(int SiteID, string strDealerCode) {
            this.EmployeeList1Async(SiteID, strDealerCode, null);
        }
        
        public void EmployeeList1Async(int SiteID, string strDealerCode, object userState) {
            if ((this.EmployeeList1OperationCompleted == null)) {
                this.EmployeeList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeList1OperationCompleted);
            }
            // Uses the same "EmployeeList1" key as the blocking call, so both reach
            // EmployeeListBySite and send the authentication header declared on that method.
            this.InvokeAsync("EmployeeList1", new object[] {
                        SiteID,
                        strDealerCode}, this.EmployeeList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises EmployeeList1Completed, not EmployeeListCompleted, so subscribers of the other
        /// overload never see these results.
        /// </summary>
        private void OnEmployeeList1OperationCompleted(object arg) {
            if ((this.EmployeeList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeList1Completed(this, new EmployeeList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerMangerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerMangerList(string strDealerCode) {
            // Declares no header. Resolves by the name "DealerMangerList", which is the
            // dealer-code-only overload.
            object[] results = this.Invoke("DealerMangerList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerMangerListAsync(string strDealerCode) {
            this.DealerMangerListAsync(strDealerCode, null);
        }
        
        public void DealerMangerListAsync(string strDealerCode, object userState) {
            if ((this.DealerMangerListOperationCompleted == null)) {
                this.DealerMangerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerMangerListOperationCompleted);
            }
            this.InvokeAsync("DealerMangerList", new object[] {
                        strDealerCode}, this.DealerMangerListOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no subscriber, the outcome is dropped.
        /// </summary>
        private void OnDealerMangerListOperationCompleted(object arg) {
            if ((this.DealerMangerListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerMangerListCompleted(this, new DealerMangerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same overloading rule as EmployeeList: "DealerMangerList1" is the MessageName that
        /// separates this overload from DealerMangerList(string). On the wire it becomes
        /// DealerMangerListForDealerSearch. Keep the Invoke strings below in step with this
        /// attribute.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="DealerMangerList1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerMangerListForDealerSearch", RequestElementName="DealerMangerListForDealerSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DealerMangerListForDealerSearchResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("DealerMangerListForDealerSearchResult")]
        public System.Data.DataSet DealerMangerList(bool bForDealerSearch, string strDealerCode) {
            // The key must equal the MessageName above. The operation sent is
            // DealerMangerListForDealerSearch.
            object[] results = this.Invoke("DealerMangerList1", new object[] {
                        bForDealerSearch,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerMangerList1Async(bool bForDealerSearch, string strDealerCode) {
            this.DealerMangerList1Async(bForDealerSearch, strDealerCode, null);
        }
        
        public void DealerMangerList1Async(bool bForDealerSearch, string strDealerCode, object userState) {
            if ((this.DealerMangerList1OperationCompleted == null)) {
                this.DealerMangerList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerMangerList1OperationCompleted);
            }
            // Reaches DealerMangerListForDealerSearch through the "DealerMangerList1" key, the
            // same as the blocking overload.
            this.InvokeAsync("DealerMangerList1", new object[] {
                        bForDealerSearch,
                        strDealerCode}, this.DealerMangerList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DealerMangerList1Completed, separate from DealerMangerListCompleted.
        /// </summary>
        private void OnDealerMangerList1OperationCompleted(object arg) {
            if ((this.DealerMangerList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerMangerList1Completed(this, new DealerMangerList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerManagersForProspectiveRenewal", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerManagersForProspectiveRenewal(string strDealerCode) {
            // Declares no authentication header, so only the dealer code is sent.
            object[] results = this.Invoke("DealerManagersForProspectiveRenewal", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerManagersForProspectiveRenewalAsync(string strDealerCode) {
            this.DealerManagersForProspectiveRenewalAsync(strDealerCode, null);
        }
        
        public void DealerManagersForProspectiveRenewalAsync(string strDealerCode, object userState) {
            if ((this.DealerManagersForProspectiveRenewalOperationCompleted == null)) {
                this.DealerManagersForProspectiveRenewalOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerManagersForProspectiveRenewalOperationCompleted);
            }
            this.InvokeAsync("DealerManagersForProspectiveRenewal", new object[] {
                        strDealerCode}, this.DealerManagersForProspectiveRenewalOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the event only when a handler is attached, and otherwise drops the result.
        /// </summary>
        private void OnDealerManagersForProspectiveRenewalOperationCompleted(object arg) {
            if ((this.DealerManagersForProspectiveRenewalCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerManagersForProspectiveRenewalCompleted(this, new DealerManagersForProspectiveRenewalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeGroupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeGroupList(int EmployeeGroupID, string strDealerCode) {
            // EmployeeGroupID and the dealer code are sent in this order, without a header.
            object[] results = this.Invoke("EmployeeGroupList", new object[] {
                        EmployeeGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeGroupListAsync(int EmployeeGroupID, string strDealerCode) {
            this.EmployeeGroupListAsync(EmployeeGroupID, strDealerCode, null);
        }
        
        public void EmployeeGroupListAsync(int EmployeeGroupID, string strDealerCode, object userState) {
            if ((this.EmployeeGroupListOperationCompleted == null)) {
                this.EmployeeGroupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeGroupListOperationCompleted);
            }
            this.InvokeAsync("EmployeeGroupList", new object[] {
                        EmployeeGroupID,
                        strDealerCode}, this.EmployeeGroupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no subscriber, the result is discarded.
        /// </summary>
        private void OnEmployeeGroupListOperationCompleted(object arg) {
            if ((this.EmployeeGroupListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeGroupListCompleted(this, new EmployeeGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeIDsForGroupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeIDsForGroupList(int GroupID, string strDealerCode) {
            // GroupID comes first and the dealer code second. No header is sent.
            object[] results = this.Invoke("EmployeeIDsForGroupList", new object[] {
                        GroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeIDsForGroupListAsync(int GroupID, string strDealerCode) {
            this.EmployeeIDsForGroupListAsync(GroupID, strDealerCode, null);
        }
        
        public void EmployeeIDsForGroupListAsync(int GroupID, string strDealerCode, object userState) {
            if ((this.EmployeeIDsForGroupListOperationCompleted == null)) {
                this.EmployeeIDsForGroupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeIDsForGroupListOperationCompleted);
            }
            this.InvokeAsync("EmployeeIDsForGroupList", new object[] {
                        GroupID,
                        strDealerCode}, this.EmployeeIDsForGroupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises EmployeeIDsForGroupListCompleted only if a handler is attached.
        /// </summary>
        private void OnEmployeeIDsForGroupListOperationCompleted(object arg) {
            if ((this.EmployeeIDsForGroupListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeIDsForGroupListCompleted(this, new EmployeeIDsForGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the cCalritroAuthenticationValue header, like EmployeeList, EmployeeList1,
        /// GetEmployee, GetEmployeeForGPInfo and GetEmployeeforSetup. These six are the only calls
        /// in this class that do.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetEmployeeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetEmployeeList(int EmployeeID, bool bActive, string strDealerCode) {
            // bActive is sent as given, and EmployeeID keeps its position ahead of it.
            object[] results = this.Invoke("GetEmployeeList", new object[] {
                        EmployeeID,
                        bActive,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetEmployeeListAsync(int EmployeeID, bool bActive, string strDealerCode) {
            this.GetEmployeeListAsync(EmployeeID, bActive, strDealerCode, null);
        }
        
        /// <summary>
        /// The delegate is created on the first asynchronous request and reused after that.
        /// </summary>
        public void GetEmployeeListAsync(int EmployeeID, bool bActive, string strDealerCode, object userState) {
            if ((this.GetEmployeeListOperationCompleted == null)) {
                this.GetEmployeeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetEmployeeListOperationCompleted);
            }
            this.InvokeAsync("GetEmployeeList", new object[] {
                        EmployeeID,
                        bActive,
                        strDealerCode}, this.GetEmployeeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The result is lost when no handler is subscribed.
        /// </summary>
        private void OnGetEmployeeListOperationCompleted(object arg) {
            if ((this.GetEmployeeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetEmployeeListCompleted(this, new GetEmployeeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetEmployee(int EmployeeID, string strDealerCode) {
            // Returns the single DataSet the service sends back.
            object[] results = this.Invoke("GetEmployee", new object[] {
                        EmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetEmployeeAsync(int EmployeeID, string strDealerCode) {
            this.GetEmployeeAsync(EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Reuses one completion delegate per instance. userState must be unique among pending
        /// calls unless it is null.
        /// </summary>
        public void GetEmployeeAsync(int EmployeeID, string strDealerCode, object userState) {
            if ((this.GetEmployeeOperationCompleted == null)) {
                this.GetEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetEmployeeOperationCompleted);
            }
            this.InvokeAsync("GetEmployee", new object[] {
                        EmployeeID,
                        strDealerCode}, this.GetEmployeeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetEmployeeCompleted only if a handler is attached.
        /// </summary>
        private void OnGetEmployeeOperationCompleted(object arg) {
            if ((this.GetEmployeeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetEmployeeCompleted(this, new GetEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetEmployeeForGPInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetEmployeeForGPInfo(int EmployeeID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            // The date range is passed straight through. EmployeeID and both dates are sent in
            // this order.
            object[] results = this.Invoke("GetEmployeeForGPInfo", new object[] {
                        EmployeeID,
                        FromDate,
                        ToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetEmployeeForGPInfoAsync(int EmployeeID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            this.GetEmployeeForGPInfoAsync(EmployeeID, FromDate, ToDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the completion delegate on first use, then reuses it for every later
        /// GetEmployeeForGPInfo call on this instance.
        /// </summary>
        public void GetEmployeeForGPInfoAsync(int EmployeeID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            if ((this.GetEmployeeForGPInfoOperationCompleted == null)) {
                this.GetEmployeeForGPInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetEmployeeForGPInfoOperationCompleted);
            }
            this.InvokeAsync("GetEmployeeForGPInfo", new object[] {
                        EmployeeID,
                        FromDate,
                        ToDate,
                        strDealerCode}, this.GetEmployeeForGPInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Drops the result when no handler is attached to GetEmployeeForGPInfoCompleted.
        /// </summary>
        private void OnGetEmployeeForGPInfoOperationCompleted(object arg) {
            if ((this.GetEmployeeForGPInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetEmployeeForGPInfoCompleted(this, new GetEmployeeForGPInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetEmployeeforSetup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetEmployeeforSetup(int EmployeeID, string strDealerCode) {
            // The authenticated setup read, sent with the cCalritroAuthenticationValue header.
            object[] results = this.Invoke("GetEmployeeforSetup", new object[] {
                        EmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetEmployeeforSetupAsync(int EmployeeID, string strDealerCode) {
            this.GetEmployeeforSetupAsync(EmployeeID, strDealerCode, null);
        }
        
        public void GetEmployeeforSetupAsync(int EmployeeID, string strDealerCode, object userState) {
            if ((this.GetEmployeeforSetupOperationCompleted == null)) {
                this.GetEmployeeforSetupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetEmployeeforSetupOperationCompleted);
            }
            this.InvokeAsync("GetEmployeeforSetup", new object[] {
                        EmployeeID,
                        strDealerCode}, this.GetEmployeeforSetupOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no subscriber, the setup data and any error are discarded.
        /// </summary>
        private void OnGetEmployeeforSetupOperationCompleted(object arg) {
            if ((this.GetEmployeeforSetupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetEmployeeforSetupCompleted(this, new GetEmployeeforSetupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// No SoapHeader attribute, so this save goes out without the cCalritroAuthenticationValue
        /// header, unlike the GetEmployee reads.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeSave(System.Data.DataSet dsEmployee, string strDealerCode) {
            // The DataSet and dealer code are sent in this order, and the DataSet is written into
            // the SOAP body.
            object[] results = this.Invoke("EmployeeSave", new object[] {
                        dsEmployee,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeSaveAsync(System.Data.DataSet dsEmployee, string strDealerCode) {
            this.EmployeeSaveAsync(dsEmployee, strDealerCode, null);
        }
        
        /// <summary>
        /// The completion delegate is created once. Concurrent saves need distinct userState
        /// objects, or null.
        /// </summary>
        public void EmployeeSaveAsync(System.Data.DataSet dsEmployee, string strDealerCode, object userState) {
            if ((this.EmployeeSaveOperationCompleted == null)) {
                this.EmployeeSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeSaveOperationCompleted);
            }
            this.InvokeAsync("EmployeeSave", new object[] {
                        dsEmployee,
                        strDealerCode}, this.EmployeeSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// A failed save is reported only through Error on the event args, and only when a handler
        /// is attached.
        /// </summary>
        private void OnEmployeeSaveOperationCompleted(object arg) {
            if ((this.EmployeeSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeSaveCompleted(this, new EmployeeSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
#pragma warning restore 1591
