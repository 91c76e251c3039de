/*
 * Forwards calls to a SOAP web service through the base SoapHttpClientProtocol, with compiler
 * warning CS1591 for missing XML documentation switched off around the class. Most operations
 * follow one pattern. A blocking method passes its arguments to Invoke under the operation's name
 * and casts element 0 of the returned array. An Async pair hands the same array to InvokeAsync
 * along with a per-operation SendOrPostCallback field, which is created on first use, turns the
 * base class's InvokeCompletedEventArgs into operation-specific event args and raises a
 * per-operation event. The _Secure operations attach the cCalritroAuthenticationValue member as a
 * SOAP header, and the rest send no header. Handlers must be attached before a response arrives,
 * and distinct userState objects are what let CancelAsync target one pending call.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Returns as soon as the request is handed to the base class. The server's answer, a
        /// transport error or a cancellation is reported later, and only through
        /// OnDepartmentFunctionsSaveOperationCompleted and DepartmentFunctionsSaveCompletedEvent.
        /// </summary>
        public void DepartmentFunctionsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // This overload passes a null user state. The call still runs, but it cannot later be
            // singled out by CancelAsync.
            this.DepartmentFunctionsSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// If several calls are outstanding at once, each non-null userState must be distinct. The
        /// base proxy rejects a state object that is already in use by a pending call.
        /// </summary>
        public void DepartmentFunctionsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // This check fills the field at most once per proxy instance. Two threads making their
            // first save call together could both assign it, but both delegates target the same
            // handler method, so completions are routed the same way either way.
            if ((this.DepartmentFunctionsSaveOperationCompleted == null)) {
                // The delegate is created lazily and then reused for every later
                // DepartmentFunctionsSave call on this proxy instance. Completion is posted
                // through the synchronization context captured when InvokeAsync starts. Handlers
                // can therefore touch UI controls when the call began on the UI thread.
                this.DepartmentFunctionsSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDepartmentFunctionsSaveOperationCompleted);
            }
            // The operation name must match the name of a method on this class that carries a
            // SoapDocumentMethod attribute. The proxy finds the SOAP action and namespaces by that
            // name. The argument array must list values in the same order as that method's
            // parameters.
            this.InvokeAsync("DepartmentFunctionsSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.DepartmentFunctionsSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached only through the delegate stored in DepartmentFunctionsSaveOperationCompleted.
        /// It runs once for each finished DepartmentFunctionsSaveAsync call, whether that call
        /// succeeded, failed or was cancelled.
        /// </summary>
        private void OnDepartmentFunctionsSaveOperationCompleted(object arg) {
            // If nobody has subscribed to the completed event, the result is dropped silently.
            // This includes any server fault or transport error carried in Error.
            if ((this.DepartmentFunctionsSaveCompletedEvent != null)) {
                // SendOrPostCallback passes its argument as object, so the completion data must be
                // cast back before its Results, Error, Cancelled and UserState can be read.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState come from the base class. The typed
                // event args wrap them unchanged, and reading the result after an error throws
                // instead of returning data.
                this.DepartmentFunctionsSaveCompletedEvent(this, new DepartmentFunctionsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal style means the request element is named after the operation, and each
        /// parameter becomes a child element in the namespace given here. Renaming a parameter
        /// changes the XML the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DepartmentFunctionsDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DepartmentFunctionsDelete(System.Data.DataSet dsChanges, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. A SOAP fault from the
            // server surfaces here as a SoapException rather than as a return value.
            object[] results = this.Invoke("DepartmentFunctionsDelete", new object[] {
                        dsChanges,
                        strDealerCode});
            // In the wrapped style the single return value is always at index 0. The DataSet is
            // whatever the server serialized and can be null if the response carries no element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Delegates to the three-argument overload with a null state. A handler that must tell
        /// several deletes apart has to rely on something other than UserState, because every call
        /// made through here reports null there.
        /// </summary>
        public void DepartmentFunctionsDeleteAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.DepartmentFunctionsDeleteAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Sends the same two values, in the same order, as the blocking DepartmentFunctionsDelete,
        /// so the server sees the same request body. Only the way the result comes back differs.
        /// </summary>
        public void DepartmentFunctionsDeleteAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Delete follows the same completion rules as save. Unhandled completions are dropped,
            // and errors arrive in Error rather than being thrown.
            if ((this.DepartmentFunctionsDeleteOperationCompleted == null)) {
                // Binding this handler ties every delete completion to
                // OnDepartmentFunctionsDeleteOperationCompleted, and so to
                // DepartmentFunctionsDeleteCompletedEvent, never to the save event.
                this.DepartmentFunctionsDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDepartmentFunctionsDeleteOperationCompleted);
            }
            // The user state given here comes back unchanged as UserState in the completion. A
            // handler uses it to match a result to the call that started it.
            this.InvokeAsync("DepartmentFunctionsDelete", new object[] {
                        dsChanges,
                        strDealerCode}, this.DepartmentFunctionsDeleteOperationCompleted, userState);
        }
        
        /// <summary>
        /// The cast to InvokeCompletedEventArgs holds because the base class always posts that type
        /// to callbacks registered through InvokeAsync.
        /// </summary>
        private void OnDepartmentFunctionsDeleteOperationCompleted(object arg) {
            // With no subscriber, the cast and the typed args object are never built.
            if ((this.DepartmentFunctionsDeleteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The proxy itself is passed as sender, so a handler shared by several proxies can
                // tell which instance finished the delete.
                this.DepartmentFunctionsDeleteCompletedEvent(this, new DepartmentFunctionsDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The first string is sent as the SOAPAction header, and the request and response
        /// namespaces must match the service's schema for the reply to deserialize. No SoapHeader
        /// attribute sits on this method, so no authentication header goes out with it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SecurityGroupList(int iID, string strDealerCode) {
            // This call blocks, so on a Windows Forms thread the UI freezes until the server
            // answers. SecurityGroupListAsync avoids this.
            object[] results = this.Invoke("SecurityGroupList", new object[] {
                        iID,
                        strDealerCode});
            // Example: SecurityGroupList(3, code) sends a SecurityGroupList element holding iID 3
            // and strDealerCode, and returns the DataSet read from element 0 of the reply array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload for callers that need neither cancellation nor a way to tell calls apart. It
        /// forwards a null state.
        /// </summary>
        public void SecurityGroupListAsync(int iID, string strDealerCode) {
            this.SecurityGroupListAsync(iID, strDealerCode, null);
        }
        
        public void SecurityGroupListAsync(int iID, string strDealerCode, object userState) {
            // SecurityGroupListOperationCompleted is a field on the proxy, so all asynchronous
            // group-list calls on this instance share one delegate. Concurrent calls are told
            // apart by their userState, not by separate callbacks.
            if ((this.SecurityGroupListOperationCompleted == null)) {
                this.SecurityGroupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupListOperationCompleted);
            }
            // The int iID is boxed into the argument array, and the serializer writes it as an
            // element named iID in the attribute's request namespace.
            this.InvokeAsync("SecurityGroupList", new object[] {
                        iID,
                        strDealerCode}, this.SecurityGroupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SecurityGroupListCompletedEvent with SecurityGroupListCompletedEventArgs built
        /// from the base results. The args are created only when a subscriber exists at the moment
        /// of completion.
        /// </summary>
        private void OnSecurityGroupListOperationCompleted(object arg) {
            if ((this.SecurityGroupListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupListCompletedEvent(this, new SecurityGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The _Secure operations differ from the plain ones only by the authentication SOAP
        /// header. The body and return type are the same.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupList_Secure", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet SecurityGroupList_Secure(int iID, string strDealerCode) {
            // The base class reads the cCalritroAuthenticationValue member while it builds this
            // request. That member must therefore be set on the proxy before the call, and the
            // value sent is whatever it holds at that moment.
            object[] results = this.Invoke("SecurityGroupList_Secure", new object[] {
                        iID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null state. The secure header is still attached, because it is tied to the
        /// SecurityGroupList_Secure operation name that the three-argument overload hands to
        /// InvokeAsync.
        /// </summary>
        public void SecurityGroupList_SecureAsync(int iID, string strDealerCode) {
            this.SecurityGroupList_SecureAsync(iID, strDealerCode, null);
        }
        
        /// <summary>
        /// The lazy callback setup here follows the same reuse rule as the other asynchronous
        /// methods. It is kept in a field separate from the non-secure SecurityGroupList.
        /// </summary>
        public void SecurityGroupList_SecureAsync(int iID, string strDealerCode, object userState) {
            if ((this.SecurityGroupList_SecureOperationCompleted == null)) {
                this.SecurityGroupList_SecureOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupList_SecureOperationCompleted);
            }
            // The base class uses the _Secure operation name to find that method's SoapHeader
            // attribute. Passing the plain name instead would send the request without the header.
            this.InvokeAsync("SecurityGroupList_Secure", new object[] {
                        iID,
                        strDealerCode}, this.SecurityGroupList_SecureOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SecurityGroupList_SecureCompletedEvent. Handlers attached only to
        /// SecurityGroupListCompletedEvent never see secure results.
        /// </summary>
        private void OnSecurityGroupList_SecureOperationCompleted(object arg) {
            if ((this.SecurityGroupList_SecureCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupList_SecureCompletedEvent(this, new SecurityGroupList_SecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SecurityFunctionList sends no header and carries only its two body values, iID and
        /// strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityFunctionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SecurityFunctionList(int iID, string strDealerCode) {
            // Invoke serializes the two values, posts them to the proxy's Url and waits. A
            // non-success HTTP response or a dropped connection raises an exception here instead
            // of returning a value.
            object[] results = this.Invoke("SecurityFunctionList", new object[] {
                        iID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SecurityFunctionListAsync(int iID, string strDealerCode) {
            this.SecurityFunctionListAsync(iID, strDealerCode, null);
        }
        
        public void SecurityFunctionListAsync(int iID, string strDealerCode, object userState) {
            if ((this.SecurityFunctionListOperationCompleted == null)) {
                // Created on the first asynchronous function-list request and kept for the life of
                // the proxy instance.
                this.SecurityFunctionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityFunctionListOperationCompleted);
            }
            // The completion of this call is posted to OnSecurityFunctionListOperationCompleted,
            // which builds SecurityFunctionListCompletedEventArgs from the base results.
            this.InvokeAsync("SecurityFunctionList", new object[] {
                        iID,
                        strDealerCode}, this.SecurityFunctionListOperationCompleted, userState);
        }
        
        private void OnSecurityFunctionListOperationCompleted(object arg) {
            if ((this.SecurityFunctionListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityFunctionListCompletedEvent(this, new SecurityFunctionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns the bool the server sends for the group save. The method does not check
        /// dsChanges, so a null DataSet is passed to the serializer as it is.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SecurityGroupSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized whole as a DataSet, so its schema travels with the data.
            // Passing only changed rows is up to the caller.
            object[] results = this.Invoke("SecurityGroupSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Casting to bool unboxes the result. A null result at index 0 would throw here
            // instead of yielding false.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Queues the save without a state object, and its bool result comes back through
        /// SecurityGroupSaveCompletedEvent.
        /// </summary>
        public void SecurityGroupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SecurityGroupSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void SecurityGroupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SecurityGroupSaveOperationCompleted == null)) {
                this.SecurityGroupSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupSaveOperationCompleted);
            }
            // Example: two saves started with states A and B both complete through
            // OnSecurityGroupSaveOperationCompleted, and UserState A or B tells the handler which
            // save each bool belongs to.
            this.InvokeAsync("SecurityGroupSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.SecurityGroupSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion in SecurityGroupSaveCompletedEventArgs. When the call succeeded,
        /// its Results array holds the boxed bool at element 0.
        /// </summary>
        private void OnSecurityGroupSaveOperationCompleted(object arg) {
            if ((this.SecurityGroupSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupSaveCompletedEvent(this, new SecurityGroupSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// In the wrapped style the body wrapper is named SecurityGroupSave_Secure. Both the action
        /// and the wrapper element therefore differ from the plain save, while the two child
        /// elements stay dsChanges and strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupSave_Secure", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public bool SecurityGroupSave_Secure(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("SecurityGroupSave_Secure", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Passes a null state. To cancel a pending secure save, callers need the three-argument
        /// overload with a state object of their own.
        /// </summary>
        public void SecurityGroupSave_SecureAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SecurityGroupSave_SecureAsync(dsChanges, strDealerCode, null);
        }
        
        public void SecurityGroupSave_SecureAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // This field serves the secure save only and is filled on its first asynchronous call.
            if ((this.SecurityGroupSave_SecureOperationCompleted == null)) {
                this.SecurityGroupSave_SecureOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupSave_SecureOperationCompleted);
            }
            // A completion from this call is raised only on SecurityGroupSave_SecureCompleted. It
            // never reaches SecurityGroupSaveCompleted, even though both carry a bool.
            this.InvokeAsync("SecurityGroupSave_Secure", new object[] {
                        dsChanges,
                        strDealerCode}, this.SecurityGroupSave_SecureOperationCompleted, userState);
        }
        
        private void OnSecurityGroupSave_SecureOperationCompleted(object arg) {
            if ((this.SecurityGroupSave_SecureCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupSave_SecureCompletedEvent(this, new SecurityGroupSave_SecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The first parameter is named iGroupID rather than the iID of the other list calls, and
        /// that name is the XML element the service reads. Example: SecurityGroupRightsList(12,
        /// code) sends iGroupID 12.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupRightsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SecurityGroupRightsList(int iGroupID, string strDealerCode) {
            object[] results = this.Invoke("SecurityGroupRightsList", new object[] {
                        iGroupID,
                        strDealerCode});
            // A null element passes through this reference cast and becomes a null return. This
            // differs from the bool operations, where a null element cannot be unboxed.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the rights list without a state object, so the completion's UserState is null.
        /// </summary>
        public void SecurityGroupRightsListAsync(int iGroupID, string strDealerCode) {
            this.SecurityGroupRightsListAsync(iGroupID, strDealerCode, null);
        }
        
        public void SecurityGroupRightsListAsync(int iGroupID, string strDealerCode, object userState) {
            // Each operation keeps its own callback field, so completions never cross over between
            // SecurityGroupRightsList and its _Secure form.
            if ((this.SecurityGroupRightsListOperationCompleted == null)) {
                this.SecurityGroupRightsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupRightsListOperationCompleted);
            }
            // Posts the same iGroupID and strDealerCode as the blocking call. The DataSet arrives
            // later inside SecurityGroupRightsListCompletedEventArgs.
            this.InvokeAsync("SecurityGroupRightsList", new object[] {
                        iGroupID,
                        strDealerCode}, this.SecurityGroupRightsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds the typed args only when SecurityGroupRightsListCompletedEvent has a subscriber
        /// at the moment the completion is posted.
        /// </summary>
        private void OnSecurityGroupRightsListOperationCompleted(object arg) {
            if ((this.SecurityGroupRightsListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupRightsListCompletedEvent(this, new SecurityGroupRightsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends iGroupID under the SecurityGroupRightsList_Secure wrapper together with the
        /// authentication header. A handler for the plain rights list therefore does not receive
        /// its result.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupRightsList_Secure", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet SecurityGroupRightsList_Secure(int iGroupID, string strDealerCode) {
            object[] results = this.Invoke("SecurityGroupRightsList_Secure", new object[] {
                        iGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null state, and the header still goes with the request.
        /// </summary>
        public void SecurityGroupRightsList_SecureAsync(int iGroupID, string strDealerCode) {
            this.SecurityGroupRightsList_SecureAsync(iGroupID, strDealerCode, null);
        }
        
        public void SecurityGroupRightsList_SecureAsync(int iGroupID, string strDealerCode, object userState) {
            if ((this.SecurityGroupRightsList_SecureOperationCompleted == null)) {
                this.SecurityGroupRightsList_SecureOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupRightsList_SecureOperationCompleted);
            }
            this.InvokeAsync("SecurityGroupRightsList_Secure", new object[] {
                        iGroupID,
                        strDealerCode}, this.SecurityGroupRightsList_SecureOperationCompleted, userState);
        }
        
        /// <summary>
        /// Each secure rights-list completion passes through here once, whether it holds a DataSet,
        /// an Error or a Cancelled flag.
        /// </summary>
        private void OnSecurityGroupRightsList_SecureOperationCompleted(object arg) {
            if ((this.SecurityGroupRightsList_SecureCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupRightsList_SecureCompletedEvent(this, new SecurityGroupRightsList_SecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Example: SecurityFunctionCategoryList(2, code) sends iFunctionCategoryID 2 and
        /// strDealerCode, and element 0 of the reply becomes the returned DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityFunctionCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SecurityFunctionCategoryList(int iFunctionCategoryID, string strDealerCode) {
            object[] results = this.Invoke("SecurityFunctionCategoryList", new object[] {
                        iFunctionCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload. Its completion is raised on
        /// SecurityFunctionCategoryListCompletedEvent.
        /// </summary>
        public void SecurityFunctionCategoryListAsync(int iFunctionCategoryID, string strDealerCode) {
            this.SecurityFunctionCategoryListAsync(iFunctionCategoryID, strDealerCode, null);
        }
        
        public void SecurityFunctionCategoryListAsync(int iFunctionCategoryID, string strDealerCode, object userState) {
            if ((this.SecurityFunctionCategoryListOperationCompleted == null)) {
                this.SecurityFunctionCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityFunctionCategoryListOperationCompleted);
            }
            // The values go into the array in parameter order, the same as in the blocking
            // SecurityFunctionCategoryList, so the same element sequence is written.
            this.InvokeAsync("SecurityFunctionCategoryList", new object[] {
                        iFunctionCategoryID,
                        strDealerCode}, this.SecurityFunctionCategoryListOperationCompleted, userState);
        }
        
        private void OnSecurityFunctionCategoryListOperationCompleted(object arg) {
            if ((this.SecurityFunctionCategoryListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityFunctionCategoryListCompletedEvent(this, new SecurityFunctionCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Secure category list: it sends the same two body values under the _Secure action and
        /// wrapper, with the cCalritroAuthenticationValue header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityFunctionCategoryList_Secure", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet SecurityFunctionCategoryList_Secure(int iFunctionCategoryID, string strDealerCode) {
            // Blocks until the reply arrives. The proxy's Timeout sets how long it waits before
            // failing with an exception.
            object[] results = this.Invoke("SecurityFunctionCategoryList_Secure", new object[] {
                        iFunctionCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SecurityFunctionCategoryList_SecureAsync(int iFunctionCategoryID, string strDealerCode) {
            this.SecurityFunctionCategoryList_SecureAsync(iFunctionCategoryID, strDealerCode, null);
        }
        
        public void SecurityFunctionCategoryList_SecureAsync(int iFunctionCategoryID, string strDealerCode, object userState) {
            if ((this.SecurityFunctionCategoryList_SecureOperationCompleted == null)) {
                // Filled once, on the first asynchronous secure category request, and reused after
                // that.
                this.SecurityFunctionCategoryList_SecureOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityFunctionCategoryList_SecureOperationCompleted);
            }
            this.InvokeAsync("SecurityFunctionCategoryList_Secure", new object[] {
                        iFunctionCategoryID,
                        strDealerCode}, this.SecurityFunctionCategoryList_SecureOperationCompleted, userState);
        }
        
        private void OnSecurityFunctionCategoryList_SecureOperationCompleted(object arg) {
            if ((this.SecurityFunctionCategoryList_SecureCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityFunctionCategoryList_SecureCompletedEvent(this, new SecurityFunctionCategoryList_SecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns the server's bool for the rights save, unboxed from element 0 of the reply. It
        /// takes the same parameters as SecurityGroupSave but uses a different SOAP action and
        /// wrapper element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupRightsSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SecurityGroupRightsSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("SecurityGroupRightsSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Queues the rights save with a null state.
        /// </summary>
        public void SecurityGroupRightsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SecurityGroupRightsSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void SecurityGroupRightsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SecurityGroupRightsSaveOperationCompleted == null)) {
                this.SecurityGroupRightsSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupRightsSaveOperationCompleted);
            }
            // The completion comes back through OnSecurityGroupRightsSaveOperationCompleted. This
            // includes a Cancelled flag set by CancelAsync when it is called with this call's
            // userState.
            this.InvokeAsync("SecurityGroupRightsSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.SecurityGroupRightsSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds SecurityGroupRightsSaveCompletedEventArgs. When the call succeeded, its result is
        /// the boxed bool in Results.
        /// </summary>
        private void OnSecurityGroupRightsSaveOperationCompleted(object arg) {
            if ((this.SecurityGroupRightsSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupRightsSaveCompletedEvent(this, new SecurityGroupRightsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Searches by a string rather than an id. strName is sent as element text, so how it is
        /// matched is decided by the service, not here.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchUserGroups", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchUserGroups(string strName, string strDealerCode) {
            // Example: SearchUserGroups(name, code) sends the elements strName and strDealerCode
            // and returns the DataSet from element 0 of the reply.
            object[] results = this.Invoke("SearchUserGroups", new object[] {
                        strName,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload for the group search.
        /// </summary>
        public void SearchUserGroupsAsync(string strName, string strDealerCode) {
            this.SearchUserGroupsAsync(strName, strDealerCode, null);
        }
        
        public void SearchUserGroupsAsync(string strName, string strDealerCode, object userState) {
            // SearchUserGroupsCompleted is raised only if a handler is attached when the response
            // arrives. A handler attached after that point misses the result.
            if ((this.SearchUserGroupsOperationCompleted == null)) {
                this.SearchUserGroupsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchUserGroupsOperationCompleted);
            }
            this.InvokeAsync("SearchUserGroups", new object[] {
                        strName,
                        strDealerCode}, this.SearchUserGroupsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised once per finished search, carrying the found DataSet or the Error in
        /// SearchUserGroupsCompletedEventArgs.
        /// </summary>
        private void OnSearchUserGroupsOperationCompleted(object arg) {
            if ((this.SearchUserGroupsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchUserGroupsCompletedEvent(this, new SearchUserGroupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Posts the rights save under its own _Secure action with the authentication header, and
        /// its bool comes back from element 0 of the reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityGroupRightsSave_Secure", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public bool SecurityGroupRightsSave_Secure(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("SecurityGroupRightsSave_Secure", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SecurityGroupRightsSave_SecureAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SecurityGroupRightsSave_SecureAsync(dsChanges, strDealerCode, null);
        }
        
        public void SecurityGroupRightsSave_SecureAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Kept apart from SecurityGroupRightsSaveOperationCompleted, so secure and plain
            // rights saves raise different events.
            if ((this.SecurityGroupRightsSave_SecureOperationCompleted == null)) {
                this.SecurityGroupRightsSave_SecureOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityGroupRightsSave_SecureOperationCompleted);
            }
            this.InvokeAsync("SecurityGroupRightsSave_Secure", new object[] {
                        dsChanges,
                        strDealerCode}, this.SecurityGroupRightsSave_SecureOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SecurityGroupRightsSave_SecureCompletedEvent with typed args built from the base
        /// results.
        /// </summary>
        private void OnSecurityGroupRightsSave_SecureOperationCompleted(object arg) {
            if ((this.SecurityGroupRightsSave_SecureCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SecurityGroupRightsSave_SecureCompletedEvent(this, new SecurityGroupRightsSave_SecureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes three ints and a string, and the order employee, function, application, dealer
        /// code is the element order in the request. All three ids are plain int, so the compiler
        /// cannot catch a swapped argument.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SecurityIsUserHavingFunctionPermission", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SecurityIsUserHavingFunctionPermission(int iEmployeeID, int iFunctionID, int iApplicationID, string strDealerCode) {
            object[] results = this.Invoke("SecurityIsUserHavingFunctionPermission", new object[] {
                        iEmployeeID,
                        iFunctionID,
                        iApplicationID,
                        strDealerCode});
            // The permission result is a plain bool. An error does not turn into false here; it
            // throws, so callers that treat exceptions as a denial must catch them themselves.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload that forwards all four values unchanged.
        /// </summary>
        public void SecurityIsUserHavingFunctionPermissionAsync(int iEmployeeID, int iFunctionID, int iApplicationID, string strDealerCode) {
            this.SecurityIsUserHavingFunctionPermissionAsync(iEmployeeID, iFunctionID, iApplicationID, strDealerCode, null);
        }
        
        public void SecurityIsUserHavingFunctionPermissionAsync(int iEmployeeID, int iFunctionID, int iApplicationID, string strDealerCode, object userState) {
            if ((this.SecurityIsUserHavingFunctionPermissionOperationCompleted == null)) {
                // Filled on first use and reused for every later asynchronous permission check on
                // this proxy.
                this.SecurityIsUserHavingFunctionPermissionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSecurityIsUserHavingFunctionPermissionOperationCompleted);
            }
            // The four arguments must stay in the same order as in the blocking
            // SecurityIsUserHavingFunctionPermission.
            this.InvokeAsync("SecurityIsUserHavingFunctionPermission", new object[] {
                        iEmployeeID,
                        iFunctionID,
                        iApplicationID,
                        strDealerCode}, this.SecurityIsUserHavingFunctionPermissionOperationCompleted, userState);
        }
        
        /// <summary>
        /// The event member checked and raised here is
        /// SecurityIsUserHavingFunctionPermissionCompleted, without the Event suffix the other
        /// handlers use, so subscribers attach to that member.
        /// </summary>
        private void OnSecurityIsUserHavingFunctionPermissionOperationCompleted(object arg) {
            if ((this.SecurityIsUserHavingFunctionPermissionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args expose the bool result. Reading that result when Error is set
                // throws rather than returning a default value.
                this.SecurityIsUserHavingFunctionPermissionCompleted(this, new SecurityIsUserHavingFunctionPermissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns an XmlNode rather than a DataSet. The parameters EmployeeID and ApplicationID
        /// are sent as elements with exactly those names.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeApplicationMenuXML", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Xml.XmlNode EmployeeApplicationMenuXML(int EmployeeID, int ApplicationID, string strDealerCode) {
            // Example: EmployeeApplicationMenuXML(4, 1, code) writes EmployeeID 4, ApplicationID 1
            // and strDealerCode into the request in that order.
            object[] results = this.Invoke("EmployeeApplicationMenuXML", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            // The XmlNode is taken from the response document as deserialized. It can be null if
            // the response has no content.
            return ((System.Xml.XmlNode)(results[0]));
        }
        
        /// <summary>
        /// Starts the menu request without blocking. The three values keep the order used by the
        /// blocking EmployeeApplicationMenuXML.
        /// </summary>
        public void EmployeeApplicationMenuXMLAsync(int EmployeeID, int ApplicationID, string strDealerCode) {
            // This passes a null user state to the overload that takes userState, so the call
            // cannot be cancelled on its own.
            this.EmployeeApplicationMenuXMLAsync(EmployeeID, ApplicationID, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
