/*
 * Sends employee search, permission, role, menu, function-list, password and login requests as
 * SOAP calls, always through the base client's Invoke or InvokeAsync. Each web method has a
 * blocking method that packs its arguments in a fixed order and casts the first result element. It
 * also has two Async overloads: the shorter forwards a null userState to the longer one. The
 * longer overload builds a SendOrPostCallback once per client instance, caches it in a field and
 * hands it to InvokeAsync, which calls it when the request finishes. That callback wraps the base
 * class's InvokeCompletedEventArgs in a method-specific argument object and raises the matching
 * private handler field if one is set. Six methods carry a SoapHeader attribute naming a client
 * member whose value goes out as a SOAP header; the others send no header.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion callbacks, one per web method. Each starts null and is created by its Async
        /// overload on the first asynchronous call, then reused by every later call on the same
        /// client instance.
        /// </summary>
        private System.Threading.SendOrPostCallback EmployeeApplicationFunctionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeSearchAdvanceOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeePermissionOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeRoleOperationCompleted;
        
        /// <summary>
        /// Callback for the role save, kept apart from EmployeeRole so that save and load
        /// completions reach different handlers.
        /// </summary>
        private System.Threading.SendOrPostCallback EmployeeRoleSaveOperationCompleted;
        
        /// <summary>
        /// Callback for the three-argument password save only; the four-argument overload has its
        /// own callback below.
        /// </summary>
        private System.Threading.SendOrPostCallback EmployeePwdSaveOperationCompleted;
        
        /// <summary>
        /// Serves the password save that also sends the next-login flag. It is named after the
        /// MessageName EmployeePwdSave1, not the C# method name, which two overloads share.
        /// </summary>
        private System.Threading.SendOrPostCallback EmployeePwdSave1OperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeMenuOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeMenuDatasetOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeMenuForFunctionOperationCompleted;
        
        private System.Threading.SendOrPostCallback FunctionListOperationCompleted;
        
        private System.Threading.SendOrPostCallback EmployeeFunctionListOperationCompleted;
        
        /// <summary>
        /// Callback for asynchronous login, whose completion carries both the boolean result and
        /// the returned employee ID.
        /// </summary>
        private System.Threading.SendOrPostCallback EmployeeLoginOperationCompleted;

        /// <summary>
        /// Handler fields read by the completion callbacks. When a field is null its callback does
        /// nothing, so a finished call with no handler attached is dropped, including any error it
        /// carried.
        /// </summary>
        private EmployeeApplicationFunctionListCompletedEventHandler EmployeeApplicationFunctionListCompletedEvent;

        private EmployeeSearchCompletedEventHandler EmployeeSearchCompletedEvent;

        private EmployeeSearchAdvanceCompletedEventHandler EmployeeSearchAdvanceCompletedEvent;

        private EmployeePermissionCompletedEventHandler EmployeePermissionCompletedEvent;

        private EmployeeRoleCompletedEventHandler EmployeeRoleCompletedEvent;

        private EmployeeRoleSaveCompletedEventHandler EmployeeRoleSaveCompletedEvent;

        private EmployeePwdSaveCompletedEventHandler EmployeePwdSaveCompletedEvent;

        /// <summary>
        /// Receives results of the password save that sends the next-login flag, separate from
        /// EmployeePwdSaveCompletedEvent.
        /// </summary>
        private EmployeePwdSave1CompletedEventHandler EmployeePwdSave1CompletedEvent;

        private EmployeeMenuCompletedEventHandler EmployeeMenuCompletedEvent;

        private EmployeeMenuDatasetCompletedEventHandler EmployeeMenuDatasetCompletedEvent;

        private EmployeeMenuForFunctionCompletedEventHandler EmployeeMenuForFunctionCompletedEvent;

        private FunctionListCompletedEventHandler FunctionListCompletedEvent;

        private EmployeeFunctionListCompletedEventHandler EmployeeFunctionListCompletedEvent;

        /// <summary>
        /// Receives login results; its argument object gets the whole Results array, so the
        /// returned employee ID travels with the boolean result.
        /// </summary>
        private EmployeeLoginCompletedEventHandler EmployeeLoginCompletedEvent;
        
        /// <summary>
        /// Literal, wrapped document style: the request is one element named after the method, with
        /// one child per parameter named after that parameter. Renaming a parameter here therefore
        /// changes the XML the service receives. This method has no SoapHeader attribute.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeApplicationFunctionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeApplicationFunctionList(int EmployeeID, int ApplicationID, string strDealerCode) {
            // Invoke serializes the array in order against this method's parameters and blocks
            // until the response arrives. A server fault surfaces as a SoapException and a
            // transport failure as a WebException.
            object[] results = this.Invoke("EmployeeApplicationFunctionList", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            // Element 0 is the return value. The cast throws if the response deserializes to
            // another type, and a null element casts to null, so callers should check before
            // reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Shorter overload: passes a null userState, so handlers cannot tell concurrent
        /// completions apart by state.
        /// </summary>
        public void EmployeeApplicationFunctionListAsync(int EmployeeID, int ApplicationID, string strDealerCode) {
            this.EmployeeApplicationFunctionListAsync(EmployeeID, ApplicationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns at once; the result arrives later through
        /// OnEmployeeApplicationFunctionListOperationCompleted. A non-null userState must not equal
        /// one still pending on this instance, or InvokeAsync rejects the call.
        /// </summary>
        public void EmployeeApplicationFunctionListAsync(int EmployeeID, int ApplicationID, string strDealerCode, object userState) {
            // The null check builds the delegate only on the first call, so later calls reuse it
            // instead of allocating a new one each time.
            if ((this.EmployeeApplicationFunctionListOperationCompleted == null)) {
                this.EmployeeApplicationFunctionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeApplicationFunctionListOperationCompleted);
            }
            // The method name string must match the method that carries the SoapDocumentMethod
            // attribute, because InvokeAsync looks up the serialization metadata by that name.
            this.InvokeAsync("EmployeeApplicationFunctionList", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.EmployeeApplicationFunctionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous call ends, on the synchronization context captured when it
        /// started. arg is the InvokeCompletedEventArgs the base class passes.
        /// </summary>
        private void OnEmployeeApplicationFunctionListOperationCompleted(object arg) {
            if ((this.EmployeeApplicationFunctionListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are handed unchanged to the typed
                // argument object; the handler must check Error and Cancelled before reading the
                // result.
                this.EmployeeApplicationFunctionListCompletedEvent(this, new EmployeeApplicationFunctionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SoapHeader attribute makes the framework read the named member of this client when
        /// it builds each EmployeeSearch request and send that value as a SOAP header. Set the
        /// member before calling.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeSearch(string sSearchValue, int iSearchField, int iSearchOpt, bool bActive, string strDealerCode) {
            // The order must match the service signature: search text, field selector, option
            // selector, active flag, dealer code. The two int selectors are only sent on; nothing
            // here checks their range.
            object[] results = this.Invoke("EmployeeSearch", new object[] {
                        sSearchValue,
                        iSearchField,
                        iSearchOpt,
                        bActive,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards a null userState to the full overload below.
        /// </summary>
        public void EmployeeSearchAsync(string sSearchValue, int iSearchField, int iSearchOpt, bool bActive, string strDealerCode) {
            this.EmployeeSearchAsync(sSearchValue, iSearchField, iSearchOpt, bActive, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the search without blocking. The header member is read when the request is built,
        /// so set it before this call.
        /// </summary>
        public void EmployeeSearchAsync(string sSearchValue, int iSearchField, int iSearchOpt, bool bActive, string strDealerCode, object userState) {
            if ((this.EmployeeSearchOperationCompleted == null)) {
                this.EmployeeSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeSearchOperationCompleted);
            }
            // Same argument order as the synchronous EmployeeSearch. The array is built per call,
            // so reassigning the caller's variables afterwards does not change a call already
            // started.
            this.InvokeAsync("EmployeeSearch", new object[] {
                        sSearchValue,
                        iSearchField,
                        iSearchOpt,
                        bActive,
                        strDealerCode}, this.EmployeeSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises EmployeeSearchCompletedEvent only when it is set; otherwise the outcome,
        /// including an error, is not reported anywhere.
        /// </summary>
        private void OnEmployeeSearchOperationCompleted(object arg) {
            if ((this.EmployeeSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeSearchCompletedEvent(this, new EmployeeSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sent with the same SOAP header member as EmployeeSearch.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeSearchAdvance", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeSearchAdvance(string sUname, string sLastName, string sFirstName, int iSiteID, int iGroupID, string strDealerCode) {
            // Six values in service order: the three name strings first, then site and group IDs,
            // then the dealer code. Swapping the two ints would still compile and be sent, but the
            // service would read each one as the other.
            object[] results = this.Invoke("EmployeeSearchAdvance", new object[] {
                        sUname,
                        sLastName,
                        sFirstName,
                        iSiteID,
                        iGroupID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards a null userState to the full overload below.
        /// </summary>
        public void EmployeeSearchAdvanceAsync(string sUname, string sLastName, string sFirstName, int iSiteID, int iGroupID, string strDealerCode) {
            this.EmployeeSearchAdvanceAsync(sUname, sLastName, sFirstName, iSiteID, iGroupID, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily builds the completion callback, then queues the advanced search with the same
        /// argument order as the blocking call.
        /// </summary>
        public void EmployeeSearchAdvanceAsync(string sUname, string sLastName, string sFirstName, int iSiteID, int iGroupID, string strDealerCode, object userState) {
            if ((this.EmployeeSearchAdvanceOperationCompleted == null)) {
                this.EmployeeSearchAdvanceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeSearchAdvanceOperationCompleted);
            }
            this.InvokeAsync("EmployeeSearchAdvance", new object[] {
                        sUname,
                        sLastName,
                        sFirstName,
                        iSiteID,
                        iGroupID,
                        strDealerCode}, this.EmployeeSearchAdvanceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the base completion arguments in EmployeeSearchAdvanceCompletedEventArgs for the
        /// handler.
        /// </summary>
        private void OnEmployeeSearchAdvanceOperationCompleted(object arg) {
            if ((this.EmployeeSearchAdvanceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeSearchAdvanceCompletedEvent(this, new EmployeeSearchAdvanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the SOAP header member named in this attribute along with the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeePermission", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeePermission(int EmployeeID, string strDealerCode) {
            // Two request elements: the employee ID, then the dealer code.
            object[] results = this.Invoke("EmployeePermission", new object[] {
                        EmployeeID,
                        strDealerCode});
            // Element 0 is the permission DataSet; a null result casts to null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeePermissionAsync(int EmployeeID, string strDealerCode) {
            this.EmployeePermissionAsync(EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback on first use and starts the permission request without blocking.
        /// </summary>
        public void EmployeePermissionAsync(int EmployeeID, string strDealerCode, object userState) {
            if ((this.EmployeePermissionOperationCompleted == null)) {
                this.EmployeePermissionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeePermissionOperationCompleted);
            }
            this.InvokeAsync("EmployeePermission", new object[] {
                        EmployeeID,
                        strDealerCode}, this.EmployeePermissionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Skips the handler call entirely when EmployeePermissionCompletedEvent is null.
        /// </summary>
        private void OnEmployeePermissionOperationCompleted(object arg) {
            if ((this.EmployeePermissionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeePermissionCompletedEvent(this, new EmployeePermissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the SOAP header member named in this attribute along with the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeRole", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeRole(int EmployeeID, string strDealerCode) {
            // Same two-value argument shape as EmployeePermission, sent under the EmployeeRole
            // method name.
            object[] results = this.Invoke("EmployeeRole", new object[] {
                        EmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeRoleAsync(int EmployeeID, string strDealerCode) {
            this.EmployeeRoleAsync(EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback on first use and queues the role request without blocking.
        /// </summary>
        public void EmployeeRoleAsync(int EmployeeID, string strDealerCode, object userState) {
            if ((this.EmployeeRoleOperationCompleted == null)) {
                this.EmployeeRoleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeRoleOperationCompleted);
            }
            this.InvokeAsync("EmployeeRole", new object[] {
                        EmployeeID,
                        strDealerCode}, this.EmployeeRoleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the role result wrapped in EmployeeRoleCompletedEventArgs when a handler is
        /// set.
        /// </summary>
        private void OnEmployeeRoleOperationCompleted(object arg) {
            if ((this.EmployeeRoleCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeRoleCompletedEvent(this, new EmployeeRoleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike EmployeeRole, this method has no SoapHeader attribute, so the role save is sent
        /// without that header value.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeRoleSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeRoleSave(int EmployeeID, System.Data.DataSet dsEmployeeRole, string strDealerCode) {
            // The DataSet is serialized into the request body. The reply is a newly deserialized
            // DataSet, not the one passed in, so callers who need rows as the service returned
            // them must use the return value.
            object[] results = this.Invoke("EmployeeRoleSave", new object[] {
                        EmployeeID,
                        dsEmployeeRole,
                        strDealerCode});
            // Element 0 is the DataSet the service returns after the save.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeRoleSaveAsync(int EmployeeID, System.Data.DataSet dsEmployeeRole, string strDealerCode) {
            this.EmployeeRoleSaveAsync(EmployeeID, dsEmployeeRole, strDealerCode, null);
        }
        
        /// <summary>
        /// The DataSet stays referenced from the argument array until the request is written in the
        /// background, so changing it right after this call can change what is sent.
        /// </summary>
        public void EmployeeRoleSaveAsync(int EmployeeID, System.Data.DataSet dsEmployeeRole, string strDealerCode, object userState) {
            if ((this.EmployeeRoleSaveOperationCompleted == null)) {
                this.EmployeeRoleSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeRoleSaveOperationCompleted);
            }
            // Argument order matches EmployeeRoleSave: the employee ID, then the role DataSet,
            // then the dealer code.
            this.InvokeAsync("EmployeeRoleSave", new object[] {
                        EmployeeID,
                        dsEmployeeRole,
                        strDealerCode}, this.EmployeeRoleSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the save outcome to EmployeeRoleSaveCompletedEvent when it is set.
        /// </summary>
        private void OnEmployeeRoleSaveOperationCompleted(object arg) {
            if ((this.EmployeeRoleSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeRoleSaveCompletedEvent(this, new EmployeeRoleSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Has no SoapHeader attribute. It returns a PasswordUpdateResult deserialized from the
        /// response rather than a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeePwdSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PasswordUpdateResult EmployeePwdSave(int EmployeeID, string Password, string strDealerCode) {
            // The password goes as an ordinary string element in the request body, between the
            // employee ID and the dealer code.
            object[] results = this.Invoke("EmployeePwdSave", new object[] {
                        EmployeeID,
                        Password,
                        strDealerCode});
            // Element 0 is the PasswordUpdateResult; the cast throws if the response holds another
            // type.
            return ((PasswordUpdateResult)(results[0]));
        }
        
        /// <summary>
        /// Forwards a null userState to the full overload below.
        /// </summary>
        public void EmployeePwdSaveAsync(int EmployeeID, string Password, string strDealerCode) {
            this.EmployeePwdSaveAsync(EmployeeID, Password, strDealerCode, null);
        }
        
        /// <summary>
        /// Serves the three-argument save only; the overload with the next-login flag uses
        /// EmployeePwdSave1Async.
        /// </summary>
        public void EmployeePwdSaveAsync(int EmployeeID, string Password, string strDealerCode, object userState) {
            if ((this.EmployeePwdSaveOperationCompleted == null)) {
                this.EmployeePwdSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeePwdSaveOperationCompleted);
            }
            this.InvokeAsync("EmployeePwdSave", new object[] {
                        EmployeeID,
                        Password,
                        strDealerCode}, this.EmployeePwdSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion in EmployeePwdSaveCompletedEventArgs, whose result is expected to
        /// be a PasswordUpdateResult.
        /// </summary>
        private void OnEmployeePwdSaveOperationCompleted(object arg) {
            if ((this.EmployeePwdSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeePwdSaveCompletedEvent(this, new EmployeePwdSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SOAP messages from overloads cannot share a name, so MessageName gives this
        /// four-argument overload the name EmployeePwdSave1. The attributes below name the request
        /// element EmployeePwdSavewithNextloginFlage, its response element, and the element that
        /// holds the return value.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="EmployeePwdSave1")]
        [return: System.Xml.Serialization.XmlElementAttribute("EmployeePwdSavewithNextloginFlageResult")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeePwdSavewithNextloginFlage", RequestElementName="EmployeePwdSavewithNextloginFlage", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="EmployeePwdSavewithNextloginFlageResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PasswordUpdateResult EmployeePwdSave(int EmployeeID, string Password, bool bnextLogingFlage, string strDealerCode) {
            // The name passed is the MessageName. Passing EmployeePwdSave here would select the
            // three-argument overload's metadata, which does not match these four values.
            object[] results = this.Invoke("EmployeePwdSave1", new object[] {
                        EmployeeID,
                        Password,
                        bnextLogingFlage,
                        strDealerCode});
            // Read from the EmployeePwdSavewithNextloginFlageResult element named by the return
            // attribute.
            return ((PasswordUpdateResult)(results[0]));
        }
        
        /// <summary>
        /// Uses its own Async name instead of overloading EmployeePwdSaveAsync, so its completion
        /// goes to a separate callback and handler.
        /// </summary>
        public void EmployeePwdSave1Async(int EmployeeID, string Password, bool bnextLogingFlage, string strDealerCode) {
            this.EmployeePwdSave1Async(EmployeeID, Password, bnextLogingFlage, strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy callback setup as the other Async methods, keyed to the EmployeePwdSave1
        /// fields.
        /// </summary>
        public void EmployeePwdSave1Async(int EmployeeID, string Password, bool bnextLogingFlage, string strDealerCode, object userState) {
            if ((this.EmployeePwdSave1OperationCompleted == null)) {
                this.EmployeePwdSave1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeePwdSave1OperationCompleted);
            }
            // Again uses the MessageName, so InvokeAsync finds the four-argument method's
            // metadata; the flag goes between the password and the dealer code.
            this.InvokeAsync("EmployeePwdSave1", new object[] {
                        EmployeeID,
                        Password,
                        bnextLogingFlage,
                        strDealerCode}, this.EmployeePwdSave1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises EmployeePwdSave1CompletedEvent, not EmployeePwdSaveCompletedEvent, for this
        /// overload's results.
        /// </summary>
        private void OnEmployeePwdSave1OperationCompleted(object arg) {
            if ((this.EmployeePwdSave1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeePwdSave1CompletedEvent(this, new EmployeePwdSave1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns an XmlNode, so the menu response is not turned into a typed object; callers read
        /// its structure from the XML themselves. No SoapHeader attribute is set.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeMenu", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Xml.XmlNode EmployeeMenu(int EmployeeID, int ApplicationID, string strDealerCode) {
            // Three values in order: employee ID, application ID, dealer code.
            object[] results = this.Invoke("EmployeeMenu", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            // A null node casts to null, so callers should check before walking its children.
            return ((System.Xml.XmlNode)(results[0]));
        }
        
        /// <summary>
        /// Forwards a null userState to the full overload below.
        /// </summary>
        public void EmployeeMenuAsync(int EmployeeID, int ApplicationID, string strDealerCode) {
            this.EmployeeMenuAsync(EmployeeID, ApplicationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the menu request without blocking; the XmlNode arrives through the completion
        /// arguments.
        /// </summary>
        public void EmployeeMenuAsync(int EmployeeID, int ApplicationID, string strDealerCode, object userState) {
            if ((this.EmployeeMenuOperationCompleted == null)) {
                this.EmployeeMenuOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeMenuOperationCompleted);
            }
            this.InvokeAsync("EmployeeMenu", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.EmployeeMenuOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the menu node to EmployeeMenuCompletedEvent when a handler is set.
        /// </summary>
        private void OnEmployeeMenuOperationCompleted(object arg) {
            if ((this.EmployeeMenuCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeMenuCompletedEvent(this, new EmployeeMenuCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the SOAP header member named in this attribute along with the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeMenuDataset", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeMenuDataset(int EmployeeID, int ApplicationID, string strDealerCode) {
            // Same inputs as EmployeeMenu but returns a DataSet; unlike EmployeeMenu, this request
            // carries the SOAP header.
            object[] results = this.Invoke("EmployeeMenuDataset", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            // Element 0 is the menu DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeMenuDatasetAsync(int EmployeeID, int ApplicationID, string strDealerCode) {
            this.EmployeeMenuDatasetAsync(EmployeeID, ApplicationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback on first use and queues the request without blocking.
        /// </summary>
        public void EmployeeMenuDatasetAsync(int EmployeeID, int ApplicationID, string strDealerCode, object userState) {
            if ((this.EmployeeMenuDatasetOperationCompleted == null)) {
                this.EmployeeMenuDatasetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeMenuDatasetOperationCompleted);
            }
            this.InvokeAsync("EmployeeMenuDataset", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.EmployeeMenuDatasetOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the result in EmployeeMenuDatasetCompletedEventArgs for the handler.
        /// </summary>
        private void OnEmployeeMenuDatasetOperationCompleted(object arg) {
            if ((this.EmployeeMenuDatasetCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeMenuDatasetCompletedEvent(this, new EmployeeMenuDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Has no SoapHeader attribute; it adds a function ID to the inputs used by the other menu
        /// calls.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeMenuForFunction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeMenuForFunction(int EmployeeID, int ApplicationID, int FunctionID, string strDealerCode) {
            // FunctionID comes after ApplicationID. Both are ints, so swapping them would compile
            // and be sent, but the service would read each one in the other's role.
            object[] results = this.Invoke("EmployeeMenuForFunction", new object[] {
                        EmployeeID,
                        ApplicationID,
                        FunctionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards a null userState to the full overload below.
        /// </summary>
        public void EmployeeMenuForFunctionAsync(int EmployeeID, int ApplicationID, int FunctionID, string strDealerCode) {
            this.EmployeeMenuForFunctionAsync(EmployeeID, ApplicationID, FunctionID, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues the four values in the same order as the blocking call.
        /// </summary>
        public void EmployeeMenuForFunctionAsync(int EmployeeID, int ApplicationID, int FunctionID, string strDealerCode, object userState) {
            if ((this.EmployeeMenuForFunctionOperationCompleted == null)) {
                this.EmployeeMenuForFunctionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeMenuForFunctionOperationCompleted);
            }
            this.InvokeAsync("EmployeeMenuForFunction", new object[] {
                        EmployeeID,
                        ApplicationID,
                        FunctionID,
                        strDealerCode}, this.EmployeeMenuForFunctionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the result to EmployeeMenuForFunctionCompletedEvent when it is set.
        /// </summary>
        private void OnEmployeeMenuForFunctionOperationCompleted(object arg) {
            if ((this.EmployeeMenuForFunctionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeMenuForFunctionCompletedEvent(this, new EmployeeMenuForFunctionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Has no SoapHeader attribute; it takes only a function ID and a dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FunctionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FunctionList(int FunctionID, string strDealerCode) {
            // Two request elements: the function ID, then the dealer code.
            object[] results = this.Invoke("FunctionList", new object[] {
                        FunctionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void FunctionListAsync(int FunctionID, string strDealerCode) {
            this.FunctionListAsync(FunctionID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback on first use and queues the request without blocking.
        /// </summary>
        public void FunctionListAsync(int FunctionID, string strDealerCode, object userState) {
            if ((this.FunctionListOperationCompleted == null)) {
                this.FunctionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFunctionListOperationCompleted);
            }
            this.InvokeAsync("FunctionList", new object[] {
                        FunctionID,
                        strDealerCode}, this.FunctionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Skips delivery when FunctionListCompletedEvent is null.
        /// </summary>
        private void OnFunctionListOperationCompleted(object arg) {
            if ((this.FunctionListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FunctionListCompletedEvent(this, new FunctionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the SOAP header member named in this attribute along with the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeFunctionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeFunctionList(int EmployeeID, int ApplicationID, string strDealerCode) {
            // Three values in order: employee ID, application ID, dealer code.
            object[] results = this.Invoke("EmployeeFunctionList", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void EmployeeFunctionListAsync(int EmployeeID, int ApplicationID, string strDealerCode) {
            this.EmployeeFunctionListAsync(EmployeeID, ApplicationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback on first use and queues the request without blocking.
        /// </summary>
        public void EmployeeFunctionListAsync(int EmployeeID, int ApplicationID, string strDealerCode, object userState) {
            if ((this.EmployeeFunctionListOperationCompleted == null)) {
                this.EmployeeFunctionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeFunctionListOperationCompleted);
            }
            this.InvokeAsync("EmployeeFunctionList", new object[] {
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.EmployeeFunctionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the result in EmployeeFunctionListCompletedEventArgs for the handler.
        /// </summary>
        private void OnEmployeeFunctionListOperationCompleted(object arg) {
            if ((this.EmployeeFunctionListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeFunctionListCompletedEvent(this, new EmployeeFunctionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Has no SoapHeader attribute, so the username, password and client details go only as
        /// body elements. employeeID is ref, so it is sent in the request and also read back from
        /// the response.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeLogin", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool EmployeeLogin(string username, string password, ref int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, bool IsAccountLocked, string strDealerCode) {
            // employeeID is the third of ten request elements; its current value is sent even
            // though the reply may replace it.
            object[] results = this.Invoke("EmployeeLogin", new object[] {
                        username,
                        password,
                        employeeID,
                        ApplicationID,
                        MACAddress,
                        PublicIP,
                        InternalIP,
                        SiteID,
                        IsAccountLocked,
                        strDealerCode});
            // results[1] holds the returned value of the ref parameter and results[0] the return
            // value. For example, calling with employeeID 0 and getting back true and 42 leaves
            // employeeID at 42. If Invoke or this cast throws, employeeID keeps its old value.
            employeeID = ((int)(results[1]));
            // Element 0 is the boolean login result, read after employeeID has been updated.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Takes employeeID by value, because a ref parameter cannot be written after an
        /// asynchronous call returns. The value the service sends back arrives in the Results array
        /// passed to the completion arguments.
        /// </summary>
        public void EmployeeLoginAsync(string username, string password, int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, bool IsAccountLocked, string strDealerCode) {
            this.EmployeeLoginAsync(username, password, employeeID, ApplicationID, MACAddress, PublicIP, InternalIP, SiteID, IsAccountLocked, strDealerCode, null);
        }

        /// <summary>
        /// Queues the same ten values as the blocking call; a non-null userState must be unique
        /// among this instance's pending calls.
        /// </summary>
        public void EmployeeLoginAsync(string username, string password, int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, bool IsAccountLocked, string strDealerCode, object userState) {
            if ((this.EmployeeLoginOperationCompleted == null)) {
                this.EmployeeLoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeLoginOperationCompleted);
            }
            this.InvokeAsync("EmployeeLogin", new object[] {
                        username,
                        password,
                        employeeID,
                        ApplicationID,
                        MACAddress,
                        PublicIP,
                        InternalIP,
                        SiteID,
                        IsAccountLocked,
                        strDealerCode}, this.EmployeeLoginOperationCompleted, userState);
        }

        /// <summary>
        /// Uses the short type name through the System.Web.Services.Protocols using directive; it
        /// is the same type the other callbacks write out in full.
        /// </summary>
        private void OnEmployeeLoginOperationCompleted(object arg) {
            if ((this.EmployeeLoginCompletedEvent != null)) {
                InvokeCompletedEventArgs invokeArgs = ((InvokeCompletedEventArgs)(arg));
                // Passes the whole Results array, which holds the boolean result at index 0 and
                // the returned employee ID at index 1.
                this.EmployeeLoginCompletedEvent(this, new EmployeeLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
