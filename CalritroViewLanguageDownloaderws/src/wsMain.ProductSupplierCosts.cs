/*
 * Wraps remote SOAP operations on product, supplier, cost, commission and price protection data in
 * a client proxy, offering each operation as a blocking call and as an event-based asynchronous
 * call. Blocking methods pass their arguments in declared order to Invoke, which sends the request
 * and returns the response values; element zero is then cast to a DataSet or a bool. Asynchronous
 * methods create one SendOrPostCallback per operation on first use, keep it in a field of the
 * proxy, and pass it to InvokeAsync together with an optional caller state object. When a call
 * ends, that callback repackages the InvokeCompletedEventArgs as an operation-specific completed
 * event, raised only if a handler is attached. Every request carries the dealer code string as its
 * last parameter.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public void ListProductwithProductSupplierAsync(int CountryID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string strDealerCode, object userState) {
            // The completion callback is built on the first asynchronous call and reused by every
            // later call of this operation on the same proxy instance, so repeated calls do not
            // create new delegates.
            if ((this.ListProductwithProductSupplierOperationCompleted == null)) {
                // The delegate points at the private handler below, which is the only place the
                // completed event for this operation is raised.
                this.ListProductwithProductSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductwithProductSupplierOperationCompleted);
            }
            // InvokeAsync returns at once and finds the operation by this name string, which must
            // keep matching the name of the proxy method carrying the SOAP attribute. The six
            // values must stay in the order of that method's parameters, because they are
            // serialized by position into the wrapped request element. A non-null userState must
            // differ from that of any call still pending on this proxy, or InvokeAsync throws.
            this.InvokeAsync("ListProductwithProductSupplier", new object[] {
                        CountryID,
                        SupplierID,
                        DepartmentID,
                        ProductCategoryID,
                        Active,
                        strDealerCode}, this.ListProductwithProductSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous call ends, on the synchronization context captured when the
        /// call started (for example a UI thread), so handlers can touch that thread's objects
        /// without marshalling.
        /// </summary>
        private void OnListProductwithProductSupplierOperationCompleted(object arg) {
            // With no handler attached, the outcome of the call is dropped, including any error,
            // and nothing is thrown.
            if ((this.ListProductwithProductSupplierCompleted != null)) {
                // The base class always hands this callback an InvokeCompletedEventArgs, so the
                // cast holds for any call started through InvokeAsync with this delegate.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState pass through unchanged, so a failed or
                // cancelled call still raises the event; handlers should check Error and Cancelled
                // before reading the result.
                this.ListProductwithProductSupplierCompleted(this, new ListProductwithProductSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListSuppliersWithSuppliedProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListSuppliersWithSuppliedProduct(int CountryID, int ProductID, int SupplierTypeID, bool Active, string strDealerCode) {
            // Invoke blocks until the response arrives or the proxy timeout expires. A SOAP fault
            // from the server is thrown as a SoapException and a transport failure as a
            // WebException, rather than being returned. The name string must match this method's
            // name, because Invoke reads the SOAP attribute from the proxy method of that name.
            object[] results = this.Invoke("ListSuppliersWithSuppliedProduct", new object[] {
                        CountryID,
                        ProductID,
                        SupplierTypeID,
                        Active,
                        strDealerCode});
            // Element zero of the results array is the operation's return value; casting a null
            // reference to DataSet gives null, so callers get null rather than an empty set if the
            // response has no result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListSuppliersWithSuppliedProductAsync(int CountryID, int ProductID, int SupplierTypeID, bool Active, string strDealerCode) {
            // Passes a null user state, so the completions of overlapping calls made through this
            // overload cannot be told apart by UserState.
            this.ListSuppliersWithSuppliedProductAsync(CountryID, ProductID, SupplierTypeID, Active, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListSuppliersWithSuppliedProductAsync(int CountryID, int ProductID, int SupplierTypeID, bool Active, string strDealerCode, object userState) {
            // Lazily creates the shared completion delegate for this operation; later calls reuse
            // the one stored in the field.
            if ((this.ListSuppliersWithSuppliedProductOperationCompleted == null)) {
                this.ListSuppliersWithSuppliedProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListSuppliersWithSuppliedProductOperationCompleted);
            }
            // Same five values, in the same order, as the blocking version; the completed event
            // receives the DataSet through its Results array rather than as a return value.
            this.InvokeAsync("ListSuppliersWithSuppliedProduct", new object[] {
                        CountryID,
                        ProductID,
                        SupplierTypeID,
                        Active,
                        strDealerCode}, this.ListSuppliersWithSuppliedProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised on the captured synchronization context once the call ends, succeeds, fails or is
        /// cancelled.
        /// </summary>
        private void OnListSuppliersWithSuppliedProductOperationCompleted(object arg) {
            // Skipping the raise when nobody subscribed means an exception from a failed call is
            // never surfaced for this operation.
            if ((this.ListSuppliersWithSuppliedProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The user state given to the asynchronous call comes back here as UserState,
                // which lets a handler match this completion to its request when several are
                // outstanding.
                this.ListSuppliersWithSuppliedProductCompleted(this, new ListSuppliersWithSuppliedProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionBySupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCommissionBySupplierList(int iSupplierID, int iProductID, string strDealerCode) {
            // The supplier ID goes first and the product ID second; with supplier 12 and product
            // 40 the request holds 12 in the iSupplierID element and 40 in the iProductID element,
            // and swapping the arguments swaps those elements.
            object[] results = this.Invoke("ProductCommissionBySupplierList", new object[] {
                        iSupplierID,
                        iProductID,
                        strDealerCode});
            // A null response value yields a null DataSet here rather than an exception.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCommissionBySupplierListAsync(int iSupplierID, int iProductID, string strDealerCode) {
            // Without a user state, this call cannot be cancelled or identified separately from
            // other pending calls of this operation that also passed null.
            this.ProductCommissionBySupplierListAsync(iSupplierID, iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCommissionBySupplierListAsync(int iSupplierID, int iProductID, string strDealerCode, object userState) {
            // The callback is stored once and then reused; replacing it would redirect every later
            // completion of this operation.
            if ((this.ProductCommissionBySupplierListOperationCompleted == null)) {
                this.ProductCommissionBySupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCommissionBySupplierListOperationCompleted);
            }
            // The argument order matches the blocking method, supplier before product, so both
            // paths send the same request for the same inputs.
            this.InvokeAsync("ProductCommissionBySupplierList", new object[] {
                        iSupplierID,
                        iProductID,
                        strDealerCode}, this.ProductCommissionBySupplierListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the base class completion data into the operation-specific event arguments
        /// type.
        /// </summary>
        private void OnProductCommissionBySupplierListOperationCompleted(object arg) {
            if ((this.ProductCommissionBySupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event is raised synchronously within this callback, so a slow handler delays
                // whatever else is queued on the captured context.
                this.ProductCommissionBySupplierListCompleted(this, new ProductCommissionBySupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SuppliersProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SuppliersProductList(int iSupplierID, int iProductID, string strDealerCode) {
            // Uses the same three-parameter shape as the commission list call, supplier then
            // product then dealer code, but names a different operation, so the two calls cannot
            // be swapped just by changing the name string.
            object[] results = this.Invoke("SuppliersProductList", new object[] {
                        iSupplierID,
                        iProductID,
                        strDealerCode});
            // The DataSet is deserialized from the response XML, so it is a new object owned by
            // the caller and not shared with the proxy.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SuppliersProductListAsync(int iSupplierID, int iProductID, string strDealerCode) {
            // Forwards to the overload that takes a user state, passing null.
            this.SuppliersProductListAsync(iSupplierID, iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SuppliersProductListAsync(int iSupplierID, int iProductID, string strDealerCode, object userState) {
            // The null check keeps a single delegate per proxy instance for this operation.
            if ((this.SuppliersProductListOperationCompleted == null)) {
                this.SuppliersProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSuppliersProductListOperationCompleted);
            }
            // Starts the request without blocking; any exception from the call itself surfaces
            // later as Error in the completed event rather than here.
            this.InvokeAsync("SuppliersProductList", new object[] {
                        iSupplierID,
                        iProductID,
                        strDealerCode}, this.SuppliersProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called by the base class through the stored SendOrPostCallback when the pending
        /// SuppliersProductList call finishes.
        /// </summary>
        private void OnSuppliersProductListOperationCompleted(object arg) {
            if ((this.SuppliersProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers read the DataSet through the event arguments only after checking that
                // Error is null and Cancelled is false.
                this.SuppliersProductListCompleted(this, new SuppliersProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListActiveProductSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListActiveProductSupplier(int iSupplierID, int iProductID, string strDealerCode) {
            // Sends supplier ID, product ID and dealer code, in that order, and blocks for the
            // reply; SOAP faults arrive as thrown exceptions.
            object[] results = this.Invoke("ListActiveProductSupplier", new object[] {
                        iSupplierID,
                        iProductID,
                        strDealerCode});
            // Returns whatever DataSet the response deserialized to, or null if the response held
            // no value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListActiveProductSupplierAsync(int iSupplierID, int iProductID, string strDealerCode) {
            // A null user state is passed on, so the completed event will report UserState as
            // null.
            this.ListActiveProductSupplierAsync(iSupplierID, iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListActiveProductSupplierAsync(int iSupplierID, int iProductID, string strDealerCode, object userState) {
            // Built on first use and kept for later asynchronous calls of this operation on this
            // proxy.
            if ((this.ListActiveProductSupplierOperationCompleted == null)) {
                this.ListActiveProductSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListActiveProductSupplierOperationCompleted);
            }
            // The three values follow the blocking method's parameter order, since the request is
            // built by position.
            this.InvokeAsync("ListActiveProductSupplier", new object[] {
                        iSupplierID,
                        iProductID,
                        strDealerCode}, this.ListActiveProductSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured when the call began, once the response, an error or a
        /// cancellation is known.
        /// </summary>
        private void OnListActiveProductSupplierOperationCompleted(object arg) {
            if ((this.ListActiveProductSupplierCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the four completion values through unchanged into the operation-specific
                // event arguments.
                this.ListActiveProductSupplierCompleted(this, new ListActiveProductSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCostForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierCostForSynchronizing(int iProductSupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // EffectiveDate is written by the XML serializer as an xsd:dateTime, so its Kind
            // decides whether a local offset, a UTC marker or no zone is sent; the same clock time
            // in different Kinds can reach the server as different instants.
            object[] results = this.Invoke("ProductSupplierCostForSynchronizing", new object[] {
                        iProductSupplierID,
                        EffectiveDate,
                        Latest,
                        strDealerCode});
            // The first response value is cast to DataSet; a null value gives a null result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierCostForSynchronizingAsync(int iProductSupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // Forwards all four values and a null user state to the full overload.
            this.ProductSupplierCostForSynchronizingAsync(iProductSupplierID, EffectiveDate, Latest, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierCostForSynchronizingAsync(int iProductSupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode, object userState) {
            // Lazily creates the completion delegate so the async path allocates it only once per
            // proxy.
            if ((this.ProductSupplierCostForSynchronizingOperationCompleted == null)) {
                this.ProductSupplierCostForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCostForSynchronizingOperationCompleted);
            }
            // Keeps the order product supplier ID, effective date, Latest flag, dealer code;
            // changing it would serialize each value under the wrong request element.
            this.InvokeAsync("ProductSupplierCostForSynchronizing", new object[] {
                        iProductSupplierID,
                        EffectiveDate,
                        Latest,
                        strDealerCode}, this.ProductSupplierCostForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the stored callback when the asynchronous request completes in any way.
        /// </summary>
        private void OnProductSupplierCostForSynchronizingOperationCompleted(object arg) {
            if ((this.ProductSupplierCostForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw completion data so subscribers get the typed event arguments for
                // this operation.
                this.ProductSupplierCostForSynchronizingCompleted(this, new ProductSupplierCostForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCostListForID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierCostListForID(int iProductSupplierID, string strDealerCode) {
            // Takes only the product supplier ID and dealer code; the ID travels as an integer
            // element in the wrapped request.
            object[] results = this.Invoke("ProductSupplierCostListForID", new object[] {
                        iProductSupplierID,
                        strDealerCode});
            // Null in the response becomes a null DataSet rather than an empty one.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierCostListForIDAsync(int iProductSupplierID, string strDealerCode) {
            // Uses null for the user state, which leaves the call unidentified in its completed
            // event.
            this.ProductSupplierCostListForIDAsync(iProductSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierCostListForIDAsync(int iProductSupplierID, string strDealerCode, object userState) {
            // Creates the shared completion callback once; every later call of this operation
            // reuses it.
            if ((this.ProductSupplierCostListForIDOperationCompleted == null)) {
                this.ProductSupplierCostListForIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCostListForIDOperationCompleted);
            }
            // Two values in declared order, then the shared callback and the caller's state
            // object.
            this.InvokeAsync("ProductSupplierCostListForID", new object[] {
                        iProductSupplierID,
                        strDealerCode}, this.ProductSupplierCostListForIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured synchronization context when the request ends.
        /// </summary>
        private void OnProductSupplierCostListForIDOperationCompleted(object arg) {
            if ((this.ProductSupplierCostListForIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are forwarded so that handlers, not this method, decide how
                // to react to a failure.
                this.ProductSupplierCostListForIDCompleted(this, new ProductSupplierCostListForIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LatestSupplierProductCostList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LatestSupplierProductCostList(int iProductID, int iSupplierID, string strDealerCode) {
            // The product ID goes first and the supplier ID second, the reverse of the
            // supplier-based list calls above; with product 40 and supplier 12 the request holds
            // 40 in iProductID and 12 in iSupplierID.
            object[] results = this.Invoke("LatestSupplierProductCostList", new object[] {
                        iProductID,
                        iSupplierID,
                        strDealerCode});
            // Returns the deserialized DataSet, or null if the service returned none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LatestSupplierProductCostListAsync(int iProductID, int iSupplierID, string strDealerCode) {
            // Forwards with a null user state, keeping the product-first argument order.
            this.LatestSupplierProductCostListAsync(iProductID, iSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LatestSupplierProductCostListAsync(int iProductID, int iSupplierID, string strDealerCode, object userState) {
            // The delegate is created at most once per proxy instance and reused afterwards.
            if ((this.LatestSupplierProductCostListOperationCompleted == null)) {
                this.LatestSupplierProductCostListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLatestSupplierProductCostListOperationCompleted);
            }
            // Order must stay product, supplier, dealer code to match the blocking method's
            // parameters.
            this.InvokeAsync("LatestSupplierProductCostList", new object[] {
                        iProductID,
                        iSupplierID,
                        strDealerCode}, this.LatestSupplierProductCostListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the finish of an asynchronous LatestSupplierProductCostList call and raises its
        /// event only when a handler is attached.
        /// </summary>
        private void OnLatestSupplierProductCostListOperationCompleted(object arg) {
            if ((this.LatestSupplierProductCostListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The caller's user state comes back as UserState for matching this completion to
                // its request.
                this.LatestSupplierProductCostListCompleted(this, new LatestSupplierProductCostListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCostList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierCostList(int iProductID, int iCountryID, string strDealerCode) {
            // The second argument is a country ID, not a supplier ID, though it sits where the
            // supplier-based calls put their supplier.
            object[] results = this.Invoke("ProductSupplierCostList", new object[] {
                        iProductID,
                        iCountryID,
                        strDealerCode});
            // A null response value yields a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierCostListAsync(int iProductID, int iCountryID, string strDealerCode) {
            // A null user state is passed, so several concurrent calls through this overload share
            // the same UserState.
            this.ProductSupplierCostListAsync(iProductID, iCountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierCostListAsync(int iProductID, int iCountryID, string strDealerCode, object userState) {
            // Lazily creates and caches the completion delegate for this operation.
            if ((this.ProductSupplierCostListOperationCompleted == null)) {
                this.ProductSupplierCostListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCostListOperationCompleted);
            }
            // Product ID, country ID and dealer code, in declared order.
            this.InvokeAsync("ProductSupplierCostList", new object[] {
                        iProductID,
                        iCountryID,
                        strDealerCode}, this.ProductSupplierCostListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called through the cached callback on the synchronization context that was current when
        /// the call began.
        /// </summary>
        private void OnProductSupplierCostListOperationCompleted(object arg) {
            if ((this.ProductSupplierCostListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards results, error, cancellation flag and user state unchanged.
                this.ProductSupplierCostListCompleted(this, new ProductSupplierCostListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCostListForSetUp", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierCostListForSetUp(int iProductID, int iSupplierID, System.DateTime dtEffectiveDate, int bIsFuture, int iCheckExistance, string strDealerCode) {
            // bIsFuture and iCheckExistance are declared as int, so they are sent as integer
            // elements rather than as booleans, and the caller must supply the integer values the
            // service expects. dtEffectiveDate is serialized as xsd:dateTime, its Kind deciding
            // the time zone written.
            object[] results = this.Invoke("ProductSupplierCostListForSetUp", new object[] {
                        iProductID,
                        iSupplierID,
                        dtEffectiveDate,
                        bIsFuture,
                        iCheckExistance,
                        strDealerCode});
            // Casts the first response value to DataSet; null stays null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierCostListForSetUpAsync(int iProductID, int iSupplierID, System.DateTime dtEffectiveDate, int bIsFuture, int iCheckExistance, string strDealerCode) {
            // Forwards all six values unchanged with a null user state.
            this.ProductSupplierCostListForSetUpAsync(iProductID, iSupplierID, dtEffectiveDate, bIsFuture, iCheckExistance, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierCostListForSetUpAsync(int iProductID, int iSupplierID, System.DateTime dtEffectiveDate, int bIsFuture, int iCheckExistance, string strDealerCode, object userState) {
            // Creates the completion delegate only when none is stored yet.
            if ((this.ProductSupplierCostListForSetUpOperationCompleted == null)) {
                this.ProductSupplierCostListForSetUpOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCostListForSetUpOperationCompleted);
            }
            // The six values keep the blocking method's order; moving the two int parameters would
            // send each under the other's element without any compile error, since both are int.
            this.InvokeAsync("ProductSupplierCostListForSetUp", new object[] {
                        iProductID,
                        iSupplierID,
                        dtEffectiveDate,
                        bIsFuture,
                        iCheckExistance,
                        strDealerCode}, this.ProductSupplierCostListForSetUpOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous setup query finishes, on the captured context.
        /// </summary>
        private void OnProductSupplierCostListForSetUpOperationCompleted(object arg) {
            if ((this.ProductSupplierCostListForSetUpCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Packs the base class completion data into this operation's event arguments.
                this.ProductSupplierCostListForSetUpCompleted(this, new ProductSupplierCostListForSetUpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveProductSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveProductSupplier(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet's own XML serialization writes dsChanges into the request with its
            // schema and a diffgram, so row states and original values travel with the data. Rows
            // already accepted locally are sent as unchanged.
            object[] results = this.Invoke("SaveProductSupplier", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply is a separate, newly deserialized DataSet; dsChanges is not updated unless
            // the caller merges the returned set into it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveProductSupplierAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Passes a null user state to the full overload.
            this.SaveProductSupplierAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveProductSupplierAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Caches the completion delegate on the first asynchronous save.
            if ((this.SaveProductSupplierOperationCompleted == null)) {
                this.SaveProductSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveProductSupplierOperationCompleted);
            }
            // dsChanges is serialized when the request is sent, so changing the set before the
            // send happens can change what goes over the wire.
            this.InvokeAsync("SaveProductSupplier", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveProductSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous save finishes; a failed save reaches handlers only through
        /// Error.
        /// </summary>
        private void OnSaveProductSupplierOperationCompleted(object arg) {
            if ((this.SaveProductSupplierCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet is available to handlers through Results, wrapped by the
                // typed event arguments.
                this.SaveProductSupplierCompleted(this, new SaveProductSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCostSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductSupplierCostSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends the changed DataSet and dealer code and waits for a boolean reply.
            object[] results = this.Invoke("ProductSupplierCostSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The cast unboxes, so element zero of the results has to hold a boolean value for
            // this line to succeed.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierCostSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null user state.
            this.ProductSupplierCostSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierCostSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The completion delegate for this save is created once and reused.
            if ((this.ProductSupplierCostSaveOperationCompleted == null)) {
                this.ProductSupplierCostSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCostSaveOperationCompleted);
            }
            // Starts the save without waiting; its boolean outcome arrives in the completed event.
            this.InvokeAsync("ProductSupplierCostSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductSupplierCostSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised on the captured context when the asynchronous save completes.
        /// </summary>
        private void OnProductSupplierCostSaveOperationCompleted(object arg) {
            if ((this.ProductSupplierCostSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers must check Error first, since a failed call carries no usable boolean.
                this.ProductSupplierCostSaveCompleted(this, new ProductSupplierCostSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierCostSaveBySyncronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductSupplierCostSaveBySyncronizing(System.Data.DataSet dsChanges, string strDealerCode) {
            // Same request shape as ProductSupplierCostSave but a different operation name, so the
            // server routes it to a separate method; the string must match this method's name
            // exactly, including its spelling.
            object[] results = this.Invoke("ProductSupplierCostSaveBySyncronizing", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxes the first response value to bool.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierCostSaveBySyncronizingAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Passes null as the user state.
            this.ProductSupplierCostSaveBySyncronizingAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierCostSaveBySyncronizingAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the cached callback on first use.
            if ((this.ProductSupplierCostSaveBySyncronizingOperationCompleted == null)) {
                this.ProductSupplierCostSaveBySyncronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierCostSaveBySyncronizingOperationCompleted);
            }
            // DataSet and dealer code in declared order, then the callback and user state.
            this.InvokeAsync("ProductSupplierCostSaveBySyncronizing", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductSupplierCostSaveBySyncronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles completion of the asynchronous synchronizing save.
        /// </summary>
        private void OnProductSupplierCostSaveBySyncronizingOperationCompleted(object arg) {
            if ((this.ProductSupplierCostSaveBySyncronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards completion data unchanged to subscribers.
                this.ProductSupplierCostSaveBySyncronizingCompleted(this, new ProductSupplierCostSaveBySyncronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductSupplierSave(System.Data.DataSet dsChanges, bool bNewSupplier, int iSupplierID, string strDealerCode) {
            // bNewSupplier and iSupplierID are sent as separate elements next to the DataSet, in
            // this order, between the changes and the dealer code.
            object[] results = this.Invoke("ProductSupplierSave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        iSupplierID,
                        strDealerCode});
            // Unboxes the first response value to bool.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierSaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, int iSupplierID, string strDealerCode) {
            // Forwards all four values with a null user state.
            this.ProductSupplierSaveAsync(dsChanges, bNewSupplier, iSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSupplierSaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, int iSupplierID, string strDealerCode, object userState) {
            // The delegate is built once and reused for every later asynchronous call.
            if ((this.ProductSupplierSaveOperationCompleted == null)) {
                this.ProductSupplierSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierSaveOperationCompleted);
            }
            // Four values in the blocking method's order; the call returns before the server
            // answers.
            this.InvokeAsync("ProductSupplierSave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        iSupplierID,
                        strDealerCode}, this.ProductSupplierSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context when the asynchronous product supplier save ends.
        /// </summary>
        private void OnProductSupplierSaveOperationCompleted(object arg) {
            if ((this.ProductSupplierSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the outcome, error and user state through unchanged.
                this.ProductSupplierSaveCompleted(this, new ProductSupplierSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceProtectionListForID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceProtectionListForID(int iProductSupplierID, string strDealerCode) {
            // Takes a product supplier ID, like ProductSupplierCostListForID, but names a separate
            // operation.
            object[] results = this.Invoke("ProductPriceProtectionListForID", new object[] {
                        iProductSupplierID,
                        strDealerCode});
            // Returns the deserialized DataSet, or null if none came back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceProtectionListForIDAsync(int iProductSupplierID, string strDealerCode) {
            // Forwards with a null user state.
            this.ProductPriceProtectionListForIDAsync(iProductSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductPriceProtectionListForIDAsync(int iProductSupplierID, string strDealerCode, object userState) {
            // Caches the completion delegate for later calls.
            if ((this.ProductPriceProtectionListForIDOperationCompleted == null)) {
                this.ProductPriceProtectionListForIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceProtectionListForIDOperationCompleted);
            }
            // Two values in declared order, then the shared callback and the caller's state.
            this.InvokeAsync("ProductPriceProtectionListForID", new object[] {
                        iProductSupplierID,
                        strDealerCode}, this.ProductPriceProtectionListForIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called when the asynchronous price protection query finishes.
        /// </summary>
        private void OnProductPriceProtectionListForIDOperationCompleted(object arg) {
            if ((this.ProductPriceProtectionListForIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed completed event with the forwarded completion data.
                this.ProductPriceProtectionListForIDCompleted(this, new ProductPriceProtectionListForIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
