/*
 * Exposes remote SOAP operations for product price protection, average cost, class tracking,
 * commission cash-back and product categories as typed methods on a client proxy derived from
 * SoapHttpClientProtocol. Each operation has three public entry points. A blocking method calls
 * Invoke and casts the first result. A short Async overload forwards with a null userState. A full
 * Async overload lazily creates a per-operation SendOrPostCallback field and calls InvokeAsync.
 * When an async call ends, the matching private On...OperationCompleted method unpacks the
 * InvokeCompletedEventArgs and raises the public ...Completed event with a typed event-args
 * object, and every operation sends strDealerCode as its last argument.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The call uses the wrapped, literal document style. The request body is one element named
        /// after the operation, with one child per parameter named exactly as the parameter, so
        /// renaming iProductID, iCountryID or strDealerCode changes the XML on the wire and the
        /// service would no longer recognise it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceProtectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceProtectionList(int iProductID, int iCountryID, string strDealerCode) {
            // Invoke blocks the calling thread until the HTTP reply arrives. It serializes this
            // array by position against this method's own parameters, so the order and count must
            // match the signature. A SOAP fault returned by the service is thrown as a
            // SoapException rather than returned.
            object[] results = this.Invoke("ProductPriceProtectionList", new object[] {
                        iProductID,
                        iCountryID,
                        strDealerCode});
            // The reply carries its single return value at index 0. Casting a null element to
            // DataSet yields null instead of throwing, so an empty result reaches the caller as
            // null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// A null userState lets several calls of this kind be pending together, because the
        /// framework only demands uniqueness for non-null state objects among outstanding
        /// operations.
        /// </summary>
        public void ProductPriceProtectionListAsync(int iProductID, int iCountryID, string strDealerCode) {
            this.ProductPriceProtectionListAsync(iProductID, iCountryID, strDealerCode, null);
        }
        
        public void ProductPriceProtectionListAsync(int iProductID, int iCountryID, string strDealerCode, object userState) {
            // The delegate is built on the first async call and kept in the field, so every later
            // call on this instance posts to the same completion method instead of allocating a
            // new callback.
            if ((this.ProductPriceProtectionListOperationCompleted == null)) {
                this.ProductPriceProtectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceProtectionListOperationCompleted);
            }
            // InvokeAsync returns immediately. When the exchange ends by success, fault or
            // cancellation, it posts an InvokeCompletedEventArgs to the callback. A non-null
            // userState already used by a pending call is rejected with an ArgumentException.
            this.InvokeAsync("ProductPriceProtectionList", new object[] {
                        iProductID,
                        iCountryID,
                        strDealerCode}, this.ProductPriceProtectionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the untyped completion callback to the typed ProductPriceProtectionListCompleted
        /// event. If nothing is subscribed, the result and any error are discarded without notice.
        /// </summary>
        private void OnProductPriceProtectionListOperationCompleted(object arg) {
            if ((this.ProductPriceProtectionListCompleted != null)) {
                // The cast holds because InvokeAsync always hands its callback an
                // InvokeCompletedEventArgs.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are carried into the typed args. A
                // handler can then tell success from failure and use UserState to match the event
                // to the call that started it.
                this.ProductPriceProtectionListCompleted(this, new ProductPriceProtectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// dsChanges travels as a serialized DataSet, schema and rows together in diffgram form, so
        /// row states such as added, modified and deleted reach the service. A DataSet comes back
        /// as the reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceProtectionSetupSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceProtectionSetupSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Parameter order here is dsChanges then strDealerCode, matching the signature, since
            // Invoke maps array entries to parameters by position.
            object[] results = this.Invoke("ProductPriceProtectionSetupSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The returned DataSet is a separate object built from the reply, not dsChanges
            // itself. Callers wanting the server's result must read this return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductPriceProtectionSetupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null userState, so the completion event can only identify this call
            // through the sender and its result.
            this.ProductPriceProtectionSetupSaveAsync(dsChanges, strDealerCode, null);
        }
        
        public void ProductPriceProtectionSetupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazy creation means the first SetupSave async call allocates the callback and all
            // later ones on this proxy share it.
            if ((this.ProductPriceProtectionSetupSaveOperationCompleted == null)) {
                this.ProductPriceProtectionSetupSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceProtectionSetupSaveOperationCompleted);
            }
            // Arguments go in the same order as the blocking method. The callback field is passed
            // so completion lands in OnProductPriceProtectionSetupSaveOperationCompleted.
            this.InvokeAsync("ProductPriceProtectionSetupSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductPriceProtectionSetupSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on completion of an async SetupSave. It raises
        /// ProductPriceProtectionSetupSaveCompleted only when a handler is attached.
        /// </summary>
        private void OnProductPriceProtectionSetupSaveOperationCompleted(object arg) {
            if ((this.ProductPriceProtectionSetupSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object receives the raw Results array plus the Error, Cancelled and
                // UserState values from the framework unchanged.
                this.ProductPriceProtectionSetupSaveCompleted(this, new ProductPriceProtectionSetupSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The four parameter names become the child element names of the request. supplierID is
        /// lower-camel while ProductID and CountryID are not, and those spellings are what the
        /// service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductPriceProtection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductPriceProtection(int supplierID, int ProductID, int CountryID, string strDealerCode) {
            // Order is supplierID, ProductID, CountryID, strDealerCode. Swapping two int arguments
            // would still compile and serialize, but each value would be sent under the wrong
            // element name.
            object[] results = this.Invoke("ListProductPriceProtection", new object[] {
                        supplierID,
                        ProductID,
                        CountryID,
                        strDealerCode});
            // A null result element gives a null DataSet here rather than an exception.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListProductPriceProtectionAsync(int supplierID, int ProductID, int CountryID, string strDealerCode) {
            this.ListProductPriceProtectionAsync(supplierID, ProductID, CountryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy-callback pattern as the other operations, keyed to
        /// ListProductPriceProtectionOperationCompleted so completions of this operation never
        /// reach another operation's event.
        /// </summary>
        public void ListProductPriceProtectionAsync(int supplierID, int ProductID, int CountryID, string strDealerCode, object userState) {
            if ((this.ListProductPriceProtectionOperationCompleted == null)) {
                this.ListProductPriceProtectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductPriceProtectionOperationCompleted);
            }
            this.InvokeAsync("ListProductPriceProtection", new object[] {
                        supplierID,
                        ProductID,
                        CountryID,
                        strDealerCode}, this.ListProductPriceProtectionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the framework completion into ListProductPriceProtectionCompleted. With no
        /// subscriber the outcome, including any fault in Error, goes unobserved.
        /// </summary>
        private void OnListProductPriceProtectionOperationCompleted(object arg) {
            if ((this.ListProductPriceProtectionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListProductPriceProtectionCompleted(this, new ListProductPriceProtectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the two DataSet-returning operations above, this save returns a single boolean
        /// from the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveProductPriceProtection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveProductPriceProtection(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized with its row states, then strDealerCode, in signature order.
            object[] results = this.Invoke("SaveProductPriceProtection", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxing results[0] to bool needs a value there. A null element throws
            // NullReferenceException rather than reading as false.
            return ((bool)(results[0]));
        }
        
        public void SaveProductPriceProtectionAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveProductPriceProtectionAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback field is shared by all async SaveProductPriceProtection calls on this
        /// instance. Concurrent calls are told apart only by their userState.
        /// </summary>
        public void SaveProductPriceProtectionAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveProductPriceProtectionOperationCompleted == null)) {
                this.SaveProductPriceProtectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveProductPriceProtectionOperationCompleted);
            }
            this.InvokeAsync("SaveProductPriceProtection", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveProductPriceProtectionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveProductPriceProtectionCompleted with the boxed boolean still inside Results,
        /// wrapped in its typed args.
        /// </summary>
        private void OnSaveProductPriceProtectionOperationCompleted(object arg) {
            if ((this.SaveProductPriceProtectionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveProductPriceProtectionCompleted(this, new SaveProductPriceProtectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// bNewSupplier is sent as an XML boolean element between the DataSet and the dealer code.
        /// The service's boolean reply is returned.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceProtectionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductPriceProtectionSave(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode) {
            // Three arguments in signature order. The bool is boxed into the object array and
            // serialized by the XmlSerializer as true or false.
            object[] results = this.Invoke("ProductPriceProtectionSave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        strDealerCode});
            // As with the other boolean save, the unbox requires a non-null first result.
            return ((bool)(results[0]));
        }
        
        public void ProductPriceProtectionSaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode) {
            this.ProductPriceProtectionSaveAsync(dsChanges, bNewSupplier, strDealerCode, null);
        }
        
        /// <summary>
        /// The full overload is where the completion callback is attached. The four-argument
        /// overload above reaches the service only through this method.
        /// </summary>
        public void ProductPriceProtectionSaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode, object userState) {
            if ((this.ProductPriceProtectionSaveOperationCompleted == null)) {
                this.ProductPriceProtectionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceProtectionSaveOperationCompleted);
            }
            this.InvokeAsync("ProductPriceProtectionSave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        strDealerCode}, this.ProductPriceProtectionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Unpacks the completion for ProductPriceProtectionSave and forwards it only if
        /// ProductPriceProtectionSaveCompleted has subscribers.
        /// </summary>
        private void OnProductPriceProtectionSaveOperationCompleted(object arg) {
            if ((this.ProductPriceProtectionSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceProtectionSaveCompleted(this, new ProductPriceProtectionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same three parameters as ProductPriceProtectionList and returns a DataSet.
        /// Only the SOAP action and operation name differ, so the two must not be confused when
        /// switching calls.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCountryAverageCostList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCountryAverageCostList(int iProductID, int iCountryID, string strDealerCode) {
            // The product ID is first and the country ID second, matching the signature and the
            // element order expected by the wrapped request.
            object[] results = this.Invoke("ProductCountryAverageCostList", new object[] {
                        iProductID,
                        iCountryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductCountryAverageCostListAsync(int iProductID, int iCountryID, string strDealerCode) {
            this.ProductCountryAverageCostListAsync(iProductID, iCountryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates ProductCountryAverageCostListOperationCompleted once and passes it to
        /// InvokeAsync together with the caller's userState.
        /// </summary>
        public void ProductCountryAverageCostListAsync(int iProductID, int iCountryID, string strDealerCode, object userState) {
            if ((this.ProductCountryAverageCostListOperationCompleted == null)) {
                this.ProductCountryAverageCostListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCountryAverageCostListOperationCompleted);
            }
            this.InvokeAsync("ProductCountryAverageCostList", new object[] {
                        iProductID,
                        iCountryID,
                        strDealerCode}, this.ProductCountryAverageCostListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Typed completion for the average-cost list. The Results array from the framework is
        /// passed through for the args class to expose.
        /// </summary>
        private void OnProductCountryAverageCostListOperationCompleted(object arg) {
            if ((this.ProductCountryAverageCostListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCountryAverageCostListCompleted(this, new ProductCountryAverageCostListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a class ID and the dealer code. In the wrapped request the parameter is named
        /// ProductClassID, with a capital P.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassTrackingListForClass", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductClassTrackingListForClass(int ProductClassID, string strDealerCode) {
            // Two arguments, in signature order.
            object[] results = this.Invoke("ProductClassTrackingListForClass", new object[] {
                        ProductClassID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductClassTrackingListForClassAsync(int ProductClassID, string strDealerCode) {
            this.ProductClassTrackingListForClassAsync(ProductClassID, strDealerCode, null);
        }
        
        /// <summary>
        /// The completion callback is created lazily and reused, as for every operation in this
        /// proxy.
        /// </summary>
        public void ProductClassTrackingListForClassAsync(int ProductClassID, string strDealerCode, object userState) {
            if ((this.ProductClassTrackingListForClassOperationCompleted == null)) {
                this.ProductClassTrackingListForClassOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductClassTrackingListForClassOperationCompleted);
            }
            this.InvokeAsync("ProductClassTrackingListForClass", new object[] {
                        ProductClassID,
                        strDealerCode}, this.ProductClassTrackingListForClassOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductClassTrackingListForClassCompleted when a handler is present. Otherwise
        /// the completed call leaves no trace.
        /// </summary>
        private void OnProductClassTrackingListForClassOperationCompleted(object arg) {
            if ((this.ProductClassTrackingListForClassCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductClassTrackingListForClassCompleted(this, new ProductClassTrackingListForClassCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is the widest call here, with six parameters. Its ID order starts with CountryID,
        /// unlike most methods above that start with the product ID, so arguments must follow this
        /// particular signature.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCommissionCashBackList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceCommissionCashBackList(int CountryID, int ProductID, int SupplierID, int SiteID, int ConnectionDuration, string strDealerCode) {
            // The array mirrors the six parameters one for one. A missing or extra entry would
            // break the positional mapping that Invoke performs against this method.
            object[] results = this.Invoke("ProductPriceCommissionCashBackList", new object[] {
                        CountryID,
                        ProductID,
                        SupplierID,
                        SiteID,
                        ConnectionDuration,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductPriceCommissionCashBackListAsync(int CountryID, int ProductID, int SupplierID, int SiteID, int ConnectionDuration, string strDealerCode) {
            this.ProductPriceCommissionCashBackListAsync(CountryID, ProductID, SupplierID, SiteID, ConnectionDuration, strDealerCode, null);
        }
        
        /// <summary>
        /// Passes all six values and the userState through to InvokeAsync, with the completion
        /// routed to OnProductPriceCommissionCashBackListOperationCompleted.
        /// </summary>
        public void ProductPriceCommissionCashBackListAsync(int CountryID, int ProductID, int SupplierID, int SiteID, int ConnectionDuration, string strDealerCode, object userState) {
            if ((this.ProductPriceCommissionCashBackListOperationCompleted == null)) {
                this.ProductPriceCommissionCashBackListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCommissionCashBackListOperationCompleted);
            }
            this.InvokeAsync("ProductPriceCommissionCashBackList", new object[] {
                        CountryID,
                        ProductID,
                        SupplierID,
                        SiteID,
                        ConnectionDuration,
                        strDealerCode}, this.ProductPriceCommissionCashBackListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the cash-back list completion into its typed event, carrying Error so handlers
        /// can detect a failed call.
        /// </summary>
        private void OnProductPriceCommissionCashBackListOperationCompleted(object arg) {
            if ((this.ProductPriceCommissionCashBackListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceCommissionCashBackListCompleted(this, new ProductPriceCommissionCashBackListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends one category ID with the dealer code and returns the service's DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryList(int ProductCategoryID, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryList", new object[] {
                        ProductCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductCategoryListAsync(int ProductCategoryID, string strDealerCode) {
            this.ProductCategoryListAsync(ProductCategoryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy callback and InvokeAsync pattern. Completion goes to
        /// OnProductCategoryListOperationCompleted.
        /// </summary>
        public void ProductCategoryListAsync(int ProductCategoryID, string strDealerCode, object userState) {
            if ((this.ProductCategoryListOperationCompleted == null)) {
                this.ProductCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryListOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryList", new object[] {
                        ProductCategoryID,
                        strDealerCode}, this.ProductCategoryListOperationCompleted, userState);
        }
        
        private void OnProductCategoryListOperationCompleted(object arg) {
            if ((this.ProductCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryListCompleted(this, new ProductCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// bIntangible is declared as int, not bool, so it is serialized as an integer element.
        /// Whatever integer the caller passes is sent unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryListforTransfer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryListforTransfer(int ProductCategoryID, int bIntangible, string strDealerCode) {
            // Arguments are ProductCategoryID, bIntangible, strDealerCode, in signature order.
            object[] results = this.Invoke("ProductCategoryListforTransfer", new object[] {
                        ProductCategoryID,
                        bIntangible,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductCategoryListforTransferAsync(int ProductCategoryID, int bIntangible, string strDealerCode) {
            this.ProductCategoryListforTransferAsync(ProductCategoryID, bIntangible, strDealerCode, null);
        }
        
        /// <summary>
        /// The int flag is forwarded to InvokeAsync unchanged, alongside the category ID and dealer
        /// code.
        /// </summary>
        public void ProductCategoryListforTransferAsync(int ProductCategoryID, int bIntangible, string strDealerCode, object userState) {
            if ((this.ProductCategoryListforTransferOperationCompleted == null)) {
                this.ProductCategoryListforTransferOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryListforTransferOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryListforTransfer", new object[] {
                        ProductCategoryID,
                        bIntangible,
                        strDealerCode}, this.ProductCategoryListforTransferOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryListforTransferCompleted. The lower-case "for" in the name must
        /// match the event and args names exactly.
        /// </summary>
        private void OnProductCategoryListforTransferOperationCompleted(object arg) {
            if ((this.ProductCategoryListforTransferCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryListforTransferCompleted(this, new ProductCategoryListforTransferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name contains an underscore, and the same spelling is used for the SOAP
        /// action, Invoke, the callback field and the event. Renaming one without the others breaks
        /// the lookup.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryListForSupplier_Network", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryListForSupplier_Network(int SupplierID, int CountryID, int NetworkID, int ProductType, string strDealerCode) {
            // Five arguments in signature order. ProductType is an int and is sent as an integer
            // element.
            object[] results = this.Invoke("ProductCategoryListForSupplier_Network", new object[] {
                        SupplierID,
                        CountryID,
                        NetworkID,
                        ProductType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductCategoryListForSupplier_NetworkAsync(int SupplierID, int CountryID, int NetworkID, int ProductType, string strDealerCode) {
            this.ProductCategoryListForSupplier_NetworkAsync(SupplierID, CountryID, NetworkID, ProductType, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily builds the callback for the Supplier_Network operation and starts the call.
        /// </summary>
        public void ProductCategoryListForSupplier_NetworkAsync(int SupplierID, int CountryID, int NetworkID, int ProductType, string strDealerCode, object userState) {
            if ((this.ProductCategoryListForSupplier_NetworkOperationCompleted == null)) {
                this.ProductCategoryListForSupplier_NetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryListForSupplier_NetworkOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryListForSupplier_Network", new object[] {
                        SupplierID,
                        CountryID,
                        NetworkID,
                        ProductType,
                        strDealerCode}, this.ProductCategoryListForSupplier_NetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the framework completion into ProductCategoryListForSupplier_NetworkCompleted
        /// for any attached handler.
        /// </summary>
        private void OnProductCategoryListForSupplier_NetworkOperationCompleted(object arg) {
            if ((this.ProductCategoryListForSupplier_NetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryListForSupplier_NetworkCompleted(this, new ProductCategoryListForSupplier_NetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This four-parameter overload keeps the default message name ProductCategoryTangibleList.
        /// The five-parameter overload below is renamed so the two do not collide.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryTangibleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryTangibleList(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode) {
            // "ProductCategoryTangibleList" here selects this four-parameter overload by its
            // message name.
            object[] results = this.Invoke("ProductCategoryTangibleList", new object[] {
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductCategoryTangibleListAsync(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode) {
            this.ProductCategoryTangibleListAsync(SupplierID, CountryID, ProductCategoryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses its own callback field, separate from the one for the five-parameter overload, so
        /// their completions raise different events.
        /// </summary>
        public void ProductCategoryTangibleListAsync(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode, object userState) {
            if ((this.ProductCategoryTangibleListOperationCompleted == null)) {
                this.ProductCategoryTangibleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryTangibleListOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryTangibleList", new object[] {
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        strDealerCode}, this.ProductCategoryTangibleListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryTangibleListCompleted, which fires only for calls made through
        /// ProductCategoryTangibleListAsync.
        /// </summary>
        private void OnProductCategoryTangibleListOperationCompleted(object arg) {
            if ((this.ProductCategoryTangibleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryTangibleListCompleted(this, new ProductCategoryTangibleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// MessageName gives this overload the local name ProductCategoryTangibleList1, so it can
        /// share the C# name with the four-parameter version. RequestElementName and the SOAP
        /// action still send it to the service as ProductCategoryTangibleActiveList.
        /// </summary>
        [System.Web.Services.WebMethod(MessageName="ProductCategoryTangibleList1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryTangibleActiveList", RequestElementName="ProductCategoryTangibleActiveList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductCategoryTangibleActiveListResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductCategoryTangibleActiveListResult")]
        public System.Data.DataSet ProductCategoryTangibleList(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode, bool bActive) {
            // Invoke is given the message name ProductCategoryTangibleList1 rather than the method
            // name, because that is how the proxy tells this overload apart. The array includes
            // bActive as its fifth entry.
            object[] results = this.Invoke("ProductCategoryTangibleList1", new object[] {
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        strDealerCode,
                        bActive});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The async name carries the 1 suffix, since async methods cannot be distinguished from
        /// the four-parameter ones by overload alone.
        /// </summary>
        public void ProductCategoryTangibleList1Async(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode, bool bActive) {
            this.ProductCategoryTangibleList1Async(SupplierID, CountryID, ProductCategoryID, strDealerCode, bActive, null);
        }
        
        /// <summary>
        /// Lazily creates ProductCategoryTangibleList1OperationCompleted and passes all five values
        /// with the userState.
        /// </summary>
        public void ProductCategoryTangibleList1Async(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode, bool bActive, object userState) {
            if ((this.ProductCategoryTangibleList1OperationCompleted == null)) {
                this.ProductCategoryTangibleList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryTangibleList1OperationCompleted);
            }
            // The string passed to InvokeAsync is also the message name, so it must stay in step
            // with MessageName on the blocking method.
            this.InvokeAsync("ProductCategoryTangibleList1", new object[] {
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        strDealerCode,
                        bActive}, this.ProductCategoryTangibleList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryTangibleList1Completed, the event for calls that include the
        /// bActive flag.
        /// </summary>
        private void OnProductCategoryTangibleList1OperationCompleted(object arg) {
            if ((this.ProductCategoryTangibleList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryTangibleList1Completed(this, new ProductCategoryTangibleList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This variant takes the same arguments as the four-parameter tangible list but returns
        /// bytes instead of a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryTangibleListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElement(DataType="base64Binary")]
        public byte[] ProductCategoryTangibleListByte(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode) {
            // Arguments follow the four-parameter tangible list order: SupplierID, CountryID,
            // ProductCategoryID, strDealerCode.
            object[] results = this.Invoke("ProductCategoryTangibleListByte", new object[] {
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        strDealerCode});
            // The cast yields the decoded array as delivered, or null when the result element is
            // empty. Interpreting the bytes is left to the caller.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, like the other short async overloads.
        /// </summary>
        public void ProductCategoryTangibleListByteAsync(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode) {
            this.ProductCategoryTangibleListByteAsync(SupplierID, CountryID, ProductCategoryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Sets up its own completion callback, distinct from the DataSet-returning tangible lists,
        /// so byte results raise their own event.
        /// </summary>
        public void ProductCategoryTangibleListByteAsync(int SupplierID, int CountryID, int ProductCategoryID, string strDealerCode, object userState) {
            if ((this.ProductCategoryTangibleListByteOperationCompleted == null)) {
                this.ProductCategoryTangibleListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryTangibleListByteOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryTangibleListByte", new object[] {
                        SupplierID,
                        CountryID,
                        ProductCategoryID,
                        strDealerCode}, this.ProductCategoryTangibleListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryTangibleListByteCompleted. The byte array is carried in Results
        /// for the args class to expose.
        /// </summary>
        private void OnProductCategoryTangibleListByteOperationCompleted(object arg) {
            if ((this.ProductCategoryTangibleListByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryTangibleListByteCompleted(this, new ProductCategoryTangibleListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
