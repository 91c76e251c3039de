/*
 * Client calls to the wsMain SOAP service covering import field mappings and audits, customer
 * address import, product department and category lists, and export-data commands, parameters,
 * lookups, results and integration logs. Each remote operation appears in three forms: a blocking
 * method that passes its arguments to Invoke and casts the first returned value; a pair of Async
 * overloads, where the shorter one forwards a null userState to the longer; and a private
 * completion handler that turns the base class's InvokeCompletedEventArgs into a typed args object
 * and raises that operation's event. The async path keeps one SendOrPostCallback per operation in
 * a field, created on first use and reused afterwards. Every operation sends a dealer-code string
 * as its last argument.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Runs when an asynchronous ImportFieldMappingGet call finishes. InvokeAsync posts this
        /// callback through the synchronization context captured when the call started, so a call
        /// started on a UI thread raises its event back on that thread.
        /// </summary>
        private void OnImportFieldMappingGetOperationCompleted(object arg) {
            // With no subscriber the outcome, including any error, is dropped without notice; the
            // null test also avoids a NullReferenceException from invoking an event that has no
            // handlers.
            if ((this.ImportFieldMappingGetCompletedEvent != null)) {
                // The object parameter is required by the SendOrPostCallback signature; on this
                // path the base class always passes an InvokeCompletedEventArgs, so the cast
                // holds.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation's own args
                // type so handlers get a typed result; a faulted call arrives here with Error set
                // rather than being thrown.
                this.ImportFieldMappingGetCompletedEvent(this, new ImportFieldMappingGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAP action and namespaces must match the service's description exactly. Literal use
        /// with the Wrapped style puts the parameters inside one element named after the operation,
        /// with each parameter as a child element under its own name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportFieldMappingSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ImportFieldMappingSave(System.Data.DataSet ds, string dealerCode) {
            // Invoke takes the C# method name and finds the attribute above by reflection, so
            // renaming this method without changing the string breaks the call. Arguments must
            // keep the declared parameter order. The call blocks until the response arrives, and a
            // server fault surfaces as a SoapException.
            object[] results = this.Invoke("ImportFieldMappingSave", new object[] {
                        ds,
                        dealerCode});
            // The return value is the first element of the results array; the int cast is an
            // unboxing, so the value must deserialize as an int.
            return ((int)(results[0]));
        }
        
        /// <summary>
        /// With a null userState the caller cannot tell apart two concurrent calls of this
        /// operation when the completed event fires.
        /// </summary>
        public void ImportFieldMappingSaveAsync(System.Data.DataSet ds, string dealerCode) {
            this.ImportFieldMappingSaveAsync(ds, dealerCode, null);
        }
        
        /// <summary>
        /// Starts the call without blocking; the result arrives only through
        /// ImportFieldMappingSaveCompletedEvent, so attach a handler before calling.
        /// </summary>
        public void ImportFieldMappingSaveAsync(System.Data.DataSet ds, string dealerCode, object userState) {
            // The delegate is built once and kept in the field, so repeated calls reuse one
            // callback instead of allocating a new one each time.
            if ((this.ImportFieldMappingSaveOperationCompleted == null)) {
                this.ImportFieldMappingSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportFieldMappingSaveOperationCompleted);
            }
            // userState goes to the base class, which returns it in the completed args and uses it
            // to find the pending call for CancelAsync(userState).
            this.InvokeAsync("ImportFieldMappingSave", new object[] {
                        ds,
                        dealerCode}, this.ImportFieldMappingSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ImportFieldMappingSave; it is reached only through the callback
        /// field set in the Async overload.
        /// </summary>
        private void OnImportFieldMappingSaveOperationCompleted(object arg) {
            if ((this.ImportFieldMappingSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers should check Error and Cancelled before reading the int result, because
                // a failed or cancelled call still raises this event.
                this.ImportFieldMappingSaveCompletedEvent(this, new ImportFieldMappingSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same shape as ImportFieldMappingSave: a DataSet and a dealer code go in, an int comes
        /// back. Only the operation name and SOAP action differ.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportFieldAuditSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ImportFieldAuditSave(System.Data.DataSet ds, string dealerCode) {
            // The DataSet goes into the SOAP body through its own XML serialization; a large
            // DataSet makes this blocking call take correspondingly longer.
            object[] results = this.Invoke("ImportFieldAuditSave", new object[] {
                        ds,
                        dealerCode});
            // As with the other int operations, a return value that is not an int makes this cast
            // throw InvalidCastException.
            return ((int)(results[0]));
        }
        
        public void ImportFieldAuditSaveAsync(System.Data.DataSet ds, string dealerCode) {
            this.ImportFieldAuditSaveAsync(ds, dealerCode, null);
        }
        
        /// <summary>
        /// Reuses or creates ImportFieldAuditSaveOperationCompleted, then queues the request; the
        /// method returns before any network reply.
        /// </summary>
        public void ImportFieldAuditSaveAsync(System.Data.DataSet ds, string dealerCode, object userState) {
            if ((this.ImportFieldAuditSaveOperationCompleted == null)) {
                this.ImportFieldAuditSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportFieldAuditSaveOperationCompleted);
            }
            this.InvokeAsync("ImportFieldAuditSave", new object[] {
                        ds,
                        dealerCode}, this.ImportFieldAuditSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ImportFieldAuditSaveCompletedEvent with the typed args; with no subscriber the
        /// result is discarded.
        /// </summary>
        private void OnImportFieldAuditSaveOperationCompleted(object arg) {
            if ((this.ImportFieldAuditSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ImportFieldAuditSaveCompletedEvent(this, new ImportFieldAuditSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The base64Binary data type makes the byte array travel as base64 text inside its
        /// element, which grows the payload by about a third: 3 bytes become 4 characters, so a
        /// 300-byte file is sent as 400 characters.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportAndSaveCustmorAddress", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ImportAndSaveCustmorAddress(int customerID, int customerTypeID, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] data, string dealerCode) {
            // The four values follow the parameter order customerID, customerTypeID, data,
            // dealerCode; reordering them here would send values under the wrong element names.
            object[] results = this.Invoke("ImportAndSaveCustmorAddress", new object[] {
                        customerID,
                        customerTypeID,
                        data,
                        dealerCode});
            // The int reply is taken from the first result slot, the same way as the other save
            // operations.
            return ((int)(results[0]));
        }
        
        /// <summary>
        /// The synchronous-style signature without userState forwards null, matching the other
        /// convenience overloads.
        /// </summary>
        public void ImportAndSaveCustmorAddressAsync(int customerID, int customerTypeID, byte[] data, string dealerCode) {
            this.ImportAndSaveCustmorAddressAsync(customerID, customerTypeID, data, dealerCode, null);
        }
        
        /// <summary>
        /// The byte array is handed to InvokeAsync as is; changing its contents before the request
        /// has been serialized can change what is sent.
        /// </summary>
        public void ImportAndSaveCustmorAddressAsync(int customerID, int customerTypeID, byte[] data, string dealerCode, object userState) {
            if ((this.ImportAndSaveCustmorAddressOperationCompleted == null)) {
                this.ImportAndSaveCustmorAddressOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportAndSaveCustmorAddressOperationCompleted);
            }
            this.InvokeAsync("ImportAndSaveCustmorAddress", new object[] {
                        customerID,
                        customerTypeID,
                        data,
                        dealerCode}, this.ImportAndSaveCustmorAddressOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ImportAndSaveCustmorAddressCompletedEvent after the asynchronous upload finishes
        /// or fails.
        /// </summary>
        private void OnImportAndSaveCustmorAddressOperationCompleted(object arg) {
            if ((this.ImportAndSaveCustmorAddressCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ImportAndSaveCustmorAddressCompletedEvent(this, new ImportAndSaveCustmorAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Here the wire names differ from the C# name: the request element is "Product Department
        /// List", the response element adds "Response", and the return attribute below names the
        /// result element. Names with spaces are passed through exactly as written.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Product Department List", RequestElementName="Product Department List", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="Product Department ListResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("Product Department ListResult")]
        public System.Data.DataSet DepartmentList(int DepartmentID, int ProductTypeID, string strDealerCode) {
            // "DepartmentList" is the C# method name that Invoke uses to locate the attribute; the
            // SOAP element name "Product Department List" would not match any method here.
            object[] results = this.Invoke("DepartmentList", new object[] {
                        DepartmentID,
                        ProductTypeID,
                        strDealerCode});
            // A null reply passes through the reference cast unchanged, so callers should test the
            // returned DataSet for null before using its tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DepartmentListAsync(int DepartmentID, int ProductTypeID, string strDealerCode) {
            this.DepartmentListAsync(DepartmentID, ProductTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues DepartmentList with userState; the DataSet result is read from
        /// DepartmentListCompletedEventArgs once the call completes.
        /// </summary>
        public void DepartmentListAsync(int DepartmentID, int ProductTypeID, string strDealerCode, object userState) {
            if ((this.DepartmentListOperationCompleted == null)) {
                this.DepartmentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDepartmentListOperationCompleted);
            }
            this.InvokeAsync("DepartmentList", new object[] {
                        DepartmentID,
                        ProductTypeID,
                        strDealerCode}, this.DepartmentListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the base args for DepartmentList and raises its event on the captured context.
        /// </summary>
        private void OnDepartmentListOperationCompleted(object arg) {
            if ((this.DepartmentListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DepartmentListCompletedEvent(this, new DepartmentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// As with DepartmentList, the request, response and result element names contain spaces
        /// and differ from the C# method name, while Invoke below uses the C# name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Product Category List By ProductType", RequestElementName="Product Category List By ProductType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="Product Category List By ProductTypeResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("Product Category List By ProductTypeResult")]
        public System.Data.DataSet ProductCategoryListByProductType(int ProductCategoryID, int ProductTypeID, int NetworkID, string strDealerCode) {
            // Four values are sent in order: ProductCategoryID, ProductTypeID, NetworkID, then the
            // dealer code.
            object[] results = this.Invoke("ProductCategoryListByProductType", new object[] {
                        ProductCategoryID,
                        ProductTypeID,
                        NetworkID,
                        strDealerCode});
            // The DataSet reply is cast from the first result slot; a null reply stays null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductCategoryListByProductTypeAsync(int ProductCategoryID, int ProductTypeID, int NetworkID, string strDealerCode) {
            this.ProductCategoryListByProductTypeAsync(ProductCategoryID, ProductTypeID, NetworkID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous counterpart of ProductCategoryListByProductType; it shares one lazily
        /// created callback field across every call of this operation.
        /// </summary>
        public void ProductCategoryListByProductTypeAsync(int ProductCategoryID, int ProductTypeID, int NetworkID, string strDealerCode, object userState) {
            if ((this.ProductCategoryListByProductTypeOperationCompleted == null)) {
                this.ProductCategoryListByProductTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryListByProductTypeOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryListByProductType", new object[] {
                        ProductCategoryID,
                        ProductTypeID,
                        NetworkID,
                        strDealerCode}, this.ProductCategoryListByProductTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryListByProductTypeCompletedEvent; handlers should read Error before
        /// the result.
        /// </summary>
        private void OnProductCategoryListByProductTypeOperationCompleted(object arg) {
            if ((this.ProductCategoryListByProductTypeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryListByProductTypeCompletedEvent(this, new ProductCategoryListByProductTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes an employee ID and a dealer code and returns a DataSet; the proxy does not inspect
        /// the returned tables.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataCommandList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExportDataCommandList(int EmployeeID, string dealerCode) {
            // The method name string must stay in step with the C# method name for Invoke to find
            // the SOAP attribute.
            object[] results = this.Invoke("ExportDataCommandList", new object[] {
                        EmployeeID,
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExportDataCommandListAsync(int EmployeeID, string dealerCode) {
            this.ExportDataCommandListAsync(EmployeeID, dealerCode, null);
        }
        
        /// <summary>
        /// Starts ExportDataCommandList asynchronously; the DataSet arrives through
        /// ExportDataCommandListCompletedEvent.
        /// </summary>
        public void ExportDataCommandListAsync(int EmployeeID, string dealerCode, object userState) {
            if ((this.ExportDataCommandListOperationCompleted == null)) {
                this.ExportDataCommandListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataCommandListOperationCompleted);
            }
            this.InvokeAsync("ExportDataCommandList", new object[] {
                        EmployeeID,
                        dealerCode}, this.ExportDataCommandListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds ExportDataCommandListCompletedEventArgs from the base args and raises the event
        /// if any handler is attached.
        /// </summary>
        private void OnExportDataCommandListOperationCompleted(object arg) {
            if ((this.ExportDataCommandListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataCommandListCompletedEvent(this, new ExportDataCommandListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only input is the dealer code, so the argument array holds a single element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataParamList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExportDataParamList(string dealerCode) {
            // The one-element argument array must still match the single declared parameter for
            // the request to serialize.
            object[] results = this.Invoke("ExportDataParamList", new object[] {
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExportDataParamListAsync(string dealerCode) {
            this.ExportDataParamListAsync(dealerCode, null);
        }
        
        /// <summary>
        /// Queues ExportDataParamList; passing the same userState as another pending call makes the
        /// two indistinguishable in the completed event.
        /// </summary>
        public void ExportDataParamListAsync(string dealerCode, object userState) {
            if ((this.ExportDataParamListOperationCompleted == null)) {
                this.ExportDataParamListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataParamListOperationCompleted);
            }
            this.InvokeAsync("ExportDataParamList", new object[] {
                        dealerCode}, this.ExportDataParamListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ExportDataParamListCompletedEvent with the typed result.
        /// </summary>
        private void OnExportDataParamListOperationCompleted(object arg) {
            if ((this.ExportDataParamListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataParamListCompletedEvent(this, new ExportDataParamListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a commandID and a dealer code and returns a DataSet; the int is passed as is, with
        /// no validation here.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataParamSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExportDataParamSelect(int commandID, string dealerCode) {
            object[] results = this.Invoke("ExportDataParamSelect", new object[] {
                        commandID,
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExportDataParamSelectAsync(int commandID, string dealerCode) {
            this.ExportDataParamSelectAsync(commandID, dealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form of ExportDataParamSelect with the same argument order, commandID then
        /// dealer code.
        /// </summary>
        public void ExportDataParamSelectAsync(int commandID, string dealerCode, object userState) {
            if ((this.ExportDataParamSelectOperationCompleted == null)) {
                this.ExportDataParamSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataParamSelectOperationCompleted);
            }
            this.InvokeAsync("ExportDataParamSelect", new object[] {
                        commandID,
                        dealerCode}, this.ExportDataParamSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ExportDataParamSelect; it runs on the context captured when the
        /// Async method was called.
        /// </summary>
        private void OnExportDataParamSelectOperationCompleted(object arg) {
            if ((this.ExportDataParamSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataParamSelectCompletedEvent(this, new ExportDataParamSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Like ExportDataParamList, this takes only the dealer code and returns a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataParamTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExportDataParamTypeList(string dealerCode) {
            object[] results = this.Invoke("ExportDataParamTypeList", new object[] {
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExportDataParamTypeListAsync(string dealerCode) {
            this.ExportDataParamTypeListAsync(dealerCode, null);
        }
        
        /// <summary>
        /// Creates the ExportDataParamTypeList callback on first use, then queues the request.
        /// </summary>
        public void ExportDataParamTypeListAsync(string dealerCode, object userState) {
            if ((this.ExportDataParamTypeListOperationCompleted == null)) {
                this.ExportDataParamTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataParamTypeListOperationCompleted);
            }
            this.InvokeAsync("ExportDataParamTypeList", new object[] {
                        dealerCode}, this.ExportDataParamTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ExportDataParamTypeListCompletedEvent; a cancelled call still raises it with
        /// Cancelled set.
        /// </summary>
        private void OnExportDataParamTypeListOperationCompleted(object arg) {
            if ((this.ExportDataParamTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataParamTypeListCompletedEvent(this, new ExportDataParamTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a whole DataSet and returns an int from the server; the DataSet is serialized as
        /// XML into the request body.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataCommandSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ExportDataCommandSave(System.Data.DataSet dsExportData, string dealerCode) {
            // Argument order dsExportData then dealerCode matches the declared parameters and the
            // wrapped request's child elements.
            object[] results = this.Invoke("ExportDataCommandSave", new object[] {
                        dsExportData,
                        dealerCode});
            return ((int)(results[0]));
        }
        
        public void ExportDataCommandSaveAsync(System.Data.DataSet dsExportData, string dealerCode) {
            this.ExportDataCommandSaveAsync(dsExportData, dealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous save of the export command DataSet; the int result comes back in
        /// ExportDataCommandSaveCompletedEventArgs.
        /// </summary>
        public void ExportDataCommandSaveAsync(System.Data.DataSet dsExportData, string dealerCode, object userState) {
            if ((this.ExportDataCommandSaveOperationCompleted == null)) {
                this.ExportDataCommandSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataCommandSaveOperationCompleted);
            }
            this.InvokeAsync("ExportDataCommandSave", new object[] {
                        dsExportData,
                        dealerCode}, this.ExportDataCommandSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ExportDataCommandSaveCompletedEvent after the save finishes or fails.
        /// </summary>
        private void OnExportDataCommandSaveOperationCompleted(object arg) {
            if ((this.ExportDataCommandSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataCommandSaveCompletedEvent(this, new ExportDataCommandSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same DataSet-in, int-out shape as ExportDataCommandSave, but under a different operation
        /// name and SOAP action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataAuditDetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ExportDataAuditDetailSave(System.Data.DataSet dsExportDetails, string dealerCode) {
            object[] results = this.Invoke("ExportDataAuditDetailSave", new object[] {
                        dsExportDetails,
                        dealerCode});
            return ((int)(results[0]));
        }
        
        public void ExportDataAuditDetailSaveAsync(System.Data.DataSet dsExportDetails, string dealerCode) {
            this.ExportDataAuditDetailSaveAsync(dsExportDetails, dealerCode, null);
        }
        
        /// <summary>
        /// Queues ExportDataAuditDetailSave with the caller's userState, reusing the cached
        /// callback.
        /// </summary>
        public void ExportDataAuditDetailSaveAsync(System.Data.DataSet dsExportDetails, string dealerCode, object userState) {
            if ((this.ExportDataAuditDetailSaveOperationCompleted == null)) {
                this.ExportDataAuditDetailSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataAuditDetailSaveOperationCompleted);
            }
            this.InvokeAsync("ExportDataAuditDetailSave", new object[] {
                        dsExportDetails,
                        dealerCode}, this.ExportDataAuditDetailSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts and raises ExportDataAuditDetailSaveCompletedEvent for subscribers.
        /// </summary>
        private void OnExportDataAuditDetailSaveOperationCompleted(object arg) {
            if ((this.ExportDataAuditDetailSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataAuditDetailSaveCompletedEvent(this, new ExportDataAuditDetailSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Both the request and the reply are DataSets: the given DataSet is sent, and the DataSet
        /// from the first result slot is returned.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetExportedData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetExportedData(System.Data.DataSet dsData, string dealerCode) {
            // The whole input DataSet is serialized into the request, so its size directly sets
            // the request size.
            object[] results = this.Invoke("GetExportedData", new object[] {
                        dsData,
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetExportedDataAsync(System.Data.DataSet dsData, string dealerCode) {
            this.GetExportedDataAsync(dsData, dealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous GetExportedData; the returned DataSet is read from
        /// GetExportedDataCompletedEventArgs.
        /// </summary>
        public void GetExportedDataAsync(System.Data.DataSet dsData, string dealerCode, object userState) {
            if ((this.GetExportedDataOperationCompleted == null)) {
                this.GetExportedDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetExportedDataOperationCompleted);
            }
            this.InvokeAsync("GetExportedData", new object[] {
                        dsData,
                        dealerCode}, this.GetExportedDataOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetExportedDataCompletedEvent; with no handler the returned DataSet is discarded.
        /// </summary>
        private void OnGetExportedDataOperationCompleted(object arg) {
            if ((this.GetExportedDataCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetExportedDataCompletedEvent(this, new GetExportedDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same signature and result type as GetExportedData; the proxy does no decompression
        /// itself and casts the reply straight to a DataSet, so any unpacking of its contents is
        /// left to the caller.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetExportedDataCompressed", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetExportedDataCompressed(System.Data.DataSet dsData, string dealerCode) {
            // Uses its own method name, so Invoke resolves this attribute and sends the
            // GetExportedDataCompressed SOAP action.
            object[] results = this.Invoke("GetExportedDataCompressed", new object[] {
                        dsData,
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetExportedDataCompressedAsync(System.Data.DataSet dsData, string dealerCode) {
            this.GetExportedDataCompressedAsync(dsData, dealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form of GetExportedDataCompressed, with its own callback field separate
        /// from GetExportedData's.
        /// </summary>
        public void GetExportedDataCompressedAsync(System.Data.DataSet dsData, string dealerCode, object userState) {
            if ((this.GetExportedDataCompressedOperationCompleted == null)) {
                this.GetExportedDataCompressedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetExportedDataCompressedOperationCompleted);
            }
            this.InvokeAsync("GetExportedDataCompressed", new object[] {
                        dsData,
                        dealerCode}, this.GetExportedDataCompressedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetExportedDataCompressedCompletedEvent with the typed args.
        /// </summary>
        private void OnGetExportedDataCompressedOperationCompleted(object arg) {
            if ((this.GetExportedDataCompressedCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetExportedDataCompressedCompletedEvent(this, new GetExportedDataCompressedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a dataTypeID and a dealer code and returns a DataSet, in the same pattern as the
        /// other list operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportDataLookupsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExportDataLookupsList(int dataTypeID, string dealerCode) {
            object[] results = this.Invoke("ExportDataLookupsList", new object[] {
                        dataTypeID,
                        dealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExportDataLookupsListAsync(int dataTypeID, string dealerCode) {
            this.ExportDataLookupsListAsync(dataTypeID, dealerCode, null);
        }
        
        /// <summary>
        /// Queues ExportDataLookupsList; the callback field is created only on the first
        /// asynchronous call.
        /// </summary>
        public void ExportDataLookupsListAsync(int dataTypeID, string dealerCode, object userState) {
            if ((this.ExportDataLookupsListOperationCompleted == null)) {
                this.ExportDataLookupsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExportDataLookupsListOperationCompleted);
            }
            this.InvokeAsync("ExportDataLookupsList", new object[] {
                        dataTypeID,
                        dealerCode}, this.ExportDataLookupsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ExportDataLookupsListCompletedEvent if any handler is attached.
        /// </summary>
        private void OnExportDataLookupsListOperationCompleted(object arg) {
            if ((this.ExportDataLookupsListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExportDataLookupsListCompletedEvent(this, new ExportDataLookupsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet and a dealer code and returns an int, in the same shape as the other
        /// save operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkIntegrationLogSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int NetworkIntegrationLogSave(System.Data.DataSet data, string dealerCode) {
            object[] results = this.Invoke("NetworkIntegrationLogSave", new object[] {
                        data,
                        dealerCode});
            return ((int)(results[0]));
        }
        
        public void NetworkIntegrationLogSaveAsync(System.Data.DataSet data, string dealerCode) {
            this.NetworkIntegrationLogSaveAsync(data, dealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form of NetworkIntegrationLogSave; its result is delivered through
        /// NetworkIntegrationLogSaveCompletedEvent.
        /// </summary>
        public void NetworkIntegrationLogSaveAsync(System.Data.DataSet data, string dealerCode, object userState) {
            if ((this.NetworkIntegrationLogSaveOperationCompleted == null)) {
                this.NetworkIntegrationLogSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnNetworkIntegrationLogSaveOperationCompleted);
            }
            this.InvokeAsync("NetworkIntegrationLogSave", new object[] {
                        data,
                        dealerCode}, this.NetworkIntegrationLogSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the base args and raises NetworkIntegrationLogSaveCompletedEvent.
        /// </summary>
        private void OnNetworkIntegrationLogSaveOperationCompleted(object arg) {
            if ((this.NetworkIntegrationLogSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.NetworkIntegrationLogSaveCompletedEvent(this, new NetworkIntegrationLogSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same DataSet-in, int-out shape as NetworkIntegrationLogSave, under the
        /// EPaymentIntegrationLogSave action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EPaymentIntegrationLogSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int EPaymentIntegrationLogSave(System.Data.DataSet data, string dealerCode) {
            // The operation name string again matches the C# method name so that Invoke finds the
            // SOAP attribute.
            object[] results = this.Invoke("EPaymentIntegrationLogSave", new object[] {
                        data,
                        dealerCode});
            return ((int)(results[0]));
        }
        
        public void EPaymentIntegrationLogSaveAsync(System.Data.DataSet data, string dealerCode) {
            this.EPaymentIntegrationLogSaveAsync(data, dealerCode, null);
        }
        
        /// <summary>
        /// Creates the EPaymentIntegrationLogSave callback on first use, then queues the request
        /// with the caller's userState for later matching or cancellation.
        /// </summary>
        public void EPaymentIntegrationLogSaveAsync(System.Data.DataSet data, string dealerCode, object userState) {
            if ((this.EPaymentIntegrationLogSaveOperationCompleted == null)) {
                this.EPaymentIntegrationLogSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEPaymentIntegrationLogSaveOperationCompleted);
            }
            this.InvokeAsync("EPaymentIntegrationLogSave", new object[] {
                        data,
                        dealerCode}, this.EPaymentIntegrationLogSaveOperationCompleted, userState);
        }
    }
}
