/*
 * Makes client-side SOAP calls for product categories, their cash-back payment terms, and their
 * commission structures and elements. Each operation is offered three ways: a blocking method, two
 * asynchronous overloads and a private completion handler. The blocking method puts its arguments,
 * in declaration order, into an object array and passes it to the inherited Invoke. Invoke sends a
 * document-literal wrapped request, waits for the reply and returns the deserialized values, and
 * element 0 is cast to the declared return type. The asynchronous overloads call InvokeAsync with
 * a per-operation callback delegate that is created on first use, and the handler turns the
 * generic InvokeCompletedEventArgs into typed event arguments and raises the matching Completed
 * event.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Blocking call that sends SupplierID, CountryID and strDealerCode and returns the DataSet
        /// the service replies with. The attribute fixes the SOAP action, the request and response
        /// XML namespaces, literal use and wrapped parameters, so the server must expose the same
        /// names for the call to bind. Nothing here catches errors, so a SOAP fault from the
        /// service comes out of Invoke as a SoapException to the caller.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryListForSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryListForSupplier(int SupplierID, int CountryID, string strDealerCode) {
            // The string must equal this C# method's name, because Invoke finds the serialization
            // metadata of the calling proxy method by that name. The array elements are matched to
            // the method's parameters by position, so their order must follow the signature
            // exactly. For example, swapping SupplierID and CountryID here would compile and send
            // each value under the other's element name.
            object[] results = this.Invoke("ProductCategoryListForSupplier", new object[] {
                        SupplierID,
                        CountryID,
                        strDealerCode});
            // Element 0 holds the return value. A nil or missing reply element casts to a null
            // DataSet instead of throwing, so callers need a null check before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryListForSupplierAsync(int SupplierID, int CountryID, string strDealerCode) {
            // Passing null as userState means calls started through this overload cannot be told
            // apart in the Completed handler, because each one reports the same null UserState.
            this.ProductCategoryListForSupplierAsync(SupplierID, CountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryListForSupplierAsync(int SupplierID, int CountryID, string strDealerCode, object userState) {
            // The callback is built only once per proxy instance and reused for every later
            // asynchronous call of this operation. The null check keeps repeated calls from
            // allocating a new delegate each time.
            if ((this.ProductCategoryListForSupplierOperationCompleted == null)) {
                // The delegate points at the private handler below, which the protocol base class
                // calls through this SendOrPostCallback when the operation finishes.
                this.ProductCategoryListForSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryListForSupplierOperationCompleted);
            }
            // InvokeAsync returns at once, and the positional-array rules of the blocking call
            // apply here too. userState is handed back unchanged in the completion event, so a
            // caller can match replies to requests.
            this.InvokeAsync("ProductCategoryListForSupplier", new object[] {
                        SupplierID,
                        CountryID,
                        strDealerCode}, this.ProductCategoryListForSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called through the posted callback, which the event-based asynchronous pattern delivers
        /// on the synchronization context captured when the call began, such as the UI thread of a
        /// Windows Forms client.
        /// </summary>
        private void OnProductCategoryListForSupplierOperationCompleted(object arg) {
            // With no subscriber, the reply is dropped without notice, including any error. The
            // event has to be subscribed before the reply arrives, and subscribing before starting
            // the call is the way to be sure of that.
            if ((this.ProductCategoryListForSupplierCompleted != null)) {
                // The cast relies on the protocol base class passing an InvokeCompletedEventArgs
                // to this callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are forwarded unchanged into this
                // operation's own event arguments, with the proxy itself passed as sender.
                this.ProductCategoryListForSupplierCompleted(this, new ProductCategoryListForSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking search over categories that sends Name, DepartmentID, Active and strDealerCode
        /// and returns the service's DataSet. Active travels as an int, not a bool, so any integer
        /// value reaches the service as given.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategorySearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategorySearch(string Name, int DepartmentID, int Active, string strDealerCode) {
            // The four values go in signature order. Nothing on the client checks them, so a null
            // Name or a zero DepartmentID is sent exactly as passed.
            object[] results = this.Invoke("ProductCategorySearch", new object[] {
                        Name,
                        DepartmentID,
                        Active,
                        strDealerCode});
            // Uses the same single-element reply as the other list calls, with element 0 cast to
            // DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategorySearchAsync(string Name, int DepartmentID, int Active, string strDealerCode) {
            // Delegates to the five-argument overload with a null userState.
            this.ProductCategorySearchAsync(Name, DepartmentID, Active, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategorySearchAsync(string Name, int DepartmentID, int Active, string strDealerCode, object userState) {
            // Each operation keeps its own callback field, so the search and the supplier list
            // never share a delegate or a handler.
            if ((this.ProductCategorySearchOperationCompleted == null)) {
                this.ProductCategorySearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategorySearchOperationCompleted);
            }
            // userState is the only value that comes back untouched with the event, so it is where
            // a caller puts anything needed to interpret this particular search.
            this.InvokeAsync("ProductCategorySearch", new object[] {
                        Name,
                        DepartmentID,
                        Active,
                        strDealerCode}, this.ProductCategorySearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the generic completion into ProductCategorySearchCompletedEventArgs, but only when
        /// ProductCategorySearchCompleted has subscribers.
        /// </summary>
        private void OnProductCategorySearchOperationCompleted(object arg) {
            if ((this.ProductCategorySearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategorySearchCompleted(this, new ProductCategorySearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet of changes with strDealerCode and returns the bool the service replies
        /// with. Whatever rows and row states dsChanges holds are sent as given, because the method
        /// does not call GetChanges itself.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductCategorySave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges goes first and strDealerCode second, matching the signature. The DataSet
            // writes itself through its own XML serialization, including schema and diffgram, when
            // the request is built.
            object[] results = this.Invoke("ProductCategorySave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxing to bool means a null element here would throw NullReferenceException, not
            // yield false. This differs from the DataSet casts, which yield null.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Shorthand overload with a null userState.
            this.ProductCategorySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The callback is created lazily and then kept in
            // ProductCategorySaveOperationCompleted for every later asynchronous save.
            if ((this.ProductCategorySaveOperationCompleted == null)) {
                this.ProductCategorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategorySaveOperationCompleted);
            }
            // A caller saving several change sets at once should give each its own userState, so
            // it knows which save a bool reply belongs to.
            this.InvokeAsync("ProductCategorySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductCategorySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategorySaveCompleted with the reply's Results, Error, Cancelled flag and
        /// UserState forwarded as they are.
        /// </summary>
        private void OnProductCategorySaveOperationCompleted(object arg) {
            if ((this.ProductCategorySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategorySaveCompleted(this, new ProductCategorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Like ProductCategorySave but returns a DataSet instead of a bool, so the caller gets
        /// back whatever DataSet the service sends after saving.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategorySaveAndReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategorySaveAndReturn(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("ProductCategorySaveAndReturn", new object[] {
                        dsChanges,
                        strDealerCode});
            // A missing reply casts to null here, so the result needs a test before it is merged
            // into local data.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategorySaveAndReturnAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductCategorySaveAndReturnAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategorySaveAndReturnAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delegate for the save-and-return operation is created on first use, and this
            // code never clears it afterwards.
            if ((this.ProductCategorySaveAndReturnOperationCompleted == null)) {
                this.ProductCategorySaveAndReturnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategorySaveAndReturnOperationCompleted);
            }
            this.InvokeAsync("ProductCategorySaveAndReturn", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductCategorySaveAndReturnOperationCompleted, userState);
        }
        
        private void OnProductCategorySaveAndReturnOperationCompleted(object arg) {
            if ((this.ProductCategorySaveAndReturnCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategorySaveAndReturnCompleted(this, new ProductCategorySaveAndReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches the cash-back payment terms for one ProductCategoryID within one CountryID. Both
        /// ids are sent as plain ints, so zero or negative values reach the service unchecked.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCashBackPaymentTermList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCashBackPaymentTermList(int ProductCategoryID, int CountryID, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCashBackPaymentTermList", new object[] {
                        ProductCategoryID,
                        CountryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCashBackPaymentTermListAsync(int ProductCategoryID, int CountryID, string strDealerCode) {
            this.ProductCategoryCashBackPaymentTermListAsync(ProductCategoryID, CountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCashBackPaymentTermListAsync(int ProductCategoryID, int CountryID, string strDealerCode, object userState) {
            // The payment-term list reuses one callback, built on its first asynchronous call.
            if ((this.ProductCategoryCashBackPaymentTermListOperationCompleted == null)) {
                this.ProductCategoryCashBackPaymentTermListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCashBackPaymentTermListOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCashBackPaymentTermList", new object[] {
                        ProductCategoryID,
                        CountryID,
                        strDealerCode}, this.ProductCategoryCashBackPaymentTermListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the reply only when ProductCategoryCashBackPaymentTermListCompleted has
        /// subscribers; otherwise the result is discarded.
        /// </summary>
        private void OnProductCategoryCashBackPaymentTermListOperationCompleted(object arg) {
            if ((this.ProductCategoryCashBackPaymentTermListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCashBackPaymentTermListCompleted(this, new ProductCategoryCashBackPaymentTermListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Saves payment-term changes and returns a DataSet. Unlike ProductCategorySave, it also
        /// sends ProductCategoryID and CountryID, so the service gets the target category and
        /// country separately from the rows in dsChanges.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCashBackPaymentTermSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCashBackPaymentTermSave(System.Data.DataSet dsChanges, int ProductCategoryID, int CountryID, string strDealerCode) {
            // The order is dsChanges, ProductCategoryID, CountryID, strDealerCode. Keeping the
            // DataSet first matches the signature that Invoke maps by position.
            object[] results = this.Invoke("ProductCategoryCashBackPaymentTermSave", new object[] {
                        dsChanges,
                        ProductCategoryID,
                        CountryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCashBackPaymentTermSaveAsync(System.Data.DataSet dsChanges, int ProductCategoryID, int CountryID, string strDealerCode) {
            this.ProductCategoryCashBackPaymentTermSaveAsync(dsChanges, ProductCategoryID, CountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCashBackPaymentTermSaveAsync(System.Data.DataSet dsChanges, int ProductCategoryID, int CountryID, string strDealerCode, object userState) {
            // Follows the same one-time delegate creation as the other operations, stored per
            // operation.
            if ((this.ProductCategoryCashBackPaymentTermSaveOperationCompleted == null)) {
                this.ProductCategoryCashBackPaymentTermSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCashBackPaymentTermSaveOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCashBackPaymentTermSave", new object[] {
                        dsChanges,
                        ProductCategoryID,
                        CountryID,
                        strDealerCode}, this.ProductCategoryCashBackPaymentTermSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Only raises ProductCategoryCashBackPaymentTermSaveCompleted when it has subscribers,
        /// passing the proxy as sender.
        /// </summary>
        private void OnProductCategoryCashBackPaymentTermSaveOperationCompleted(object arg) {
            if ((this.ProductCategoryCashBackPaymentTermSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCashBackPaymentTermSaveCompleted(this, new ProductCategoryCashBackPaymentTermSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Commission search keyed by CountryID, SupplierID, ProductCategoryID and an
        /// EffectiveDate. The DateTime is serialized as an XML dateTime, so its Kind decides
        /// whether a time-zone offset is written: a Utc value carries Z, a Local value carries the
        /// local offset, and an Unspecified value carries none.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionSearch(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode) {
            // Five elements in signature order. The list and info calls below take exactly the
            // same parameters but are separate service operations with their own names.
            object[] results = this.Invoke("ProductCategoryCommissionSearch", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionSearchAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode) {
            this.ProductCategoryCommissionSearchAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionSearchAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            if ((this.ProductCategoryCommissionSearchOperationCompleted == null)) {
                this.ProductCategoryCommissionSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionSearchOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionSearch", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        strDealerCode}, this.ProductCategoryCommissionSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// The delivered event arguments carry the same Results, Error, Cancelled and UserState
        /// that InvokeAsync reported, and nothing is added or removed on the way.
        /// </summary>
        private void OnProductCategoryCommissionSearchOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionSearchCompleted(this, new ProductCategoryCommissionSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same parameters as the commission search but invokes the
        /// ProductCategoryCommissionList operation. The two calls differ only in the operation name
        /// sent, so any difference in their replies comes from the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionList(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCommissionList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode) {
            this.ProductCategoryCommissionListAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            // Keeps its own delegate field, so a pending commission list and a pending commission
            // search complete through different handlers and events.
            if ((this.ProductCategoryCommissionListOperationCompleted == null)) {
                this.ProductCategoryCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionListOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        strDealerCode}, this.ProductCategoryCommissionListOperationCompleted, userState);
        }
        
        private void OnProductCategoryCommissionListOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionListCompleted(this, new ProductCategoryCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Third call with the commission search's parameters, bound to the
        /// ProductCategoryCommissionInfo operation and returning its DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionInfo(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCommissionInfo", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionInfoAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode) {
            this.ProductCategoryCommissionInfoAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionInfoAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            // The callback field for the info call is filled on the first asynchronous request and
            // reused afterwards.
            if ((this.ProductCategoryCommissionInfoOperationCompleted == null)) {
                this.ProductCategoryCommissionInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionInfoOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionInfo", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        strDealerCode}, this.ProductCategoryCommissionInfoOperationCompleted, userState);
        }
        
        private void OnProductCategoryCommissionInfoOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionInfoCompleted(this, new ProductCategoryCommissionInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches commission data for synchronizing. Besides ProductCategoryID and EffectiveDate,
        /// it sends a second dealer code, SearchingDealerCode, next to the usual strDealerCode,
        /// plus two flags, FirstCommissionStructure and Latest, which travel as XML booleans.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionForSynchronizing(int ProductCategoryID, string SearchingDealerCode, bool FirstCommissionStructure, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // Six elements in signature order. SearchingDealerCode and strDealerCode are both
            // strings, so swapping them would compile and send each under the other's element
            // name.
            object[] results = this.Invoke("ProductCategoryCommissionForSynchronizing", new object[] {
                        ProductCategoryID,
                        SearchingDealerCode,
                        FirstCommissionStructure,
                        EffectiveDate,
                        Latest,
                        strDealerCode});
            // As in every DataSet call here, element 0 of the reply is the only value read.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionForSynchronizingAsync(int ProductCategoryID, string SearchingDealerCode, bool FirstCommissionStructure, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // Forwards all six values with a null userState.
            this.ProductCategoryCommissionForSynchronizingAsync(ProductCategoryID, SearchingDealerCode, FirstCommissionStructure, EffectiveDate, Latest, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionForSynchronizingAsync(int ProductCategoryID, string SearchingDealerCode, bool FirstCommissionStructure, System.DateTime EffectiveDate, bool Latest, string strDealerCode, object userState) {
            // The delegate is created once for the synchronizing operation, and all its
            // asynchronous calls share it.
            if ((this.ProductCategoryCommissionForSynchronizingOperationCompleted == null)) {
                this.ProductCategoryCommissionForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionForSynchronizingOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionForSynchronizing", new object[] {
                        ProductCategoryID,
                        SearchingDealerCode,
                        FirstCommissionStructure,
                        EffectiveDate,
                        Latest,
                        strDealerCode}, this.ProductCategoryCommissionForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the synchronizing call is raised only when
        /// ProductCategoryCommissionForSynchronizingCompleted has subscribers.
        /// </summary>
        private void OnProductCategoryCommissionForSynchronizingOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionForSynchronizingCompleted(this, new ProductCategoryCommissionForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists commissions for one ProductCategoryID, sending only that id and strDealerCode,
        /// with no country, supplier or date argument.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionListForCategory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionListForCategory(int ProductCategoryID, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCommissionListForCategory", new object[] {
                        ProductCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionListForCategoryAsync(int ProductCategoryID, string strDealerCode) {
            this.ProductCategoryCommissionListForCategoryAsync(ProductCategoryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionListForCategoryAsync(int ProductCategoryID, string strDealerCode, object userState) {
            // Callback kept in its own field so this list completes independently of the other
            // commission calls.
            if ((this.ProductCategoryCommissionListForCategoryOperationCompleted == null)) {
                this.ProductCategoryCommissionListForCategoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionListForCategoryOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionListForCategory", new object[] {
                        ProductCategoryID,
                        strDealerCode}, this.ProductCategoryCommissionListForCategoryOperationCompleted, userState);
        }
        
        private void OnProductCategoryCommissionListForCategoryOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionListForCategoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionListForCategoryCompleted(this, new ProductCategoryCommissionListForCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists the elements of one commission, identified by ProductCategoryCommissionID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionElementList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionElementList(int ProductCategoryCommissionID, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCommissionElementList", new object[] {
                        ProductCategoryCommissionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionElementListAsync(int ProductCategoryCommissionID, string strDealerCode) {
            this.ProductCategoryCommissionElementListAsync(ProductCategoryCommissionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionElementListAsync(int ProductCategoryCommissionID, string strDealerCode, object userState) {
            // The delegate is made on first use and reused for every later asynchronous element
            // list.
            if ((this.ProductCategoryCommissionElementListOperationCompleted == null)) {
                this.ProductCategoryCommissionElementListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionElementListOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionElementList", new object[] {
                        ProductCategoryCommissionID,
                        strDealerCode}, this.ProductCategoryCommissionElementListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the reply into ProductCategoryCommissionElementListCompletedEventArgs only when
        /// someone is listening.
        /// </summary>
        private void OnProductCategoryCommissionElementListOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionElementListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionElementListCompleted(this, new ProductCategoryCommissionElementListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Looks up elements by a single ProductCategoryCommissionElementID and still returns the
        /// reply as a DataSet, not a single row object.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionElementListForID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionElementListForID(int ProductCategoryCommissionElementID, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCommissionElementListForID", new object[] {
                        ProductCategoryCommissionElementID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionElementListForIDAsync(int ProductCategoryCommissionElementID, string strDealerCode) {
            this.ProductCategoryCommissionElementListForIDAsync(ProductCategoryCommissionElementID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionElementListForIDAsync(int ProductCategoryCommissionElementID, string strDealerCode, object userState) {
            if ((this.ProductCategoryCommissionElementListForIDOperationCompleted == null)) {
                this.ProductCategoryCommissionElementListForIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionElementListForIDOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCommissionElementListForID", new object[] {
                        ProductCategoryCommissionElementID,
                        strDealerCode}, this.ProductCategoryCommissionElementListForIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for the by-id lookup, which forwards the generic completion values unchanged.
        /// </summary>
        private void OnProductCategoryCommissionElementListForIDOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionElementListForIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionElementListForIDCompleted(this, new ProductCategoryCommissionElementListForIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Saves commission changes and returns the service's bool, taking the same parameters as
        /// ProductCategorySave.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductCategoryCommissionSave(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("ProductCategoryCommissionSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // As in ProductCategorySave, a null element here would throw NullReferenceException
            // when unboxed to bool.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductCategoryCommissionSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCategoryCommissionSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The callback is created once and stored in
            // ProductCategoryCommissionSaveOperationCompleted, which the InvokeAsync call below
            // passes along with userState.
            if ((this.ProductCategoryCommissionSaveOperationCompleted == null)) {
                this.ProductCategoryCommissionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionSaveOperationCompleted);
            }
            // Sends dsChanges and strDealerCode in signature order, and completion is reported
            // through the delegate set just above.
            this.InvokeAsync("ProductCategoryCommissionSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductCategoryCommissionSaveOperationCompleted, userState);
        }
    }
}
