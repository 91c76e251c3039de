/*
 * Sends requests to a remote SOAP web service for stock returns, goods-received records, login
 * lookups, sale data and connection commissions. Results come back either from blocking methods or
 * through asynchronous calls that raise an event. A blocking method packs its arguments, in
 * declaration order, into an object array, passes it to the base class Invoke with the operation
 * name, and casts element 0 of the reply to a DataSet or byte array. The asynchronous path uses a
 * short overload that forwards a null user state and a full overload that creates a per-operation
 * SendOrPostCallback on first use and calls InvokeAsync. When the exchange ends, the base class
 * calls the matching private handler, which repackages the outcome and raises that operation's
 * completion event if anyone has subscribed. Every operation here also passes a dealer code string
 * through to the server unchanged.
 */
namespace Calritro.View.Common.ws {
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public void StockReturnOutstandingSearchAsync(int StockReturnID, string Reference, int ReturnRegionID, int ReturnSiteID, int ReceivingSiteID, int StockReturnStatusID, int iTrackableItemID, string strDealerCode, object userState) {
            // The completion delegate is built only on the first asynchronous call and then kept
            // in this field, so every later call reuses the same SendOrPostCallback.
            if ((this.StockReturnOutstandingSearchOperationCompleted == null)) {
                // The delegate targets the private handler below; InvokeAsync posts it through the
                // synchronization context current when the call starts, so a caller on a UI thread
                // gets the completion back on that thread.
                this.StockReturnOutstandingSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnOutstandingSearchOperationCompleted);
            }
            // Values are matched to request elements by position, so this array must keep the
            // parameter order of the service operation; swapping two ints here would still compile
            // but send each under the other's name. userState is not sent; it is handed back in
            // the completion arguments so a caller can tell overlapping calls apart.
            this.InvokeAsync("StockReturnOutstandingSearch", new object[] {
                        StockReturnID,
                        Reference,
                        ReturnRegionID,
                        ReturnSiteID,
                        ReceivingSiteID,
                        StockReturnStatusID,
                        iTrackableItemID,
                        strDealerCode}, this.StockReturnOutstandingSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the base class finishes the asynchronous exchange; arg is the
        /// InvokeCompletedEventArgs the base class built, which is why the unchecked cast below
        /// holds for callbacks routed through InvokeAsync.
        /// </summary>
        private void OnStockReturnOutstandingSearchOperationCompleted(object arg) {
            // With no subscriber the outcome, including any error, is discarded without notice.
            if ((this.StockReturnOutstandingSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation-specific
                // arguments object, so subscribers see the reply, any fault or transport exception
                // and the cancellation flag together; an error arrives here as a value rather than
                // being thrown.
                this.StockReturnOutstandingSearchCompleted(this, new StockReturnOutstandingSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNSearch(int GRNID, string Reference, int ReturnSiteID, int ReceivingSiteID, int GRNStatusID, int iTrackableItemID, string strDealerCode) {
            // Invoke blocks the calling thread until the SOAP response arrives; a SOAP fault or
            // network failure surfaces as an exception from this call instead of a return value.
            object[] results = this.Invoke("StockReturnGRNSearch", new object[] {
                        GRNID,
                        Reference,
                        ReturnSiteID,
                        ReceivingSiteID,
                        GRNStatusID,
                        iTrackableItemID,
                        strDealerCode});
            // Element 0 of the reply array is the operation's return value; a null reply becomes a
            // null DataSet rather than an exception, so callers should check before reading
            // tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockReturnGRNSearchAsync(int GRNID, string Reference, int ReturnSiteID, int ReceivingSiteID, int GRNStatusID, int iTrackableItemID, string strDealerCode) {
            // Forwards a null user state, so the completion arguments carry a null UserState and
            // cannot by themselves identify which of several overlapping calls finished.
            this.StockReturnGRNSearchAsync(GRNID, Reference, ReturnSiteID, ReceivingSiteID, GRNStatusID, iTrackableItemID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockReturnGRNSearchAsync(int GRNID, string Reference, int ReturnSiteID, int ReceivingSiteID, int GRNStatusID, int iTrackableItemID, string strDealerCode, object userState) {
            // Same lazy creation as the other operations: one delegate per operation, made on
            // first use and reused afterwards.
            if ((this.StockReturnGRNSearchOperationCompleted == null)) {
                this.StockReturnGRNSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNSearchOperationCompleted);
            }
            // Sends the same seven values, in the same order, as the blocking StockReturnGRNSearch
            // above.
            this.InvokeAsync("StockReturnGRNSearch", new object[] {
                        GRNID,
                        Reference,
                        ReturnSiteID,
                        ReceivingSiteID,
                        GRNStatusID,
                        iTrackableItemID,
                        strDealerCode}, this.StockReturnGRNSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the delegate held in the field stockReturnGRNSearchCompleted, wrapping the
        /// outcome in StockReturnGRNSearchCompletedEventArgs.
        /// </summary>
        private void OnStockReturnGRNSearchOperationCompleted(object arg) {
            // Skipped when nothing is subscribed, so the reply is dropped.
            if ((this.stockReturnGRNSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The cancellation flag and any exception travel with the results, so a subscriber
                // must check Error and Cancelled before trusting the returned data.
                this.stockReturnGRNSearchCompleted(this, new StockReturnGRNSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNAdvancedSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNAdvancedSearch(int GRNID, string Reference, int ReturnSiteID, int ReceivingSiteID, int GRNStatusID, string strDealerCode, string Product, System.DateTime Fromdate, System.DateTime ToDate) {
            // Nine values are sent, with Fromdate and ToDate serialized as XML date-time values;
            // nothing here checks that Fromdate comes before ToDate or that the strings are
            // non-empty.
            object[] results = this.Invoke("StockReturnGRNAdvancedSearch", new object[] {
                        GRNID,
                        Reference,
                        ReturnSiteID,
                        ReceivingSiteID,
                        GRNStatusID,
                        strDealerCode,
                        Product,
                        Fromdate,
                        ToDate});
            // The DataSet is rebuilt from the response XML; a null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockReturnGRNAdvancedSearchAsync(int GRNID, string Reference, int ReturnSiteID, int ReceivingSiteID, int GRNStatusID, string strDealerCode, string Product, System.DateTime Fromdate, System.DateTime ToDate) {
            // Delegates with a null user state, like the other short overloads.
            this.StockReturnGRNAdvancedSearchAsync(GRNID, Reference, ReturnSiteID, ReceivingSiteID, GRNStatusID, strDealerCode, Product, Fromdate, ToDate, null);
        }
        
        /// <remarks/>
        public void StockReturnGRNAdvancedSearchAsync(int GRNID, string Reference, int ReturnSiteID, int ReceivingSiteID, int GRNStatusID, string strDealerCode, string Product, System.DateTime Fromdate, System.DateTime ToDate, object userState) {
            // Lazily binds the advanced-search handler the first time this operation runs
            // asynchronously.
            if ((this.StockReturnGRNAdvancedSearchOperationCompleted == null)) {
                this.StockReturnGRNAdvancedSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNAdvancedSearchOperationCompleted);
            }
            // The argument order, including strDealerCode before Product and the two dates last,
            // must stay identical to the blocking version so both send the same request.
            this.InvokeAsync("StockReturnGRNAdvancedSearch", new object[] {
                        GRNID,
                        Reference,
                        ReturnSiteID,
                        ReceivingSiteID,
                        GRNStatusID,
                        strDealerCode,
                        Product,
                        Fromdate,
                        ToDate}, this.StockReturnGRNAdvancedSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reads the field stockReturnGRNAdvancedSearchCompleted; any subscriber attached to it is
        /// called with the repackaged outcome.
        /// </summary>
        private void OnStockReturnGRNAdvancedSearchOperationCompleted(object arg) {
            // Without a subscriber the search result is lost.
            if ((this.stockReturnGRNAdvancedSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed alongside the results, so a failed search still
                // notifies the subscriber instead of throwing on this thread.
                this.stockReturnGRNAdvancedSearchCompleted(this, new StockReturnGRNAdvancedSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNSelect(int GRNID, string strDealerCode) {
            // Fetches one goods-received record by GRNID, sending only that id and the dealer
            // code.
            object[] results = this.Invoke("StockReturnGRNSelect", new object[] {
                        GRNID,
                        strDealerCode});
            // Returns whatever DataSet the server sent; an unknown GRNID is not detected here, and
            // what arrives in that case depends on the server.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockReturnGRNSelectAsync(int GRNID, string strDealerCode) {
            // Short overload: the caller gets no user state back in the completion arguments.
            this.StockReturnGRNSelectAsync(GRNID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockReturnGRNSelectAsync(int GRNID, string strDealerCode, object userState) {
            // Creates the select completion delegate once per client instance.
            if ((this.StockReturnGRNSelectOperationCompleted == null)) {
                this.StockReturnGRNSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNSelectOperationCompleted);
            }
            // Two values only, GRNID then strDealerCode, matching the blocking call.
            this.InvokeAsync("StockReturnGRNSelect", new object[] {
                        GRNID,
                        strDealerCode}, this.StockReturnGRNSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Routes the finished select to the field stockReturnGRNSelectCompleted.
        /// </summary>
        private void OnStockReturnGRNSelectOperationCompleted(object arg) {
            if ((this.stockReturnGRNSelectCompleted != null)) {
                // The cast relies on InvokeAsync always supplying InvokeCompletedEventArgs as the
                // callback argument.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive the reply DataSet, or the exception if the call failed,
                // inside StockReturnGRNSelectCompletedEventArgs.
                this.stockReturnGRNSelectCompleted(this, new StockReturnGRNSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized into the request by the DataSet's own XML support, so the
            // server receives its tables and rows as they stand at call time.
            object[] results = this.Invoke("StockReturnGRNUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply is a new DataSet built from the response; dsChanges itself is not updated
            // with it, so callers wanting server-side values must read this return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockReturnGRNUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards to the full overload with a null user state.
            this.StockReturnGRNUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockReturnGRNUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Binds the update completion handler the first time an asynchronous update is
            // started.
            if ((this.StockReturnGRNUpdateOperationCompleted == null)) {
                this.StockReturnGRNUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNUpdateOperationCompleted);
            }
            // The DataSet is captured in the argument array now but serialized when the request is
            // written, so changing dsChanges right after this call can alter what is sent.
            this.InvokeAsync("StockReturnGRNUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.StockReturnGRNUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the update outcome to the field stockReturnGRNUpdateCompleted.
        /// </summary>
        private void OnStockReturnGRNUpdateOperationCompleted(object arg) {
            // Without a subscriber the outcome of the update, including any failure, goes
            // unnoticed by the caller.
            if ((this.stockReturnGRNUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A failed update shows up as Error on the arguments, not as an exception at the
                // call site.
                this.stockReturnGRNUpdateCompleted(this, new StockReturnGRNUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockReturnGRNDetailProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockReturnGRNDetailProductSearch(int GRNID, int StockReturnID, int ReturnSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode) {
            // Twelve values are sent; bReturnedProductsOnly goes as an XML boolean and the three
            // product strings as plain text, and the positions must line up with the server's
            // parameter list.
            object[] results = this.Invoke("StockReturnGRNDetailProductSearch", new object[] {
                        GRNID,
                        StockReturnID,
                        ReturnSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode});
            // A null reply becomes a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockReturnGRNDetailProductSearchAsync(int GRNID, int StockReturnID, int ReturnSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode) {
            // Short overload that passes null as the user state.
            this.StockReturnGRNDetailProductSearchAsync(GRNID, StockReturnID, ReturnSiteID, ReceivingSiteID, ProductName, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bReturnedProductsOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockReturnGRNDetailProductSearchAsync(int GRNID, int StockReturnID, int ReturnSiteID, int ReceivingSiteID, string ProductName, string ProductCode, string BarCode, int ProductCategoryID, int TrackableFormatID, string TrackableNumber, bool bReturnedProductsOnly, string strDealerCode, object userState) {
            // One completion delegate for this search, created on first use.
            if ((this.StockReturnGRNDetailProductSearchOperationCompleted == null)) {
                this.StockReturnGRNDetailProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockReturnGRNDetailProductSearchOperationCompleted);
            }
            // Same twelve values in the same order as the blocking product search.
            this.InvokeAsync("StockReturnGRNDetailProductSearch", new object[] {
                        GRNID,
                        StockReturnID,
                        ReturnSiteID,
                        ReceivingSiteID,
                        ProductName,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        TrackableFormatID,
                        TrackableNumber,
                        bReturnedProductsOnly,
                        strDealerCode}, this.StockReturnGRNDetailProductSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the finished product search to the field
        /// stockReturnGRNDetailProductSearchCompleted.
        /// </summary>
        private void OnStockReturnGRNDetailProductSearchOperationCompleted(object arg) {
            // Skipped when there is no subscriber.
            if ((this.stockReturnGRNDetailProductSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, error, cancellation flag and user state are passed together so the
                // subscriber can decide whether the data is usable.
                this.stockReturnGRNDetailProductSearchCompleted(this, new StockReturnGRNDetailProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LoginLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LoginLookupList(string strMacAddress, string strDealerCode) {
            // strMacAddress is sent as the text the caller supplies; nothing here checks or
            // normalizes its format.
            object[] results = this.Invoke("LoginLookupList", new object[] {
                        strMacAddress,
                        strDealerCode});
            // Element 0 is the lookup DataSet, or null if the server returned none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LoginLookupListAsync(string strMacAddress, string strDealerCode) {
            // Forwards with a null user state.
            this.LoginLookupListAsync(strMacAddress, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LoginLookupListAsync(string strMacAddress, string strDealerCode, object userState) {
            // Creates the login lookup completion delegate on the first asynchronous request.
            if ((this.LoginLookupListOperationCompleted == null)) {
                this.LoginLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLoginLookupListOperationCompleted);
            }
            // Sends strMacAddress before strDealerCode, the same order as the blocking call.
            this.InvokeAsync("LoginLookupList", new object[] {
                        strMacAddress,
                        strDealerCode}, this.LoginLookupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the finished lookup to the field loginLookupListCompleted.
        /// </summary>
        private void OnLoginLookupListOperationCompleted(object arg) {
            // Without a subscriber the lookup result is dropped.
            if ((this.loginLookupListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The lookup outcome reaches subscribers in LoginLookupListCompletedEventArgs,
                // errors included.
                this.loginLookupListCompleted(this, new LoginLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleInitialDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleInitialDataList(int CountryID, int SiteID, int ProductID, bool ActiveOnly, string strDealerCode) {
            // Parameter order is CountryID, SiteID, ProductID, then ActiveOnly;
            // SaleProductDataByteList below takes ProductID first, so the two must not be called
            // with the same argument order.
            object[] results = this.Invoke("SaleInitialDataList", new object[] {
                        CountryID,
                        SiteID,
                        ProductID,
                        ActiveOnly,
                        strDealerCode});
            // Returns the sale setup data as a DataSet, or null for an empty reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleInitialDataListAsync(int CountryID, int SiteID, int ProductID, bool ActiveOnly, string strDealerCode) {
            // Short overload with a null user state.
            this.SaleInitialDataListAsync(CountryID, SiteID, ProductID, ActiveOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleInitialDataListAsync(int CountryID, int SiteID, int ProductID, bool ActiveOnly, string strDealerCode, object userState) {
            // Lazily binds the handler for this operation.
            if ((this.SaleInitialDataListOperationCompleted == null)) {
                this.SaleInitialDataListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleInitialDataListOperationCompleted);
            }
            // Argument order matches the blocking SaleInitialDataList.
            this.InvokeAsync("SaleInitialDataList", new object[] {
                        CountryID,
                        SiteID,
                        ProductID,
                        ActiveOnly,
                        strDealerCode}, this.SaleInitialDataListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Routes completion to the field saleInitialDataListCompleted.
        /// </summary>
        private void OnSaleInitialDataListOperationCompleted(object arg) {
            // Dropped when nothing is subscribed.
            if ((this.saleInitialDataListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get results, error, cancellation and user state in one arguments
                // object.
                this.saleInitialDataListCompleted(this, new SaleInitialDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleProductDataByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleProductDataByteList(int ProductID, int CountryID, int SiteID, string DealerCode) {
            // The return attribute above marks the response element as base64Binary, so the XML
            // serializer decodes the base64 text into the byte array cast below. ProductID comes
            // first here, unlike in SaleInitialDataList.
            object[] results = this.Invoke("SaleProductDataByteList", new object[] {
                        ProductID,
                        CountryID,
                        SiteID,
                        DealerCode});
            // A null reply yields a null array rather than an empty one.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleProductDataByteListAsync(int ProductID, int CountryID, int SiteID, string DealerCode) {
            // Forwards with a null user state.
            this.SaleProductDataByteListAsync(ProductID, CountryID, SiteID, DealerCode, null);
        }
        
        /// <remarks/>
        public void SaleProductDataByteListAsync(int ProductID, int CountryID, int SiteID, string DealerCode, object userState) {
            // One delegate for this operation, made on first use.
            if ((this.SaleProductDataByteListOperationCompleted == null)) {
                this.SaleProductDataByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleProductDataByteListOperationCompleted);
            }
            // Keeps ProductID, CountryID, SiteID, DealerCode in the same order as the blocking
            // call.
            this.InvokeAsync("SaleProductDataByteList", new object[] {
                        ProductID,
                        CountryID,
                        SiteID,
                        DealerCode}, this.SaleProductDataByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the decoded bytes to the field saleProductDataByteListCompleted.
        /// </summary>
        private void OnSaleProductDataByteListOperationCompleted(object arg) {
            if ((this.saleProductDataByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and cancellation travel with the bytes, so subscribers must check them
                // before using the data.
                this.saleProductDataByteListCompleted(this, new SaleProductDataByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleInitialDataByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleInitialDataByteList(int CountryID, int SiteID, int ProductID, bool ActiveOnly, string strDealerCode) {
            // Takes the same five arguments in the same order as SaleInitialDataList, but the
            // reply arrives as base64 decoded into bytes instead of a DataSet.
            object[] results = this.Invoke("SaleInitialDataByteList", new object[] {
                        CountryID,
                        SiteID,
                        ProductID,
                        ActiveOnly,
                        strDealerCode});
            // Element 0 holds the decoded byte array, or null.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleInitialDataByteListAsync(int CountryID, int SiteID, int ProductID, bool ActiveOnly, string strDealerCode) {
            // Short overload passing null as the user state.
            this.SaleInitialDataByteListAsync(CountryID, SiteID, ProductID, ActiveOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleInitialDataByteListAsync(int CountryID, int SiteID, int ProductID, bool ActiveOnly, string strDealerCode, object userState) {
            // Creates the completion delegate on the first asynchronous call.
            if ((this.SaleInitialDataByteListOperationCompleted == null)) {
                this.SaleInitialDataByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleInitialDataByteListOperationCompleted);
            }
            // Same five values and order as the blocking byte-list call.
            this.InvokeAsync("SaleInitialDataByteList", new object[] {
                        CountryID,
                        SiteID,
                        ProductID,
                        ActiveOnly,
                        strDealerCode}, this.SaleInitialDataByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Routes the outcome to the field saleInitialDataByteListCompleted.
        /// </summary>
        private void OnSaleInitialDataByteListOperationCompleted(object arg) {
            if ((this.saleInitialDataByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The subscriber receives the byte payload or the error through
                // SaleInitialDataByteListCompletedEventArgs.
                this.saleInitialDataByteListCompleted(this, new SaleInitialDataByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDataListForRetailReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDataListForRetailReturn(int SaleOrderID, bool bShowRetailReturn, string strDealerCode) {
            // Sends the order id, the bShowRetailReturn flag as an XML boolean, and the dealer
            // code, in that order.
            object[] results = this.Invoke("SaleOrderDataListForRetailReturn", new object[] {
                        SaleOrderID,
                        bShowRetailReturn,
                        strDealerCode});
            // A null reply becomes a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderDataListForRetailReturnAsync(int SaleOrderID, bool bShowRetailReturn, string strDealerCode) {
            // Forwards with a null user state.
            this.SaleOrderDataListForRetailReturnAsync(SaleOrderID, bShowRetailReturn, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderDataListForRetailReturnAsync(int SaleOrderID, bool bShowRetailReturn, string strDealerCode, object userState) {
            // Lazily creates the handler delegate for this operation.
            if ((this.SaleOrderDataListForRetailReturnOperationCompleted == null)) {
                this.SaleOrderDataListForRetailReturnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDataListForRetailReturnOperationCompleted);
            }
            // Matches the argument order of the blocking call.
            this.InvokeAsync("SaleOrderDataListForRetailReturn", new object[] {
                        SaleOrderID,
                        bShowRetailReturn,
                        strDealerCode}, this.SaleOrderDataListForRetailReturnOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the finished call to the field saleOrderDataListForRetailReturnCompleted.
        /// </summary>
        private void OnSaleOrderDataListForRetailReturnOperationCompleted(object arg) {
            // No subscriber means the result is discarded.
            if ((this.saleOrderDataListForRetailReturnCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, error, cancellation flag and user state are forwarded together.
                this.saleOrderDataListForRetailReturnCompleted(this, new SaleOrderDataListForRetailReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDataByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderDataByteList(int SaleOrderID, string strDealerCode) {
            // Requests one sale order's data as base64, which the serializer decodes into bytes
            // before the cast below.
            object[] results = this.Invoke("SaleOrderDataByteList", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // Returns the decoded array, or null when the server sent none.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderDataByteListAsync(int SaleOrderID, string strDealerCode) {
            // Short overload with a null user state.
            this.SaleOrderDataByteListAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderDataByteListAsync(int SaleOrderID, string strDealerCode, object userState) {
            // Completion delegate created once per client instance.
            if ((this.SaleOrderDataByteListOperationCompleted == null)) {
                this.SaleOrderDataByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDataByteListOperationCompleted);
            }
            // SaleOrderID then strDealerCode, as in the blocking call.
            this.InvokeAsync("SaleOrderDataByteList", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.SaleOrderDataByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Routes the outcome to the field saleOrderDataByteListCompleted.
        /// </summary>
        private void OnSaleOrderDataByteListOperationCompleted(object arg) {
            if ((this.saleOrderDataByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers must check Error before reading the bytes, because a failed call
                // still raises the event.
                this.saleOrderDataByteListCompleted(this, new SaleOrderDataByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionComponentCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionComponentCommissionList(int ConnectionID, string DealerCode) {
            // Looks up commissions by ConnectionID; this operation uses the parameter name
            // DealerCode rather than strDealerCode, and positions still decide what the server
            // receives.
            object[] results = this.Invoke("ConnectionComponentCommissionList", new object[] {
                        ConnectionID,
                        DealerCode});
            // Returns the commission DataSet, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionComponentCommissionListAsync(int ConnectionID, string DealerCode) {
            // Forwards with a null user state.
            this.ConnectionComponentCommissionListAsync(ConnectionID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionComponentCommissionListAsync(int ConnectionID, string DealerCode, object userState) {
            // One delegate for this operation, created on first use.
            if ((this.ConnectionComponentCommissionListOperationCompleted == null)) {
                this.ConnectionComponentCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionComponentCommissionListOperationCompleted);
            }
            // ConnectionID then DealerCode, matching the blocking method.
            this.InvokeAsync("ConnectionComponentCommissionList", new object[] {
                        ConnectionID,
                        DealerCode}, this.ConnectionComponentCommissionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the finished call to the field connectionComponentCommissionListCompleted.
        /// </summary>
        private void OnConnectionComponentCommissionListOperationCompleted(object arg) {
            // Dropped when nothing is subscribed.
            if ((this.connectionComponentCommissionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get results, error, cancellation and user state together.
                this.connectionComponentCommissionListCompleted(this, new ConnectionComponentCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionComponentCommissionListForComponent" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionComponentCommissionListForComponent(int ConnectionComponentID, string DealerCode) {
            // Same lookup pattern as ConnectionComponentCommissionList, but keyed by
            // ConnectionComponentID.
            object[] results = this.Invoke("ConnectionComponentCommissionListForComponent", new object[] {
                        ConnectionComponentID,
                        DealerCode});
            // A null reply yields a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionComponentCommissionListForComponentAsync(int ConnectionComponentID, string DealerCode) {
            // Short overload passing null as the user state.
            this.ConnectionComponentCommissionListForComponentAsync(ConnectionComponentID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionComponentCommissionListForComponentAsync(int ConnectionComponentID, string DealerCode, object userState) {
            // Creates the completion delegate for this operation on the first asynchronous call
            // and keeps it for reuse.
            if ((this.ConnectionComponentCommissionListForComponentOperationCompleted == null)) {
                this.ConnectionComponentCommissionListForComponentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionComponentCommissionListForComponentOperationCompleted);
            }
            // Sends ConnectionComponentID and DealerCode in the same order as the blocking call;
            // the result is reported through the callback stored in the field above.
            this.InvokeAsync("ConnectionComponentCommissionListForComponent", new object[] {
                        ConnectionComponentID,
                        DealerCode}, this.ConnectionComponentCommissionListForComponentOperationCompleted, userState);
        }
    }
}
