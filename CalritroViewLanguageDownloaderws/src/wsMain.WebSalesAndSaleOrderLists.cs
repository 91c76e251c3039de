/*
 * Client-side SOAP proxy methods that send sale-order, web-sale and identity-check requests to a
 * remote XML web service and hand back what it returns. Most operations come in three forms: a
 * blocking call that passes its arguments to the base class Invoke and casts the first element of
 * the returned array, an async overload that forwards a null user state, and an async overload
 * that creates a SendOrPostCallback on first use and starts InvokeAsync with it. When an async
 * request finishes, the matching private On...Completed handler gets the InvokeCompletedEventArgs
 * and, only if someone has subscribed, raises the public Completed event with the results, error,
 * cancel flag and user state. The callback field and event for each operation are shared by all
 * calls on the same instance. Every request sends a dealer code as its last argument.
 */
namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/IdentityCheckResultInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void IdentityCheckResultInsert(System.Data.DataSet ds, string strDealerCode) {
            // Invoke finds the web method by this name through reflection on the proxy type, so
            // the string must match the C# method name that carries the
            // SoapDocumentMethodAttribute. The array order must match the parameter list, because
            // values are serialized by position into the wrapped request element. The method
            // returns nothing, so the result array is ignored. A SOAP fault from the server shows
            // up here as a thrown SoapException, not as a return value.
            this.Invoke("IdentityCheckResultInsert", new object[] {
                        ds,
                        strDealerCode});
        }
        
        /// <remarks/>
        public void IdentityCheckResultInsertAsync(System.Data.DataSet ds, string strDealerCode) {
            // Passing null as the user state means overlapping inserts can't be told apart in the
            // completed event, and there is no token to hand to CancelAsync. Use the overload that
            // takes userState when several inserts may be pending at once.
            this.IdentityCheckResultInsertAsync(ds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void IdentityCheckResultInsertAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // The callback is built on the first async insert and kept in the field. Every later
            // async insert on this instance reuses the same delegate.
            if ((this.IdentityCheckResultInsertOperationCompleted == null)) {
                // The delegate targets the private handler below. InvokeAsync posts it through the
                // synchronization context captured at call time, so in a UI app the handler runs
                // on the thread that started the request.
                this.IdentityCheckResultInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnIdentityCheckResultInsertOperationCompleted);
            }
            // This returns at once while the request runs in the background. Failures of the
            // request itself reach the caller through the completed event rather than being thrown
            // here.
            this.InvokeAsync("IdentityCheckResultInsert", new object[] {
                        ds,
                        strDealerCode}, this.IdentityCheckResultInsertOperationCompleted, userState);
        }

        /// <summary>
        /// The base class passes InvokeCompletedEventArgs typed as object, which is why the
        /// argument is cast before use.
        /// </summary>
        private void OnIdentityCheckResultInsertOperationCompleted(object arg) {
            // With no subscriber, the outcome is dropped without notice, and that includes any
            // server error.
            if ((this.IdentityCheckResultInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The operation has no return value, so the plain AsyncCompletedEventArgs is used
                // and invokeArgs.Results is not forwarded. Only the error, the cancel flag and the
                // user state reach listeners.
                this.IdentityCheckResultInsertCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderValidateForDuplicateData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderValidateForDuplicateData(System.Data.DataSet ds, int SaleOrderID, int customerID, string strDealerCode) {
            // Four values go out in this order: the DataSet, the sale order id, the customer id
            // and the dealer code. The DataSet is serialized as XML together with its schema, so
            // table and column definitions travel with the rows.
            object[] results = this.Invoke("SaleOrderValidateForDuplicateData", new object[] {
                        ds,
                        SaleOrderID,
                        customerID,
                        strDealerCode});
            // The service's return value sits at index 0 of the results array. Casting to DataSet
            // yields null, not an exception, if the reply carries no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderValidateForDuplicateDataAsync(System.Data.DataSet ds, int SaleOrderID, int customerID, string strDealerCode) {
            // Forwards with a null user state to the overload below, which does the actual work.
            this.SaleOrderValidateForDuplicateDataAsync(ds, SaleOrderID, customerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderValidateForDuplicateDataAsync(System.Data.DataSet ds, int SaleOrderID, int customerID, string strDealerCode, object userState) {
            // The completion delegate is created once per instance and then reused by every later
            // validation request.
            if ((this.SaleOrderValidateForDuplicateDataOperationCompleted == null)) {
                this.SaleOrderValidateForDuplicateDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderValidateForDuplicateDataOperationCompleted);
            }
            // The argument order here must stay identical to the synchronous call, because both
            // resolve to the same web method description.
            this.InvokeAsync("SaleOrderValidateForDuplicateData", new object[] {
                        ds,
                        SaleOrderID,
                        customerID,
                        strDealerCode}, this.SaleOrderValidateForDuplicateDataOperationCompleted, userState);
        }

        /// <summary>
        /// This runs on the captured synchronization context once the duplicate-data check has
        /// finished or failed.
        /// </summary>
        private void OnSaleOrderValidateForDuplicateDataOperationCompleted(object arg) {
            if ((this.SaleOrderValidateForDuplicateDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Unlike the void insert, this forwards invokeArgs.Results, so the DataSet the
                // service returned travels inside the custom event args. Listeners should check
                // Error first, because a failed call has no usable result.
                this.SaleOrderValidateForDuplicateDataCompleted(this, new SaleOrderValidateForDuplicateDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderURUCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderURUCheck(System.Data.DataSet ds, int SaleOrderID, int ChannelID, decimal SaleValue, string strDealerCode) {
            // SaleValue is a decimal and is written as xsd:decimal, so the exact amount reaches
            // the service without binary floating-point rounding. For example, 19.99 arrives as
            // 19.99, not as a nearby double. ChannelID goes between the sale order id and the
            // value.
            object[] results = this.Invoke("SaleOrderURUCheck", new object[] {
                        ds,
                        SaleOrderID,
                        ChannelID,
                        SaleValue,
                        strDealerCode});
            // The reply DataSet is taken from position 0. A missing element gives null here, so
            // callers must check for null before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderURUCheckAsync(System.Data.DataSet ds, int SaleOrderID, int ChannelID, decimal SaleValue, string strDealerCode) {
            // A null user state is fine when only one check is in flight at a time.
            this.SaleOrderURUCheckAsync(ds, SaleOrderID, ChannelID, SaleValue, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderURUCheckAsync(System.Data.DataSet ds, int SaleOrderID, int ChannelID, decimal SaleValue, string strDealerCode, object userState) {
            // The callback is created lazily, so an instance that never calls this async form
            // never allocates it.
            if ((this.SaleOrderURUCheckOperationCompleted == null)) {
                this.SaleOrderURUCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderURUCheckOperationCompleted);
            }
            // Same five arguments in the same order as the blocking call: DataSet, sale order id,
            // channel id, sale value and dealer code.
            this.InvokeAsync("SaleOrderURUCheck", new object[] {
                        ds,
                        SaleOrderID,
                        ChannelID,
                        SaleValue,
                        strDealerCode}, this.SaleOrderURUCheckOperationCompleted, userState);
        }

        /// <summary>
        /// This turns the base-class completion into the typed SaleOrderURUCheckCompleted event.
        /// </summary>
        private void OnSaleOrderURUCheckOperationCompleted(object arg) {
            if ((this.SaleOrderURUCheckCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The results array is passed through whole, so the returned DataSet stays at
                // index 0 inside the event args.
                this.SaleOrderURUCheckCompleted(this, new SaleOrderURUCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChangeSaleEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ChangeSaleEmployee(int SaleOrderID, int SaleEmployeeID, int UpdatedEmployeeID, string DealerCode) {
            // Both the newly assigned sale employee id and the id of the employee making the
            // change are sent. Under the wrapped parameter style, each parameter name becomes an
            // XML element name, so renaming a parameter here changes the request the service
            // receives.
            object[] results = this.Invoke("ChangeSaleEmployee", new object[] {
                        SaleOrderID,
                        SaleEmployeeID,
                        UpdatedEmployeeID,
                        DealerCode});
            // Unboxing results[0] to bool throws a NullReferenceException if the reply holds no
            // value. The DataSet casts elsewhere in this class yield null in that case instead.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ChangeSaleEmployeeAsync(int SaleOrderID, int SaleEmployeeID, int UpdatedEmployeeID, string DealerCode) {
            // Forwards with a null user state to the overload that takes one.
            this.ChangeSaleEmployeeAsync(SaleOrderID, SaleEmployeeID, UpdatedEmployeeID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ChangeSaleEmployeeAsync(int SaleOrderID, int SaleEmployeeID, int UpdatedEmployeeID, string DealerCode, object userState) {
            // The shared callback field is filled on the first async employee change and kept for
            // the life of the proxy.
            if ((this.ChangeSaleEmployeeOperationCompleted == null)) {
                this.ChangeSaleEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnChangeSaleEmployeeOperationCompleted);
            }
            // The four arguments keep the blocking call's order: sale order, new sale employee,
            // updating employee, dealer code.
            this.InvokeAsync("ChangeSaleEmployee", new object[] {
                        SaleOrderID,
                        SaleEmployeeID,
                        UpdatedEmployeeID,
                        DealerCode}, this.ChangeSaleEmployeeOperationCompleted, userState);
        }

        /// <summary>
        /// This runs once the employee change request completes, whether it succeeded, failed or
        /// was cancelled.
        /// </summary>
        private void OnChangeSaleEmployeeOperationCompleted(object arg) {
            if ((this.ChangeSaleEmployeeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The boolean result is carried inside invokeArgs.Results. It is forwarded as-is
                // to the typed event args along with the error and cancel state.
                this.ChangeSaleEmployeeCompleted(this, new ChangeSaleEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChangeSaleAdmin", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ChangeSaleAdmin(int SaleOrderID, int SaleAdminEmployeeID, string DealerCode) {
            // Only three values are sent: the sale order id, the new admin employee id and the
            // dealer code. Unlike ChangeSaleEmployee, no id for the employee making the change is
            // passed.
            object[] results = this.Invoke("ChangeSaleAdmin", new object[] {
                        SaleOrderID,
                        SaleAdminEmployeeID,
                        DealerCode});
            // As with ChangeSaleEmployee, a missing return value makes this unboxing cast throw
            // instead of returning false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ChangeSaleAdminAsync(int SaleOrderID, int SaleAdminEmployeeID, string DealerCode) {
            // Forwards with a null user state.
            this.ChangeSaleAdminAsync(SaleOrderID, SaleAdminEmployeeID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ChangeSaleAdminAsync(int SaleOrderID, int SaleAdminEmployeeID, string DealerCode, object userState) {
            // The callback is built on the first call and reused by later ones on this instance.
            if ((this.ChangeSaleAdminOperationCompleted == null)) {
                this.ChangeSaleAdminOperationCompleted = new System.Threading.SendOrPostCallback(this.OnChangeSaleAdminOperationCompleted);
            }
            // Same argument order as the blocking ChangeSaleAdmin call.
            this.InvokeAsync("ChangeSaleAdmin", new object[] {
                        SaleOrderID,
                        SaleAdminEmployeeID,
                        DealerCode}, this.ChangeSaleAdminOperationCompleted, userState);
        }

        /// <summary>
        /// This converts the base-class completion into the ChangeSaleAdminCompleted event, and
        /// only when that event has subscribers.
        /// </summary>
        private void OnChangeSaleAdminOperationCompleted(object arg) {
            if ((this.ChangeSaleAdminCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The boolean reply stays in the results array that is forwarded to the event
                // args.
                this.ChangeSaleAdminCompleted(this, new ChangeSaleAdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WebSaleImportDetailsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WebSaleImportDetailsList(int id, string strDealerCode) {
            // This takes a single integer id plus the dealer code, and no DataSet goes up in the
            // request. Whatever the id identifies is resolved entirely by the service.
            object[] results = this.Invoke("WebSaleImportDetailsList", new object[] {
                        id,
                        strDealerCode});
            // The first element of the reply is cast to DataSet. A missing element gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void WebSaleImportDetailsListAsync(int id, string strDealerCode) {
            // Forwards with a null user state.
            this.WebSaleImportDetailsListAsync(id, strDealerCode, null);
        }
        
        /// <remarks/>
        public void WebSaleImportDetailsListAsync(int id, string strDealerCode, object userState) {
            // The lazy creation means this delegate field is non-null only after the first async
            // details request.
            if ((this.WebSaleImportDetailsListOperationCompleted == null)) {
                this.WebSaleImportDetailsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnWebSaleImportDetailsListOperationCompleted);
            }
            // Same two arguments in the same order as the blocking call.
            this.InvokeAsync("WebSaleImportDetailsList", new object[] {
                        id,
                        strDealerCode}, this.WebSaleImportDetailsListOperationCompleted, userState);
        }

        /// <summary>
        /// This is posted back on the captured context once the details request ends.
        /// </summary>
        private void OnWebSaleImportDetailsListOperationCompleted(object arg) {
            if ((this.WebSaleImportDetailsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet travels inside the results passed to
                // WebSaleImportDetailsListCompletedEventArgs.
                this.WebSaleImportDetailsListCompleted(this, new WebSaleImportDetailsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProcessWebSales", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string ProcessWebSales(System.Data.DataSet ds, int EmployeeID, int SiteID, int WorkstationID, int ShiftID, string strDealerCode) {
            // Six values are sent: the DataSet, then employee, site, workstation and shift ids,
            // then the dealer code. All four ids are plain ints, so swapping two of them in this
            // array would still compile but would send the wrong values.
            object[] results = this.Invoke("ProcessWebSales", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        WorkstationID,
                        ShiftID,
                        strDealerCode});
            // A string cast on a null element gives null, so a missing return value reaches the
            // caller as null rather than as an exception.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void ProcessWebSalesAsync(System.Data.DataSet ds, int EmployeeID, int SiteID, int WorkstationID, int ShiftID, string strDealerCode) {
            // Forwards with a null user state to the seven-argument overload.
            this.ProcessWebSalesAsync(ds, EmployeeID, SiteID, WorkstationID, ShiftID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProcessWebSalesAsync(System.Data.DataSet ds, int EmployeeID, int SiteID, int WorkstationID, int ShiftID, string strDealerCode, object userState) {
            // The callback is created once and shared by every async ProcessWebSales call on this
            // instance.
            if ((this.ProcessWebSalesOperationCompleted == null)) {
                this.ProcessWebSalesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProcessWebSalesOperationCompleted);
            }
            // The order must match the blocking call exactly, because InvokeAsync serializes by
            // position just as Invoke does.
            this.InvokeAsync("ProcessWebSales", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        WorkstationID,
                        ShiftID,
                        strDealerCode}, this.ProcessWebSalesOperationCompleted, userState);
        }

        /// <summary>
        /// This runs when the processing request completes and raises the typed event only if it
        /// has subscribers.
        /// </summary>
        private void OnProcessWebSalesOperationCompleted(object arg) {
            if ((this.ProcessWebSalesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The string reply is carried at index 0 of the forwarded results array.
                this.ProcessWebSalesCompleted(this, new ProcessWebSalesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WebSaleImportAllInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WebSaleImportAllInsert(System.Data.DataSet ds, string strDealerCode) {
            // The DataSet goes up with its schema, and the service answers with another DataSet.
            // The reply is a separate object deserialized from XML, so changes the service makes
            // are not reflected in the ds the caller passed in.
            object[] results = this.Invoke("WebSaleImportAllInsert", new object[] {
                        ds,
                        strDealerCode});
            // This returns the service's DataSet, or null if the reply has none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void WebSaleImportAllInsertAsync(System.Data.DataSet ds, string strDealerCode) {
            // Forwards with a null user state.
            this.WebSaleImportAllInsertAsync(ds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void WebSaleImportAllInsertAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // The delegate is created on first use and then reused.
            if ((this.WebSaleImportAllInsertOperationCompleted == null)) {
                this.WebSaleImportAllInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnWebSaleImportAllInsertOperationCompleted);
            }
            // Same two arguments as the blocking insert.
            this.InvokeAsync("WebSaleImportAllInsert", new object[] {
                        ds,
                        strDealerCode}, this.WebSaleImportAllInsertOperationCompleted, userState);
        }

        /// <summary>
        /// This dispatches the async completion to WebSaleImportAllInsertCompleted subscribers, if
        /// there are any.
        /// </summary>
        private void OnWebSaleImportAllInsertOperationCompleted(object arg) {
            if ((this.WebSaleImportAllInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The results array is forwarded so listeners can read the returned DataSet once
                // Error is null.
                this.WebSaleImportAllInsertCompleted(this, new WebSaleImportAllInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderList(int iSaleOrderID, string strDealerCode) {
            // This sends the sale order id and the dealer code, and the service returns its data
            // for that id as a DataSet.
            object[] results = this.Invoke("SaleOrderList", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            // A null result is possible when the reply holds no DataSet element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderListAsync(int iSaleOrderID, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderListAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderListAsync(int iSaleOrderID, string strDealerCode, object userState) {
            // The callback field is filled only once per instance.
            if ((this.SaleOrderListOperationCompleted == null)) {
                this.SaleOrderListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderListOperationCompleted);
            }
            // The argument order matches the blocking SaleOrderList call.
            this.InvokeAsync("SaleOrderList", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.SaleOrderListOperationCompleted, userState);
        }

        /// <summary>
        /// This runs after the list request ends, on the context captured when the request started.
        /// </summary>
        private void OnSaleOrderListOperationCompleted(object arg) {
            if ((this.SaleOrderListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet goes to listeners inside SaleOrderListCompletedEventArgs.
                this.SaleOrderListCompleted(this, new SaleOrderListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderListByDealer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderListByDealer(int iSaleOrderID, int iDealerID, System.DateTime StartDate, System.DateTime EndDate, string strDealerCode) {
            // StartDate and EndDate are written as xsd:dateTime. The XML serializer adds a local
            // offset for Local values, Z for Utc values and no offset for Unspecified ones, so the
            // same wall-clock date can be read differently by the service depending on
            // DateTime.Kind. The dealer id is sent as well as the dealer code string.
            object[] results = this.Invoke("SaleOrderListByDealer", new object[] {
                        iSaleOrderID,
                        iDealerID,
                        StartDate,
                        EndDate,
                        strDealerCode});
            // This returns the DataSet from index 0, or null if the reply carries none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderListByDealerAsync(int iSaleOrderID, int iDealerID, System.DateTime StartDate, System.DateTime EndDate, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderListByDealerAsync(iSaleOrderID, iDealerID, StartDate, EndDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderListByDealerAsync(int iSaleOrderID, int iDealerID, System.DateTime StartDate, System.DateTime EndDate, string strDealerCode, object userState) {
            // The callback is created lazily and shared by every dated list request on this
            // instance.
            if ((this.SaleOrderListByDealerOperationCompleted == null)) {
                this.SaleOrderListByDealerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderListByDealerOperationCompleted);
            }
            // All five values keep the blocking call's order, and both dates go through the same
            // DateTime.Kind-dependent serialization.
            this.InvokeAsync("SaleOrderListByDealer", new object[] {
                        iSaleOrderID,
                        iDealerID,
                        StartDate,
                        EndDate,
                        strDealerCode}, this.SaleOrderListByDealerOperationCompleted, userState);
        }

        /// <summary>
        /// This raises SaleOrderListByDealerCompleted only when a handler is attached. Otherwise
        /// the result is discarded.
        /// </summary>
        private void OnSaleOrderListByDealerOperationCompleted(object arg) {
            if ((this.SaleOrderListByDealerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The results array, holding the DataSet at index 0, is handed to the typed event
                // args.
                this.SaleOrderListByDealerCompleted(this, new SaleOrderListByDealerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDetailList(int iSaleOrderID, string strDealerCode) {
            // This takes the same two arguments as SaleOrderList but calls a different web method,
            // so mixing up the name string would quietly return the other data.
            object[] results = this.Invoke("SaleOrderDetailList", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            // This returns the DataSet at index 0, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderDetailListAsync(int iSaleOrderID, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderDetailListAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderDetailListAsync(int iSaleOrderID, string strDealerCode, object userState) {
            // The delegate is created once and then reused.
            if ((this.SaleOrderDetailListOperationCompleted == null)) {
                this.SaleOrderDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailListOperationCompleted);
            }
            // Same two arguments as the blocking detail call.
            this.InvokeAsync("SaleOrderDetailList", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.SaleOrderDetailListOperationCompleted, userState);
        }

        /// <summary>
        /// This runs when the detail request finishes.
        /// </summary>
        private void OnSaleOrderDetailListOperationCompleted(object arg) {
            if ((this.SaleOrderDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet is forwarded inside the results array.
                this.SaleOrderDetailListCompleted(this, new SaleOrderDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderItemViaExSaleOrderDtlIDList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderItemViaExSaleOrderDtlIDList(int iSaleOrderID, int ExistingSaleOrderDetailID, string strDealerCode) {
            // The order is the sale order id, then the existing detail id, then the dealer code.
            // Both ids are ints, so swapping them would compile and send the wrong values.
            object[] results = this.Invoke("SaleOrderItemViaExSaleOrderDtlIDList", new object[] {
                        iSaleOrderID,
                        ExistingSaleOrderDetailID,
                        strDealerCode});
            // The cast yields null when the reply has no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderItemViaExSaleOrderDtlIDListAsync(int iSaleOrderID, int ExistingSaleOrderDetailID, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderItemViaExSaleOrderDtlIDListAsync(iSaleOrderID, ExistingSaleOrderDetailID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderItemViaExSaleOrderDtlIDListAsync(int iSaleOrderID, int ExistingSaleOrderDetailID, string strDealerCode, object userState) {
            // The callback is lazily created for this operation.
            if ((this.SaleOrderItemViaExSaleOrderDtlIDListOperationCompleted == null)) {
                this.SaleOrderItemViaExSaleOrderDtlIDListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderItemViaExSaleOrderDtlIDListOperationCompleted);
            }
            // This must keep the same three-argument order as the blocking call.
            this.InvokeAsync("SaleOrderItemViaExSaleOrderDtlIDList", new object[] {
                        iSaleOrderID,
                        ExistingSaleOrderDetailID,
                        strDealerCode}, this.SaleOrderItemViaExSaleOrderDtlIDListOperationCompleted, userState);
        }

        /// <summary>
        /// This dispatches the completion to the typed event if anyone has subscribed.
        /// </summary>
        private void OnSaleOrderItemViaExSaleOrderDtlIDListOperationCompleted(object arg) {
            if ((this.SaleOrderItemViaExSaleOrderDtlIDListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The results go through to SaleOrderItemViaExSaleOrderDtlIDListCompletedEventArgs
                // unchanged.
                this.SaleOrderItemViaExSaleOrderDtlIDListCompleted(this, new SaleOrderItemViaExSaleOrderDtlIDListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderItemList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderItemList(int iSaleOrderID, string strDealerCode) {
            // The same id and dealer code pair as the other per-order lists, sent to the item list
            // method.
            object[] results = this.Invoke("SaleOrderItemList", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            // The result is the DataSet from position 0, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderItemListAsync(int iSaleOrderID, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderItemListAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderItemListAsync(int iSaleOrderID, string strDealerCode, object userState) {
            // The callback is built on the first async item list request.
            if ((this.SaleOrderItemListOperationCompleted == null)) {
                this.SaleOrderItemListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderItemListOperationCompleted);
            }
            // Same two arguments as the blocking call.
            this.InvokeAsync("SaleOrderItemList", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.SaleOrderItemListOperationCompleted, userState);
        }

        /// <summary>
        /// This runs on the captured context when the item list request completes.
        /// </summary>
        private void OnSaleOrderItemListOperationCompleted(object arg) {
            if ((this.SaleOrderItemListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet reaches listeners through
                // SaleOrderItemListCompletedEventArgs.
                this.SaleOrderItemListCompleted(this, new SaleOrderItemListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderLayawayList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderLayawayList(int SiteID, string strDealerCode) {
            // This is keyed by site rather than by sale order, so the reply can cover several
            // orders at once.
            object[] results = this.Invoke("SaleOrderLayawayList", new object[] {
                        SiteID,
                        strDealerCode});
            // The returned DataSet may be null if the reply has none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderLayawayListAsync(int SiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderLayawayListAsync(SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderLayawayListAsync(int SiteID, string strDealerCode, object userState) {
            // The delegate is created once and kept for reuse.
            if ((this.SaleOrderLayawayListOperationCompleted == null)) {
                this.SaleOrderLayawayListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderLayawayListOperationCompleted);
            }
            // Same two arguments as the blocking layaway call.
            this.InvokeAsync("SaleOrderLayawayList", new object[] {
                        SiteID,
                        strDealerCode}, this.SaleOrderLayawayListOperationCompleted, userState);
        }

        /// <summary>
        /// This raises the typed completed event only when it has subscribers.
        /// </summary>
        private void OnSaleOrderLayawayListOperationCompleted(object arg) {
            if ((this.SaleOrderLayawayListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet reply is forwarded inside the results array.
                this.SaleOrderLayawayListCompleted(this, new SaleOrderLayawayListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSave(System.Data.DataSet dsChanges, int SiteID, bool bCalculateStaffCommission, string strDealerCode) {
            // dsChanges is serialized as a diffgram, which keeps each row's state and original
            // values, so the service can tell added, modified and deleted rows apart. SiteID and
            // the commission flag follow in that order, and the reply is a separate DataSet object
            // from the one passed in.
            object[] results = this.Invoke("SaleOrderSave", new object[] {
                        dsChanges,
                        SiteID,
                        bCalculateStaffCommission,
                        strDealerCode});
            // This returns the DataSet the service sends back, or null if the reply contains none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSaveAsync(System.Data.DataSet dsChanges, int SiteID, bool bCalculateStaffCommission, string strDealerCode) {
            // Forwards with a null user state to the overload that takes a userState argument.
            this.SaleOrderSaveAsync(dsChanges, SiteID, bCalculateStaffCommission, strDealerCode, null);
        }
    }
}
