/*
 * A SOAP client proxy for one web service. Each remote operation gets a blocking method and an
 * asynchronous pair. The blocking method packs its arguments into an object array, calls Invoke
 * and casts the first reply slot to the return type. The asynchronous methods call InvokeAsync
 * with a callback kept in a per-operation field. That callback raises the operation's own
 * completed event. The proxy keeps one callback field and one event per operation, so replies from
 * different operations never reach each other's handlers.
 */
using System;
using System.Xml.Serialization;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.ComponentModel;
using System.Data;


namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Convenience form for callers that need no per-call state. The three-argument overload
        /// does all the work.
        /// </summary>
        public void ListProofFieldValueAsync(int ProofFieldValueID, string strDealerCode) {
            // Passes null as userState, so handlers cannot use state to tell apart several pending
            // calls of this operation.
            this.ListProofFieldValueAsync(ProofFieldValueID, strDealerCode, null);
        }
        
        /// <summary>
        /// The completion callback is created on the first asynchronous call and reused for every
        /// later one. InvokeAsync returns at once. Completion is posted through the synchronization
        /// context captured at call time, so a call started on a Windows Forms UI thread raises its
        /// completed event on that thread.
        /// </summary>
        public void ListProofFieldValueAsync(int ProofFieldValueID, string strDealerCode, object userState) {
            // The test-then-assign guards only the first call. Later calls skip the allocation and
            // hand the same delegate to InvokeAsync.
            if ((this.ListProofFieldValueOperationCompleted == null)) {
                this.ListProofFieldValueOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProofFieldValueOperationCompleted);
            }
            // The name string selects the web method whose SOAP attribute and parameter list shape
            // the request. The two arguments must stay in the declared order: id first, dealer
            // code second.
            this.InvokeAsync("ListProofFieldValue", new object[] {
                        ProofFieldValueID,
                        strDealerCode}, this.ListProofFieldValueOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the call finishes, fails or is cancelled. If no handler is subscribed, the
        /// result and any error are dropped without notice.
        /// </summary>
        private void OnListProofFieldValueOperationCompleted(object arg) {
            // arg is the InvokeCompletedEventArgs that InvokeAsync passes to its callback, so the
            // cast below holds for calls started through this class.
            if ((this.ListProofFieldValueCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are forwarded unchanged, so a handler must check them before
                // reading the results.
                this.ListProofFieldValueCompleted(this, new ListProofFieldValueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action URI and namespaces must match the service's description. With Literal and
        /// Wrapped, the request element is named after the method and each child element after a C#
        /// parameter, so renaming a parameter changes what goes on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProofFieldValueForProof", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProofFieldValueForProof(int ProofID, string strDealerCode) {
            // Invoke finds the method's metadata by this name string, so the string must equal the
            // method's own name. The array must list the arguments in the declared parameter
            // order. The call blocks the calling thread until a reply or a fault arrives, and a
            // SOAP fault is raised as a SoapException.
            object[] results = this.Invoke("ListProofFieldValueForProof", new object[] {
                        ProofID,
                        strDealerCode});
            // The DataSet's tables and rows are whatever the service built. Nothing here checks
            // which tables exist or whether they are empty.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Mirrors the short ListProofFieldValueAsync overload, but for the proof-keyed query.
        /// </summary>
        public void ListProofFieldValueForProofAsync(int ProofID, string strDealerCode) {
            // Passes null as userState, as in the other short overloads.
            this.ListProofFieldValueForProofAsync(ProofID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same pattern as ListProofFieldValueAsync, with a separate callback field and event. A
        /// reply to this operation is delivered only to ListProofFieldValueForProofCompleted
        /// handlers.
        /// </summary>
        public void ListProofFieldValueForProofAsync(int ProofID, string strDealerCode, object userState) {
            if ((this.ListProofFieldValueForProofOperationCompleted == null)) {
                this.ListProofFieldValueForProofOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProofFieldValueForProofOperationCompleted);
            }
            // userState is handed back unchanged on the completed event's args. Callers that pass
            // a distinct object per call can use it to match each reply to its request.
            this.InvokeAsync("ListProofFieldValueForProof", new object[] {
                        ProofID,
                        strDealerCode}, this.ListProofFieldValueForProofOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the context captured when the call started. If no handler is attached,
        /// the DataSet and any error are discarded.
        /// </summary>
        private void OnListProofFieldValueForProofOperationCompleted(object arg) {
            if ((this.ListProofFieldValueForProofCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // When Error is null and Cancelled is false, Results holds the DataSet at index 0,
                // exactly as in the synchronous form.
                this.ListProofFieldValueForProofCompleted(this, new ListProofFieldValueForProofCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Four keys go out in the order product, supplier, site, dealer code. Swapping two int
        /// arguments still compiles but sends different keys.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetSupplierSiteCode", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetSupplierSiteCode(int ProductID, int SupplierID, int SiteID, string strDealerCode) {
            // Each int lands in the wrapped element named after its parameter. A ProductID passed
            // in the SupplierID position is therefore sent to the service as a supplier id.
            object[] results = this.Invoke("GetSupplierSiteCode", new object[] {
                        ProductID,
                        SupplierID,
                        SiteID,
                        strDealerCode});
            // A reply whose first element is not a DataSet makes this cast throw
            // InvalidCastException. A null first element casts to null and is returned as is.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState.
        /// </summary>
        public void GetSupplierSiteCodeAsync(int ProductID, int SupplierID, int SiteID, string strDealerCode) {
            // The long overload gets null for userState, so replies from several pending calls
            // carry no state to tell them apart.
            this.GetSupplierSiteCodeAsync(ProductID, SupplierID, SiteID, strDealerCode, null);
        }
        
        public void GetSupplierSiteCodeAsync(int ProductID, int SupplierID, int SiteID, string strDealerCode, object userState) {
            if ((this.GetSupplierSiteCodeOperationCompleted == null)) {
                this.GetSupplierSiteCodeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSupplierSiteCodeOperationCompleted);
            }
            // The same four keys in the same order as the synchronous call, so both forms send an
            // identical request body.
            this.InvokeAsync("GetSupplierSiteCode", new object[] {
                        ProductID,
                        SupplierID,
                        SiteID,
                        strDealerCode}, this.GetSupplierSiteCodeOperationCompleted, userState);
        }
        
        private void OnGetSupplierSiteCodeOperationCompleted(object arg) {
            // This operation's event field ends in CompletedEvent. A handler must be attached to
            // GetSupplierSiteCodeCompletedEvent to receive the reply.
            if ((this.GetSupplierSiteCodeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetSupplierSiteCodeCompletedEvent(this, new GetSupplierSiteCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The XmlElement attribute on data makes the serializer write the array as base64 text.
        /// Every 3 bytes become 4 characters, so a 30,000-byte file is sent as 40,000 characters of
        /// XML text.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportAndSaveANSFile", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ImportAndSaveANSFile(int supplierID, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] data, string dealerCode) {
            // Blocks until the service has received and processed the whole upload. The wait is
            // bounded by the proxy's Timeout property, which defaults to 100,000 ms, or 100
            // seconds. After that a WebException is thrown, even if the service is still working.
            // Nothing here checks data for null or zero length.
            object[] results = this.Invoke("ImportAndSaveANSFile", new object[] {
                        supplierID,
                        data,
                        dealerCode});
            // The DataSet is whatever the service built after the import, and its tables are not
            // inspected here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with null userState, so the completed event cannot be tied back to a particular
        /// upload by state alone.
        /// </summary>
        public void ImportAndSaveANSFileAsync(int supplierID, byte[] data, string dealerCode) {
            this.ImportAndSaveANSFileAsync(supplierID, data, dealerCode, null);
        }
        
        /// <summary>
        /// The supplier id is sent first, then the file bytes, then the dealer code, matching the
        /// synchronous call.
        /// </summary>
        public void ImportAndSaveANSFileAsync(int supplierID, byte[] data, string dealerCode, object userState) {
            if ((this.ImportAndSaveANSFileOperationCompleted == null)) {
                this.ImportAndSaveANSFileOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportAndSaveANSFileOperationCompleted);
            }
            // The byte array is referenced until the background request has been serialized, so
            // changing its contents right after this call can change what is sent.
            this.InvokeAsync("ImportAndSaveANSFile", new object[] {
                        supplierID,
                        data,
                        dealerCode}, this.ImportAndSaveANSFileOperationCompleted, userState);
        }
        
        private void OnImportAndSaveANSFileOperationCompleted(object arg) {
            // With no handler attached, the import result and any fault from the upload are lost
            // without notice.
            if ((this.ImportAndSaveANSFileCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ImportAndSaveANSFileCompletedEvent(this, new ImportAndSaveANSFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// EBusinessProcessID is sent ahead of CustomerID, and the order in the array below must
        /// stay the same.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExistingCustomer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExistingCustomer(int EBusinessProcessID, int CustomerID, string strDealerCode) {
            object[] results = this.Invoke("ExistingCustomer", new object[] {
                        EBusinessProcessID,
                        CustomerID,
                        strDealerCode});
            // The reply cast follows the same rule as the other DataSet operations: wrong type
            // throws, null passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExistingCustomerAsync(int EBusinessProcessID, int CustomerID, string strDealerCode) {
            this.ExistingCustomerAsync(EBusinessProcessID, CustomerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same three-value order as the synchronous form, so a request started here is identical
        /// on the wire.
        /// </summary>
        public void ExistingCustomerAsync(int EBusinessProcessID, int CustomerID, string strDealerCode, object userState) {
            if ((this.ExistingCustomerOperationCompleted == null)) {
                this.ExistingCustomerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExistingCustomerOperationCompleted);
            }
            this.InvokeAsync("ExistingCustomer", new object[] {
                        EBusinessProcessID,
                        CustomerID,
                        strDealerCode}, this.ExistingCustomerOperationCompleted, userState);
        }
        
        private void OnExistingCustomerOperationCompleted(object arg) {
            // Only ExistingCustomerCompletedEvent handlers see this reply. Error and Cancelled
            // must be checked before reading Results.
            if ((this.ExistingCustomerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExistingCustomerCompletedEvent(this, new ExistingCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code, with no employee or site.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetSystemSettingsOnLogin", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetSystemSettingsOnLogin(string strDealerCode) {
            // The wrapped request holds a single child element named strDealerCode. A null or
            // empty dealer code is sent without any check here.
            object[] results = this.Invoke("GetSystemSettingsOnLogin", new object[] {
                        strDealerCode});
            // Blocking here delays the caller until the settings arrive. The Async pair below
            // returns at once instead.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetSystemSettingsOnLoginAsync(string strDealerCode) {
            this.GetSystemSettingsOnLoginAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// The lazy delegate set-up and the single-argument array follow the same pattern as every
        /// other asynchronous operation.
        /// </summary>
        public void GetSystemSettingsOnLoginAsync(string strDealerCode, object userState) {
            if ((this.GetSystemSettingsOnLoginOperationCompleted == null)) {
                this.GetSystemSettingsOnLoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSystemSettingsOnLoginOperationCompleted);
            }
            this.InvokeAsync("GetSystemSettingsOnLogin", new object[] {
                        strDealerCode}, this.GetSystemSettingsOnLoginOperationCompleted, userState);
        }
        
        private void OnGetSystemSettingsOnLoginOperationCompleted(object arg) {
            // When no handler is attached, settings fetched asynchronously are dropped and the
            // caller never learns of an error.
            if ((this.GetSystemSettingsOnLoginCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetSystemSettingsOnLoginCompletedEvent(this, new GetSystemSettingsOnLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Login call that sends the credentials and machine details and returns a byte array
        /// carried as base64 text. Three ref values also come back: the employee id, the lock flag
        /// and the timeout.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeLoginWithLocking", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] EmployeeLoginWithLocking(string username, string password, ref int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, ref bool IsAccountLocked, string strDealerCode, ref int serviceTimeOut) {
            // The current ref values are sent as inputs and are overwritten only after a reply
            // arrives. If Invoke throws, employeeID, IsAccountLocked and serviceTimeOut keep
            // whatever the caller passed in.
            object[] results = this.Invoke("EmployeeLoginWithLocking", new object[] {
                        username,
                        password,
                        employeeID,
                        ApplicationID,
                        MACAddress,
                        PublicIP,
                        InternalIP,
                        SiteID,
                        IsAccountLocked,
                        strDealerCode,
                        serviceTimeOut});
            // The reply array holds the return value at index 0, then the ref parameters in the
            // order they are declared. That puts employeeID at 1, IsAccountLocked at 2 and
            // serviceTimeOut at 3. Reordering the ref parameters shifts these indexes.
            employeeID = ((int)(results[1]));
            // The unboxing casts need the reply to carry an int at index 1, a bool at index 2 and
            // an int at index 3. employeeID is written before the lock flag is read. So if the
            // cast at index 2 throws, the caller's employeeID has already changed while
            // IsAccountLocked and serviceTimeOut have not.
            IsAccountLocked = ((bool)(results[2]));
            // The timeout comes from the reply. A caller that passes in 30 gets back whatever
            // value the service returns, which may differ.
            serviceTimeOut = ((int)(results[3]));
            // The byte array is cast only after all three ref values are written. A null first
            // element yields a null array, not an exception.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// This form takes the three ref values by value, so the updated employee id, lock flag and
        /// timeout are never written back to the caller's variables. They reach the caller only
        /// through the results handed to the completed event.
        /// </summary>
        public void EmployeeLoginWithLockingAsync(string username, string password, int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, bool IsAccountLocked, string strDealerCode, int serviceTimeOut) {
            // Forwards every value plus null userState. The long overload packs them in the same
            // order as the synchronous call.
            this.EmployeeLoginWithLockingAsync(username, password, employeeID, ApplicationID, MACAddress, PublicIP, InternalIP, SiteID, IsAccountLocked, strDealerCode, serviceTimeOut, null);
        }
        
        /// <summary>
        /// The four results are packed as in the synchronous form: return value first, then
        /// employeeID, IsAccountLocked and serviceTimeOut.
        /// </summary>
        public void EmployeeLoginWithLockingAsync(string username, string password, int employeeID, int ApplicationID, string MACAddress, string PublicIP, string InternalIP, int SiteID, bool IsAccountLocked, string strDealerCode, int serviceTimeOut, object userState) {
            if ((this.EmployeeLoginWithLockingOperationCompleted == null)) {
                this.EmployeeLoginWithLockingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeLoginWithLockingOperationCompleted);
            }
            // Eleven slots go out: username at 0, password at 1, employeeID at 2, then the
            // application id, MAC, public IP, internal IP and site. IsAccountLocked is at 8, the
            // dealer code at 9 and serviceTimeOut at 10. The order must match the synchronous form
            // exactly.
            this.InvokeAsync("EmployeeLoginWithLocking", new object[] {
                        username,
                        password,
                        employeeID,
                        ApplicationID,
                        MACAddress,
                        PublicIP,
                        InternalIP,
                        SiteID,
                        IsAccountLocked,
                        strDealerCode,
                        serviceTimeOut}, this.EmployeeLoginWithLockingOperationCompleted, userState);
        }
        
        private void OnEmployeeLoginWithLockingOperationCompleted(object arg) {
            // If no handler is attached, the login reply is lost, including the lock flag and the
            // employee id.
            if ((this.EmployeeLoginWithLockingCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeLoginWithLockingCompletedEvent(this, new EmployeeLoginWithLockingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The reply is a raw byte array carried as base64 text. Its layout is left to the caller
        /// to interpret.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InitDataByteListOptimized", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InitDataByteListOptimized(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, string strMACAddress) {
            // Five values go out: employee, site, application, dealer code, then MAC address. The
            // two strings come last, and swapping them still compiles.
            object[] results = this.Invoke("InitDataByteListOptimized", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode,
                        strMACAddress});
            // No length or content check is made on the returned bytes.
            return ((byte[])(results[0]));
        }
        
        public void InitDataByteListOptimizedAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, string strMACAddress) {
            this.InitDataByteListOptimizedAsync(EmployeeID, SiteID, ApplicationId, strDealerCode, strMACAddress, null);
        }
        
        /// <summary>
        /// Same five-value order as the synchronous call. Only the delivery of the reply differs.
        /// </summary>
        public void InitDataByteListOptimizedAsync(int EmployeeID, int SiteID, int ApplicationId, string strDealerCode, string strMACAddress, object userState) {
            if ((this.InitDataByteListOptimizedOperationCompleted == null)) {
                this.InitDataByteListOptimizedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInitDataByteListOptimizedOperationCompleted);
            }
            this.InvokeAsync("InitDataByteListOptimized", new object[] {
                        EmployeeID,
                        SiteID,
                        ApplicationId,
                        strDealerCode,
                        strMACAddress}, this.InitDataByteListOptimizedOperationCompleted, userState);
        }
        
        private void OnInitDataByteListOptimizedOperationCompleted(object arg) {
            // With no subscriber the returned bytes are discarded, so any work that depends on
            // them is never triggered.
            if ((this.InitDataByteListOptimizedCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InitDataByteListOptimizedCompletedEvent(this, new InitDataByteListOptimizedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// iSiteID is sent as given, and the meaning of any particular value is left to the
        /// service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteListNew", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteListNew(int iSiteID, string strDealerCode) {
            // Sends the site id and dealer code as two wrapped elements in that order.
            object[] results = this.Invoke("SiteListNew", new object[] {
                        iSiteID,
                        strDealerCode});
            // The cast follows the shared DataSet rule: a wrong type throws, and null is returned
            // unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SiteListNewAsync(int iSiteID, string strDealerCode) {
            this.SiteListNewAsync(iSiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// Shares the per-operation callback pattern. The callback field is created once and reused
        /// for every later SiteListNew call.
        /// </summary>
        public void SiteListNewAsync(int iSiteID, string strDealerCode, object userState) {
            if ((this.SiteListNewOperationCompleted == null)) {
                this.SiteListNewOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteListNewOperationCompleted);
            }
            this.InvokeAsync("SiteListNew", new object[] {
                        iSiteID,
                        strDealerCode}, this.SiteListNewOperationCompleted, userState);
        }
        
        private void OnSiteListNewOperationCompleted(object arg) {
            // SiteListNewCompletedEvent is the only route by which an asynchronous site list
            // reaches the caller.
            if ((this.SiteListNewCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteListNewCompletedEvent(this, new SiteListNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The service answers with a single true or false value, not a list of customers.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetCustomersforAccManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool GetCustomersforAccManager(int AccManagerID, string strDealerCode) {
            object[] results = this.Invoke("GetCustomersforAccManager", new object[] {
                        AccManagerID,
                        strDealerCode});
            // The boxed reply is unboxed to bool, so the element must be present and of that type.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with null userState to the three-argument overload.
        /// </summary>
        public void GetCustomersforAccManagerAsync(int AccManagerID, string strDealerCode) {
            this.GetCustomersforAccManagerAsync(AccManagerID, strDealerCode, null);
        }
        
        public void GetCustomersforAccManagerAsync(int AccManagerID, string strDealerCode, object userState) {
            if ((this.GetCustomersforAccManagerOperationCompleted == null)) {
                this.GetCustomersforAccManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCustomersforAccManagerOperationCompleted);
            }
            // The manager id is sent first and the dealer code second, as in the blocking call.
            this.InvokeAsync("GetCustomersforAccManager", new object[] {
                        AccManagerID,
                        strDealerCode}, this.GetCustomersforAccManagerOperationCompleted, userState);
        }
        
        private void OnGetCustomersforAccManagerOperationCompleted(object arg) {
            // The handler reads a boxed bool from Results[0] rather than a DataSet. When Error is
            // set, Results holds no usable value.
            if ((this.GetCustomersforAccManagerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetCustomersforAccManagerCompletedEvent(this, new GetCustomersforAccManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Only this operation sends a SOAP header. The header is serialized from the
        /// cCalritroAuthenticationValue member when the request is built, so that member must be
        /// set before calling.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListForSaleWithAddressList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerListForSaleWithAddressList(int CustomerID, bool bCheckCreditTerms, string DealerCode) {
            // The last parameter is named DealerCode, not strDealerCode. Element names follow
            // parameter names, so the request carries a DealerCode element here, unlike the other
            // operations.
            object[] results = this.Invoke("CustomerListForSaleWithAddressList", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        DealerCode});
            // Shares the DataSet cast rule with the other operations. The header value is not read
            // back here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with null userState. The header is still taken from
        /// cCalritroAuthenticationValue when the request is built.
        /// </summary>
        public void CustomerListForSaleWithAddressListAsync(int CustomerID, bool bCheckCreditTerms, string DealerCode) {
            this.CustomerListForSaleWithAddressListAsync(CustomerID, bCheckCreditTerms, DealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous form also carries the header, because InvokeAsync looks up the same
        /// method metadata by name.
        /// </summary>
        public void CustomerListForSaleWithAddressListAsync(int CustomerID, bool bCheckCreditTerms, string DealerCode, object userState) {
            // The callback is created once per proxy instance. Its handler raises
            // CustomerListForSaleWithAddressListCompletedEvent.
            if ((this.CustomerListForSaleWithAddressListOperationCompleted == null)) {
                this.CustomerListForSaleWithAddressListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListForSaleWithAddressListOperationCompleted);
            }
            // Because the header is read when the request is serialized, changing
            // cCalritroAuthenticationValue right after this call can change which header is sent.
            this.InvokeAsync("CustomerListForSaleWithAddressList", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        DealerCode}, this.CustomerListForSaleWithAddressListOperationCompleted, userState);
        }
        
        private void OnCustomerListForSaleWithAddressListOperationCompleted(object arg) {
            if ((this.CustomerListForSaleWithAddressListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListForSaleWithAddressListCompletedEvent(this, new CustomerListForSaleWithAddressListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The lookup is keyed by country, channel and customer together with the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetCv2AvsCheckLookUp", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetCv2AvsCheckLookUp(int CountryID, int ChannelID, int iCusID, string strDealerCode) {
            // Three ints go out in the order country, channel, customer, then the dealer code.
            // Each value lands in the element named after its parameter.
            object[] results = this.Invoke("GetCv2AvsCheckLookUp", new object[] {
                        CountryID,
                        ChannelID,
                        iCusID,
                        strDealerCode});
            // A DataSet without the expected tables is returned as is. Checking the table contents
            // is left to the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetCv2AvsCheckLookUpAsync(int CountryID, int ChannelID, int iCusID, string strDealerCode) {
            this.GetCv2AvsCheckLookUpAsync(CountryID, ChannelID, iCusID, strDealerCode, null);
        }
        
        /// <summary>
        /// The request body is identical to the blocking call's, so results match for the same
        /// inputs.
        /// </summary>
        public void GetCv2AvsCheckLookUpAsync(int CountryID, int ChannelID, int iCusID, string strDealerCode, object userState) {
            if ((this.GetCv2AvsCheckLookUpOperationCompleted == null)) {
                this.GetCv2AvsCheckLookUpOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCv2AvsCheckLookUpOperationCompleted);
            }
            this.InvokeAsync("GetCv2AvsCheckLookUp", new object[] {
                        CountryID,
                        ChannelID,
                        iCusID,
                        strDealerCode}, this.GetCv2AvsCheckLookUpOperationCompleted, userState);
        }
        
        private void OnGetCv2AvsCheckLookUpOperationCompleted(object arg) {
            // If nothing is subscribed, the lookup result and any fault are silently dropped.
            if ((this.GetCv2AvsCheckLookUpCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetCv2AvsCheckLookUpCompletedEvent(this, new GetCv2AvsCheckLookUpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// First level of the stock cost drill-down, keyed by site, product and item status.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockActualCostSummaryWithGrn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockActualCostSummaryWithGrn(int SiteID, int ProductID, int ItemStatus, string strDealerCode) {
            // Four values go out in the order site, product, item status, dealer code.
            object[] results = this.Invoke("StockActualCostSummaryWithGrn", new object[] {
                        SiteID,
                        ProductID,
                        ItemStatus,
                        strDealerCode});
            // Same DataSet cast rule as the other calls, and the table layout is not checked.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StockActualCostSummaryWithGrnAsync(int SiteID, int ProductID, int ItemStatus, string strDealerCode) {
            this.StockActualCostSummaryWithGrnAsync(SiteID, ProductID, ItemStatus, strDealerCode, null);
        }
        
        /// <summary>
        /// Shares the cached-callback pattern. The callback raises
        /// StockActualCostSummaryWithGrnCompletedEvent.
        /// </summary>
        public void StockActualCostSummaryWithGrnAsync(int SiteID, int ProductID, int ItemStatus, string strDealerCode, object userState) {
            if ((this.StockActualCostSummaryWithGrnOperationCompleted == null)) {
                this.StockActualCostSummaryWithGrnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockActualCostSummaryWithGrnOperationCompleted);
            }
            this.InvokeAsync("StockActualCostSummaryWithGrn", new object[] {
                        SiteID,
                        ProductID,
                        ItemStatus,
                        strDealerCode}, this.StockActualCostSummaryWithGrnOperationCompleted, userState);
        }
        
        private void OnStockActualCostSummaryWithGrnOperationCompleted(object arg) {
            // The summary reply reaches only handlers of
            // StockActualCostSummaryWithGrnCompletedEvent.
            if ((this.StockActualCostSummaryWithGrnCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockActualCostSummaryWithGrnCompletedEvent(this, new StockActualCostSummaryWithGrnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Second level: the summary's keys plus GRNID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockActualCostDetailWithLocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockActualCostDetailWithLocation(int SiteID, int ProductID, int GRNID, int ItemStatus, string strDealerCode) {
            // GRNID is third, between ProductID and ItemStatus. The new key sits inside the
            // summary's keys rather than after them.
            object[] results = this.Invoke("StockActualCostDetailWithLocation", new object[] {
                        SiteID,
                        ProductID,
                        GRNID,
                        ItemStatus,
                        strDealerCode});
            // The detail DataSet is returned as received, with no check on which tables it
            // contains.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with null userState to the six-argument overload.
        /// </summary>
        public void StockActualCostDetailWithLocationAsync(int SiteID, int ProductID, int GRNID, int ItemStatus, string strDealerCode) {
            this.StockActualCostDetailWithLocationAsync(SiteID, ProductID, GRNID, ItemStatus, strDealerCode, null);
        }
        
        public void StockActualCostDetailWithLocationAsync(int SiteID, int ProductID, int GRNID, int ItemStatus, string strDealerCode, object userState) {
            if ((this.StockActualCostDetailWithLocationOperationCompleted == null)) {
                this.StockActualCostDetailWithLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockActualCostDetailWithLocationOperationCompleted);
            }
            // Five values in the same order as the synchronous detail call: site, product, GRN,
            // item status, dealer code.
            this.InvokeAsync("StockActualCostDetailWithLocation", new object[] {
                        SiteID,
                        ProductID,
                        GRNID,
                        ItemStatus,
                        strDealerCode}, this.StockActualCostDetailWithLocationOperationCompleted, userState);
        }
        
        private void OnStockActualCostDetailWithLocationOperationCompleted(object arg) {
            // Detail replies reach only StockActualCostDetailWithLocationCompletedEvent handlers,
            // separate from the summary event.
            if ((this.StockActualCostDetailWithLocationCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockActualCostDetailWithLocationCompletedEvent(this, new StockActualCostDetailWithLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Third level: the detail's keys plus LocationID. Each level down repeats every key of the
        /// level above, in the same order, before the new one.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockActualCostTrackableLevelDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockActualCostTrackableLevelDetail(int SiteID, int ProductID, int GRNID, int LocationID, int ItemStatus, string strDealerCode) {
            // Six values go out. LocationID is fourth, after GRNID and before ItemStatus, and
            // ItemStatus and the dealer code stay last. For example, site 2, product 15, GRN 7,
            // location 4 and status 1 are sent as 2, 15, 7, 4, 1 and then the dealer code.
            object[] results = this.Invoke("StockActualCostTrackableLevelDetail", new object[] {
                        SiteID,
                        ProductID,
                        GRNID,
                        LocationID,
                        ItemStatus,
                        strDealerCode});
            // Shares the DataSet cast rule. A null reply element is returned as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState.
        /// </summary>
        public void StockActualCostTrackableLevelDetailAsync(int SiteID, int ProductID, int GRNID, int LocationID, int ItemStatus, string strDealerCode) {
            // Hands every key through unchanged, in the same six-slot order as the synchronous
            // call.
            this.StockActualCostTrackableLevelDetailAsync(SiteID, ProductID, GRNID, LocationID, ItemStatus, strDealerCode, null);
        }
    }
}
