/*
 * Client-side SOAP proxy for the stock transfer, goods-in-transit, external supplier, company and
 * license module operations, each of which takes a dealer code as its last argument. Each blocking
 * method packs its arguments into an object array in declared order, passes the array with the
 * operation name to the inherited Invoke, and casts the first result element to its return type.
 * Each Async overload without userState forwards null to the overload that takes one. That
 * overload creates and caches a SendOrPostCallback field on first use, then calls InvokeAsync, and
 * the private On...OperationCompleted handler later copies the InvokeCompletedEventArgs into an
 * operation-specific EventArgs and raises the matching Completed event. The cached callback fields
 * and the Completed events are per-instance state of this partial class, so each operation's
 * operation name, callback field, handler and event must stay paired.
 */
namespace Calritro.View.Common.ws {

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Queues the StockTransferSearch request and returns at once. The nine search values and
        /// the dealer code must stay in the parameter order of the StockTransferSearch method on
        /// this class, because the base class maps array positions onto that method's SOAP
        /// parameters. userState comes back unchanged in the completion args, and CancelAsync can
        /// use it to identify this call.
        /// </summary>
        public void StockTransferSearchAsync(int StockTransferID, string Reference, int SendingSiteID, int ReceivingSiteID, int TransferStatusID, int ReceivingStatusID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            // The callback is built only on the first asynchronous call and reused afterwards, so
            // later calls allocate no delegate. It must point at the handler below, or completions
            // would never reach StockTransferSearchCompleted.
            if ((this.StockTransferSearchOperationCompleted == null)) {
                this.StockTransferSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferSearchOperationCompleted);
            }
            // Failures are not thrown here: a transport error or SOAP fault arrives later in the
            // Error property of the completion args.
            this.InvokeAsync("StockTransferSearch", new object[] {
                        StockTransferID,
                        Reference,
                        SendingSiteID,
                        ReceivingSiteID,
                        TransferStatusID,
                        ReceivingStatusID,
                        FromDate,
                        ToDate,
                        strDealerCode}, this.StockTransferSearchOperationCompleted, userState);
        }
        /// <summary>
        /// InvokeAsync posts this call through the synchronization context that was current when
        /// the request started, so a caller on a UI thread runs the event on that thread.
        /// </summary>
        private void OnStockTransferSearchOperationCompleted(object arg) {
            // If nothing has subscribed, the result is discarded without any notice, including an
            // error or a cancellation.
            if ((this.StockTransferSearchCompleted != null)) {
                // The base class passes its own InvokeCompletedEventArgs for this call as the
                // argument. Its Results holds the same object array that the blocking methods
                // index.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the typed args, so
                // subscribers read a typed result and can tell concurrent calls apart by their
                // userState.
                this.StockTransferSearchCompleted(this, new StockTransferSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action URI and the two namespaces must match the service contract. With literal use
        /// and wrapped style, the arguments become child elements of an element named after the
        /// operation, each named after its parameter. Renaming a parameter here therefore changes
        /// the XML the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GoodsInTransitReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GoodsInTransitReport(int ReportType, System.DateTime FromDate, System.DateTime ToDate, int SiteFrom, int SiteTo, string ProductCode, int ProductCategory, bool withTrackable, bool OnlyOutstanding, string strDealerCode) {
            // Blocks the calling thread until the response arrives. A SOAP fault returned by the
            // server is raised as an exception from Invoke, not returned as a value.
            object[] results = this.Invoke("GoodsInTransitReport", new object[] {
                        ReportType,
                        FromDate,
                        ToDate,
                        SiteFrom,
                        SiteTo,
                        ProductCode,
                        ProductCategory,
                        withTrackable,
                        OnlyOutstanding,
                        strDealerCode});
            // The return value is always at index 0 because the method has no out or ref
            // parameters. If the response carries no data set, the cast yields null instead of
            // throwing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState. Several of these calls in flight at once then cannot be told
        /// apart by their state in the completion event.
        /// </summary>
        public void GoodsInTransitReportAsync(int ReportType, System.DateTime FromDate, System.DateTime ToDate, int SiteFrom, int SiteTo, string ProductCode, int ProductCategory, bool withTrackable, bool OnlyOutstanding, string strDealerCode) {
            this.GoodsInTransitReportAsync(ReportType, FromDate, ToDate, SiteFrom, SiteTo, ProductCode, ProductCategory, withTrackable, OnlyOutstanding, strDealerCode, null);
        }
        
        /// <summary>
        /// Sends the same ten values in the same order as the blocking GoodsInTransitReport, so
        /// both share one set of SOAP metadata. For example, ReportType lands at index 0 and
        /// strDealerCode at index 9.
        /// </summary>
        public void GoodsInTransitReportAsync(int ReportType, System.DateTime FromDate, System.DateTime ToDate, int SiteFrom, int SiteTo, string ProductCode, int ProductCategory, bool withTrackable, bool OnlyOutstanding, string strDealerCode, object userState) {
            // Creates the cached callback once. Every later asynchronous GoodsInTransitReport call
            // on this instance reuses it.
            if ((this.GoodsInTransitReportOperationCompleted == null)) {
                this.GoodsInTransitReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGoodsInTransitReportOperationCompleted);
            }
            this.InvokeAsync("GoodsInTransitReport", new object[] {
                        ReportType,
                        FromDate,
                        ToDate,
                        SiteFrom,
                        SiteTo,
                        ProductCode,
                        ProductCategory,
                        withTrackable,
                        OnlyOutstanding,
                        strDealerCode}, this.GoodsInTransitReportOperationCompleted, userState);
        }
        /// <summary>
        /// Runs once per completed GoodsInTransitReport request, after the base class has
        /// deserialized the data set or recorded the failure.
        /// </summary>
        private void OnGoodsInTransitReportOperationCompleted(object arg) {
            // The result is dropped when no handler is attached to GoodsInTransitReportCompleted.
            if ((this.GoodsInTransitReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the base args so the subscriber gets the report data set together with the
                // original userState.
                this.GoodsInTransitReportCompleted(this, new GoodsInTransitReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Uses the same namespaces and wrapped literal style as the other operations. Only the
        /// action URI and the operation name differ.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RptStockTransferList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RptStockTransferList(int StockTransferID, string strDealerCode) {
            // The message carries two elements, the transfer id and then the dealer code. Their
            // order must match the parameter order of this method.
            object[] results = this.Invoke("RptStockTransferList", new object[] {
                        StockTransferID,
                        strDealerCode});
            // A missing data set in the response casts to null, so callers must check for null
            // before they touch its tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void RptStockTransferListAsync(int StockTransferID, string strDealerCode) {
            this.RptStockTransferListAsync(StockTransferID, strDealerCode, null);
        }
        
        /// <summary>
        /// The non-blocking form of RptStockTransferList. The outcome arrives only through
        /// RptStockTransferListCompleted.
        /// </summary>
        public void RptStockTransferListAsync(int StockTransferID, string strDealerCode, object userState) {
            // Builds the callback lazily the first time and keeps it for every later call.
            if ((this.RptStockTransferListOperationCompleted == null)) {
                this.RptStockTransferListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRptStockTransferListOperationCompleted);
            }
            // Returns at once. A network failure or server fault surfaces later as Error in the
            // completion args.
            this.InvokeAsync("RptStockTransferList", new object[] {
                        StockTransferID,
                        strDealerCode}, this.RptStockTransferListOperationCompleted, userState);
        }
        /// <summary>
        /// Invoked by the base class when the RptStockTransferList request ends, whether it
        /// succeeded, failed or was cancelled.
        /// </summary>
        private void OnRptStockTransferListOperationCompleted(object arg) {
            // Skips the work entirely when no one has subscribed.
            if ((this.RptStockTransferListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Keeps the caller's userState so the handler can match the result to the call
                // that started it.
                this.RptStockTransferListCompleted(this, new RptStockTransferListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Has the same signature as RptStockTransferList but a different action URI and operation
        /// name, so the server routes it to a different operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTransferSelect(int StockTransferID, string strDealerCode) {
            // Sends the transfer id and dealer code in declared order and blocks until the
            // response arrives.
            object[] results = this.Invoke("StockTransferSelect", new object[] {
                        StockTransferID,
                        strDealerCode});
            // Yields null when the response contains no data set. Any other result element type
            // makes the cast throw InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void StockTransferSelectAsync(int StockTransferID, string strDealerCode) {
            this.StockTransferSelectAsync(StockTransferID, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues StockTransferSelect without blocking. userState travels back in
        /// StockTransferSelectCompletedEventArgs.
        /// </summary>
        public void StockTransferSelectAsync(int StockTransferID, string strDealerCode, object userState) {
            // One delegate per instance, created on first use.
            if ((this.StockTransferSelectOperationCompleted == null)) {
                this.StockTransferSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferSelectOperationCompleted);
            }
            // The argument order matches the blocking StockTransferSelect method, whose SOAP
            // metadata describes this request.
            this.InvokeAsync("StockTransferSelect", new object[] {
                        StockTransferID,
                        strDealerCode}, this.StockTransferSelectOperationCompleted, userState);
        }
        /// <summary>
        /// Completion handler for asynchronous StockTransferSelect calls, posted back to the
        /// context captured at the start of the call.
        /// </summary>
        private void OnStockTransferSelectOperationCompleted(object arg) {
            // Without a subscriber the selected data set is discarded.
            if ((this.StockTransferSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the raw results, which hold the data set at index 0.
                this.StockTransferSelectCompleted(this, new StockTransferSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet of changes for serialization and gets a DataSet back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTransferUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized into the request body. The object the caller holds is not
            // updated by the call.
            object[] results = this.Invoke("StockTransferUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // The return value is a new DataSet deserialized from the response, not dsChanges
            // itself. Any values the server returns must be taken from it, for example by merging.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void StockTransferUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.StockTransferUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous form of StockTransferUpdate. Its result data set arrives through
        /// StockTransferUpdateCompleted.
        /// </summary>
        public void StockTransferUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the callback once and reuses it for each later asynchronous update.
            if ((this.StockTransferUpdateOperationCompleted == null)) {
                this.StockTransferUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferUpdateOperationCompleted);
            }
            // Returns before the update reaches the server. Failures appear only as Error on the
            // completion args.
            this.InvokeAsync("StockTransferUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.StockTransferUpdateOperationCompleted, userState);
        }
        /// <summary>
        /// Fires when the update request finishes. The Error and Cancelled flags let subscribers
        /// tell a failed update from one that completed.
        /// </summary>
        private void OnStockTransferUpdateOperationCompleted(object arg) {
            // With no subscriber, neither the outcome of the update nor its error is reported
            // anywhere.
            if ((this.StockTransferUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the base results into the typed args for StockTransferUpdateCompleted
                // subscribers.
                this.StockTransferUpdateCompleted(this, new StockTransferUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation takes nine wrapped parameters. Their element names come from the C#
        /// parameter names below, including bOrderedProductsOnly.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferDetailProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTransferDetailProductSearch(int StockTransferID, int SendingSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, bool bOrderedProductsOnly, string strDealerCode) {
            // Nine values are packed in declared order: ids at indexes 0 to 2, the three text
            // filters at 3 to 5, the category at 6, the flag at 7 and the dealer code at 8.
            object[] results = this.Invoke("StockTransferDetailProductSearch", new object[] {
                        StockTransferID,
                        SendingSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        bOrderedProductsOnly,
                        strDealerCode});
            // The matching products come back as a single data set at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all nine values with a null userState.
        /// </summary>
        public void StockTransferDetailProductSearchAsync(int StockTransferID, int SendingSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, bool bOrderedProductsOnly, string strDealerCode) {
            this.StockTransferDetailProductSearchAsync(StockTransferID, SendingSiteID, ReceivingSiteID, ProductName, ProductCode, BarCode, ProductCategoryID, bOrderedProductsOnly, strDealerCode, null);
        }
        
        /// <summary>
        /// The non-blocking counterpart. It must keep the exact argument order of the blocking
        /// method, which defines the SOAP parameters for this operation name.
        /// </summary>
        public void StockTransferDetailProductSearchAsync(int StockTransferID, int SendingSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, bool bOrderedProductsOnly, string strDealerCode, object userState) {
            // Creates the shared callback on the first call only.
            if ((this.StockTransferDetailProductSearchOperationCompleted == null)) {
                this.StockTransferDetailProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferDetailProductSearchOperationCompleted);
            }
            // The ten-element call combines the nine search values with the callback and state.
            // Completion arrives through the handler below.
            this.InvokeAsync("StockTransferDetailProductSearch", new object[] {
                        StockTransferID,
                        SendingSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        bOrderedProductsOnly,
                        strDealerCode}, this.StockTransferDetailProductSearchOperationCompleted, userState);
        }
        /// <summary>
        /// Receives the finished product search from the base class.
        /// </summary>
        private void OnStockTransferDetailProductSearchOperationCompleted(object arg) {
            // If no handler is attached, the search result is discarded.
            if ((this.StockTransferDetailProductSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the results and status to StockTransferDetailProductSearchCompleted
                // subscribers.
                this.StockTransferDetailProductSearchCompleted(this, new StockTransferDetailProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Has the same parameters as StockTransferDetailProductSearch plus SupplierID, which sits
        /// just before the dealer code, and uses its own action URI.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferDetailProductSearchForTPoint", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTransferDetailProductSearchForTPoint(int StockTransferID, int SendingSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, bool bOrderedProductsOnly, int SupplierID, string strDealerCode) {
            // For example, (5, 1, 2, "", "", "", 0, true, 7, code) travels as a ten-element array
            // with the supplier id 7 at index 8 and the dealer code at index 9. Moving SupplierID
            // would shift the dealer code.
            object[] results = this.Invoke("StockTransferDetailProductSearchForTPoint", new object[] {
                        StockTransferID,
                        SendingSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        bOrderedProductsOnly,
                        SupplierID,
                        strDealerCode});
            // The data set at index 0 is returned as is, or null if the response had none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all ten values with a null userState.
        /// </summary>
        public void StockTransferDetailProductSearchForTPointAsync(int StockTransferID, int SendingSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, bool bOrderedProductsOnly, int SupplierID, string strDealerCode) {
            this.StockTransferDetailProductSearchForTPointAsync(StockTransferID, SendingSiteID, ReceivingSiteID, ProductName, ProductCode, BarCode, ProductCategoryID, bOrderedProductsOnly, SupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous variant. The order of its argument array must mirror the blocking
        /// method exactly.
        /// </summary>
        public void StockTransferDetailProductSearchForTPointAsync(int StockTransferID, int SendingSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, bool bOrderedProductsOnly, int SupplierID, string strDealerCode, object userState) {
            // Creates the callback once per instance.
            if ((this.StockTransferDetailProductSearchForTPointOperationCompleted == null)) {
                this.StockTransferDetailProductSearchForTPointOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferDetailProductSearchForTPointOperationCompleted);
            }
            // Returns at once. The supplier-filtered product list arrives in
            // StockTransferDetailProductSearchForTPointCompleted.
            this.InvokeAsync("StockTransferDetailProductSearchForTPoint", new object[] {
                        StockTransferID,
                        SendingSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        bOrderedProductsOnly,
                        SupplierID,
                        strDealerCode}, this.StockTransferDetailProductSearchForTPointOperationCompleted, userState);
        }
        /// <summary>
        /// Completion handler for the supplier-filtered search.
        /// </summary>
        private void OnStockTransferDetailProductSearchForTPointOperationCompleted(object arg) {
            // The result is discarded when there is no subscriber.
            if ((this.StockTransferDetailProductSearchForTPointCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Carries the caller's userState through so concurrent searches can be matched to
                // their results.
                this.StockTransferDetailProductSearchForTPointCompleted(this, new StockTransferDetailProductSearchForTPointCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only operation here that returns an int rather than a DataSet. The integer array is
        /// serialized as a sequence of elements inside the wrapped request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTransferLocationUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int StockTransferLocationUpdate(System.Data.DataSet dsSenderInventory, System.Data.DataSet dsReceiverInventory, int[] iaSelectedTrackableItems, string strDealerCode) {
            // Sends two inventory data sets, the selected item ids and the dealer code, in that
            // order.
            object[] results = this.Invoke("StockTransferLocationUpdate", new object[] {
                        dsSenderInventory,
                        dsReceiverInventory,
                        iaSelectedTrackableItems,
                        strDealerCode});
            // results[0] is unboxed here. A null element throws NullReferenceException, and a
            // value boxed as any type other than int throws InvalidCastException.
            return ((int)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void StockTransferLocationUpdateAsync(System.Data.DataSet dsSenderInventory, System.Data.DataSet dsReceiverInventory, int[] iaSelectedTrackableItems, string strDealerCode) {
            this.StockTransferLocationUpdateAsync(dsSenderInventory, dsReceiverInventory, iaSelectedTrackableItems, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues the location update. The integer result becomes available through
        /// StockTransferLocationUpdateCompleted.
        /// </summary>
        public void StockTransferLocationUpdateAsync(System.Data.DataSet dsSenderInventory, System.Data.DataSet dsReceiverInventory, int[] iaSelectedTrackableItems, string strDealerCode, object userState) {
            // Builds the callback lazily on the first asynchronous call.
            if ((this.StockTransferLocationUpdateOperationCompleted == null)) {
                this.StockTransferLocationUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTransferLocationUpdateOperationCompleted);
            }
            // The argument order must match the blocking StockTransferLocationUpdate, or the
            // server would bind the values to the wrong parameters.
            this.InvokeAsync("StockTransferLocationUpdate", new object[] {
                        dsSenderInventory,
                        dsReceiverInventory,
                        iaSelectedTrackableItems,
                        strDealerCode}, this.StockTransferLocationUpdateOperationCompleted, userState);
        }
        /// <summary>
        /// Runs when the location update finishes, whether it succeeded or failed.
        /// </summary>
        private void OnStockTransferLocationUpdateOperationCompleted(object arg) {
            // Without a subscriber the returned integer and any error are lost.
            if ((this.StockTransferLocationUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args expose the unboxed result read from the same Results array.
                this.StockTransferLocationUpdateCompleted(this, new StockTransferLocationUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Looks up external suppliers by id and dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExternalSupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExternalSupplierList(int ExternalSupplierID, string strDealerCode) {
            // Two-element request: the supplier id, then the dealer code.
            object[] results = this.Invoke("ExternalSupplierList", new object[] {
                        ExternalSupplierID,
                        strDealerCode});
            // Null when the response has no data set.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ExternalSupplierListAsync(int ExternalSupplierID, string strDealerCode) {
            this.ExternalSupplierListAsync(ExternalSupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// The non-blocking supplier lookup. Its completion goes to ExternalSupplierListCompleted.
        /// </summary>
        public void ExternalSupplierListAsync(int ExternalSupplierID, string strDealerCode, object userState) {
            // The callback is created once and then reused.
            if ((this.ExternalSupplierListOperationCompleted == null)) {
                this.ExternalSupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExternalSupplierListOperationCompleted);
            }
            // Returns without waiting for the server.
            this.InvokeAsync("ExternalSupplierList", new object[] {
                        ExternalSupplierID,
                        strDealerCode}, this.ExternalSupplierListOperationCompleted, userState);
        }
        /// <summary>
        /// Raised through the captured synchronization context when the lookup ends.
        /// </summary>
        private void OnExternalSupplierListOperationCompleted(object arg) {
            // No subscriber means the result is dropped.
            if ((this.ExternalSupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome in ExternalSupplierListCompletedEventArgs.
                this.ExternalSupplierListCompleted(this, new ExternalSupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet and returns the server's DataSet in reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveExternalSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveExternalSupplier(System.Data.DataSet DS, string strDealerCode) {
            // DS is serialized into the request. The caller's copy is left as it was.
            object[] results = this.Invoke("SaveExternalSupplier", new object[] {
                        DS,
                        strDealerCode});
            // The returned data set is a separate instance built from the response XML.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaveExternalSupplierAsync(System.Data.DataSet DS, string strDealerCode) {
            this.SaveExternalSupplierAsync(DS, strDealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous save. Its result and any failure arrive via
        /// SaveExternalSupplierCompleted.
        /// </summary>
        public void SaveExternalSupplierAsync(System.Data.DataSet DS, string strDealerCode, object userState) {
            // The cached callback is set up on the first call.
            if ((this.SaveExternalSupplierOperationCompleted == null)) {
                this.SaveExternalSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveExternalSupplierOperationCompleted);
            }
            // Returns once the request is queued.
            this.InvokeAsync("SaveExternalSupplier", new object[] {
                        DS,
                        strDealerCode}, this.SaveExternalSupplierOperationCompleted, userState);
        }
        /// <summary>
        /// Handles completion of the asynchronous supplier save.
        /// </summary>
        private void OnSaveExternalSupplierOperationCompleted(object arg) {
            // The save outcome is unreported when no one listens.
            if ((this.SaveExternalSupplierCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the result, error, cancel flag and state into the typed args.
                this.SaveExternalSupplierCompleted(this, new SaveExternalSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only argument is the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompanyList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompanyList(string strDealerCode) {
            // Single-element argument array.
            object[] results = this.Invoke("CompanyList", new object[] {
                        strDealerCode});
            // The company list data set is read from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CompanyListAsync(string strDealerCode) {
            this.CompanyListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Queues CompanyList. The caller's state is echoed back on completion.
        /// </summary>
        public void CompanyListAsync(string strDealerCode, object userState) {
            // Creates the callback once per instance.
            if ((this.CompanyListOperationCompleted == null)) {
                this.CompanyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCompanyListOperationCompleted);
            }
            // The array has one element, matching the single parameter of the blocking
            // CompanyList.
            this.InvokeAsync("CompanyList", new object[] {
                        strDealerCode}, this.CompanyListOperationCompleted, userState);
        }
        /// <summary>
        /// Completion handler for asynchronous company list requests.
        /// </summary>
        private void OnCompanyListOperationCompleted(object arg) {
            // Skips raising when CompanyListCompleted has no subscribers.
            if ((this.CompanyListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed args from the base completion data.
                this.CompanyListCompleted(this, new CompanyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a change set as DSChanges and returns the server's resulting DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompanySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompanySave(System.Data.DataSet DSChanges, string strDealerCode) {
            // DSChanges first, then the dealer code.
            object[] results = this.Invoke("CompanySave", new object[] {
                        DSChanges,
                        strDealerCode});
            // The caller must use this returned instance to see what the server sent back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CompanySaveAsync(System.Data.DataSet DSChanges, string strDealerCode) {
            this.CompanySaveAsync(DSChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous company save, reported through CompanySaveCompleted.
        /// </summary>
        public void CompanySaveAsync(System.Data.DataSet DSChanges, string strDealerCode, object userState) {
            // Creates the callback on the first asynchronous save.
            if ((this.CompanySaveOperationCompleted == null)) {
                this.CompanySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCompanySaveOperationCompleted);
            }
            // Returns at once. Server errors appear only in the completion args.
            this.InvokeAsync("CompanySave", new object[] {
                        DSChanges,
                        strDealerCode}, this.CompanySaveOperationCompleted, userState);
        }
        /// <summary>
        /// Runs when the asynchronous company save finishes.
        /// </summary>
        private void OnCompanySaveOperationCompleted(object arg) {
            // Without a handler, both success and failure go unreported.
            if ((this.CompanySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the userState through so the caller can match the save to its result.
                this.CompanySaveCompleted(this, new CompanySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The boolean is sent as a wrapped element named LicensedModulesOnly, ahead of the dealer
        /// code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LicenseModuleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LicenseModuleList(bool LicensedModulesOnly, string strDealerCode) {
            // Two values in declared order: the flag, then the dealer code.
            object[] results = this.Invoke("LicenseModuleList", new object[] {
                        LicensedModulesOnly,
                        strDealerCode});
            // Null if the response has no data set.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void LicenseModuleListAsync(bool LicensedModulesOnly, string strDealerCode) {
            this.LicenseModuleListAsync(LicensedModulesOnly, strDealerCode, null);
        }
        
        /// <summary>
        /// The non-blocking module list request, completed through LicenseModuleListCompleted.
        /// </summary>
        public void LicenseModuleListAsync(bool LicensedModulesOnly, string strDealerCode, object userState) {
            // The callback is cached after its first creation.
            if ((this.LicenseModuleListOperationCompleted == null)) {
                this.LicenseModuleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLicenseModuleListOperationCompleted);
            }
            // The argument order matches the blocking LicenseModuleList.
            this.InvokeAsync("LicenseModuleList", new object[] {
                        LicensedModulesOnly,
                        strDealerCode}, this.LicenseModuleListOperationCompleted, userState);
        }
        /// <summary>
        /// Handles completion of the module list request.
        /// </summary>
        private void OnLicenseModuleListOperationCompleted(object arg) {
            // Drops the result when there is no subscriber.
            if ((this.LicenseModuleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Exposes the module data set and status through the typed args.
                this.LicenseModuleListCompleted(this, new LicenseModuleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes three parameters: the change set, the same LicensedModulesOnly flag used by the
        /// list call, and the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LicenseModuleSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LicenseModuleSave(System.Data.DataSet DSChanges, bool LicensedModulesOnly, string strDealerCode) {
            // Three-element array: DSChanges at index 0, the flag at index 1 and the dealer code
            // at index 2.
            object[] results = this.Invoke("LicenseModuleSave", new object[] {
                        DSChanges,
                        LicensedModulesOnly,
                        strDealerCode});
            // Returns the data set from the response, which is a new instance and not DSChanges.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void LicenseModuleSaveAsync(System.Data.DataSet DSChanges, bool LicensedModulesOnly, string strDealerCode) {
            this.LicenseModuleSaveAsync(DSChanges, LicensedModulesOnly, strDealerCode, null);
        }
        
        /// <summary>
        /// The asynchronous module save. Its outcome arrives through LicenseModuleSaveCompleted.
        /// </summary>
        public void LicenseModuleSaveAsync(System.Data.DataSet DSChanges, bool LicensedModulesOnly, string strDealerCode, object userState) {
            // Creates the callback once per instance.
            if ((this.LicenseModuleSaveOperationCompleted == null)) {
                this.LicenseModuleSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLicenseModuleSaveOperationCompleted);
            }
            // Keeps the blocking method's argument order so the request matches its SOAP metadata.
            this.InvokeAsync("LicenseModuleSave", new object[] {
                        DSChanges,
                        LicensedModulesOnly,
                        strDealerCode}, this.LicenseModuleSaveOperationCompleted, userState);
        }
        /// <summary>
        /// Completion handler for asynchronous module saves.
        /// </summary>
        private void OnLicenseModuleSaveOperationCompleted(object arg) {
            // The save result is discarded when nobody listens.
            if ((this.LicenseModuleSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the base results and the caller's state in the typed args.
                this.LicenseModuleSaveCompleted(this, new LicenseModuleSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only argument is the dealer code, like CompanyList, but this call uses its own
        /// action URI and operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompanySupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompanySupplierList(string strDealerCode) {
            // Single-element argument array holding the dealer code.
            object[] results = this.Invoke("CompanySupplierList", new object[] {
                        strDealerCode});
            // The supplier data set is read from index 0, or null if the response had none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards the dealer code with a null userState to the overload that takes a state
        /// object.
        /// </summary>
        public void CompanySupplierListAsync(string strDealerCode) {
            this.CompanySupplierListAsync(strDealerCode, null);
        }
    }
}
