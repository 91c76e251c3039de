namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each operation has one completion delegate. It is created lazily on the first async call
        /// and then reused for every later call of that operation.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableItemListForConnectionOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemList1OperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemList2OperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemListLargeStockOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemList3OperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductAvailabilityListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemList4OperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemByLocationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemListForRestockOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemListForPOReservedSaleOrdersOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemListForPOReservedSaleOrders1OperationCompleted;
        
        #if false // repeated: built from Reference.cs, wsMain.TrackableItemEvents.cs
        /// <summary>
        /// These handler fields are private, so only code inside this partial class can attach a
        /// handler. If none is attached, async results and errors are dropped without notice.
        /// </summary>
        private TrackableItemListForConnectionCompletedEventHandler TrackableItemListForConnectionCompleted;
        
        private TrackableItemList1CompletedEventHandler TrackableItemList1Completed;
        
        private TrackableItemList2CompletedEventHandler TrackableItemList2Completed;
        
        private TrackableItemListLargeStockCompletedEventHandler TrackableItemListLargeStockCompleted;
        
        private TrackableItemList3CompletedEventHandler TrackableItemList3Completed;
        
        private ProductAvailabilityListCompletedEventHandler ProductAvailabilityListCompleted;
        
        private TrackableItemList4CompletedEventHandler TrackableItemList4Completed;
        
        private TrackableItemByLocationListCompletedEventHandler TrackableItemByLocationListCompleted;
        
        private TrackableItemSaveCompletedEventHandler TrackableItemSaveCompleted;
        
        private TrackableItemListForRestockCompletedEventHandler TrackableItemListForRestockCompleted;
        
        private TrackableItemListForPOReservedSaleOrdersCompletedEventHandler TrackableItemListForPOReservedSaleOrdersCompleted;
        
        private TrackableItemListForPOReservedSaleOrders1CompletedEventHandler TrackableItemListForPOReservedSaleOrders1Completed;
        #endif
        
        /// <summary>
        /// Every proxy method in this class follows the same pattern. The string passed to Invoke
        /// or InvokeAsync must be the method's message name, and the object array must list the
        /// arguments in the same order as the C# parameters. The SOAP action attribute above each
        /// method sets the action URI that is sent. Wrapped literal style puts the arguments inside
        /// one request element, named after the operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForConnection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForConnection(int SiteID, int LocationID, int ProductID, int ItemStatusID, int ConnectionID, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemListForConnection", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        ConnectionID,
                        strDealerCode});
            // The cast assumes the reply carries a DataSet. A null element gives a null DataSet,
            // so callers must check for null before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This overload passes null as userState, so only one such call can be pending at a time
        /// on this proxy.
        /// </summary>
        public void TrackableItemListForConnectionAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int ConnectionID, string strDealerCode) {
            this.TrackableItemListForConnectionAsync(SiteID, LocationID, ProductID, ItemStatusID, ConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// The userState tells apart calls of this operation that run at the same time. If a second
        /// call starts with the same userState, including null, while the first is still pending,
        /// InvokeAsync throws an InvalidOperationException.
        /// </summary>
        public void TrackableItemListForConnectionAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int ConnectionID, string strDealerCode, object userState) {
            // Creating the delegate only once saves an allocation on every call. Every call still
            // routes to the same handler method.
            if ((this.TrackableItemListForConnectionOperationCompleted == null)) {
                this.TrackableItemListForConnectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForConnectionOperationCompleted);
            }
            // This returns at once. The reply comes back later through the callback, on the
            // synchronization context captured when the call started, which is the UI thread in a
            // forms app.
            this.InvokeAsync("TrackableItemListForConnection", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        ConnectionID,
                        strDealerCode}, this.TrackableItemListForConnectionOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs when the async call ends, whether it succeeded, failed or was cancelled. It
        /// repackages the base arguments into the typed event args for this operation.
        /// </summary>
        private void OnTrackableItemListForConnectionOperationCompleted(object arg) {
            // Without a handler nothing is raised, so a failed call goes unreported.
            if ((this.TrackableItemListForConnectionCompleted != null)) {
                // The base class always passes InvokeCompletedEventArgs here, so this cast does
                // not fail for callbacks raised by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are forwarded unchanged. Handlers need to check them before
                // they use Results.
                this.TrackableItemListForConnectionCompleted(this, new TrackableItemListForConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListBySaleOrder", RequestElementName="TrackableItemListBySaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableItemListBySaleOrderResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableItemListBySaleOrderResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableItemList1")]
        public System.Data.DataSet TrackableItemList(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, string strDealerCode) {
            // The string must match the MessageName above. Invoke looks up the method by message
            // name, so passing "TrackableItemList" would not resolve to this overload.
            object[] results = this.Invoke("TrackableItemList1", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemList1Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, string strDealerCode) {
            this.TrackableItemList1Async(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same rule as the other async calls: concurrent calls need a distinct userState each.
        /// </summary>
        public void TrackableItemList1Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, string strDealerCode, object userState) {
            if ((this.TrackableItemList1OperationCompleted == null)) {
                this.TrackableItemList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemList1OperationCompleted);
            }
            // The message name matches the sync overload with MessageName TrackableItemList1, not
            // the C# name.
            this.InvokeAsync("TrackableItemList1", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        strDealerCode}, this.TrackableItemList1OperationCompleted, userState);
        }
        
        private void OnTrackableItemList1OperationCompleted(object arg) {
            if ((this.TrackableItemList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemList1Completed(this, new TrackableItemList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListBySaleOrderForDespatch", RequestElementName="TrackableItemListBySaleOrderForDespatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableItemListBySaleOrderForDespatchResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableItemListBySaleOrderForDespatchResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableItemList2")]
        public System.Data.DataSet TrackableItemList(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, int TrackableItemId, string sScanText, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemList2", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        TrackableItemId,
                        sScanText,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemList2Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, int TrackableItemId, string sScanText, string strDealerCode) {
            this.TrackableItemList2Async(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderID, TrackableItemId, sScanText, strDealerCode, null);
        }
        
        public void TrackableItemList2Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, int TrackableItemId, string sScanText, string strDealerCode, object userState) {
            if ((this.TrackableItemList2OperationCompleted == null)) {
                this.TrackableItemList2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemList2OperationCompleted);
            }
            // This uses the despatch variant's message name, TrackableItemList2, with eight
            // arguments in parameter order.
            this.InvokeAsync("TrackableItemList2", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        TrackableItemId,
                        sScanText,
                        strDealerCode}, this.TrackableItemList2OperationCompleted, userState);
        }
        
        private void OnTrackableItemList2OperationCompleted(object arg) {
            if ((this.TrackableItemList2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemList2Completed(this, new TrackableItemList2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListLargeStock", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListLargeStock(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, int TrackableItemId, string sScanText, string strDealerCode) {
            // This call takes the same eight arguments as the despatch lookup but has its own
            // operation name, with no overload renaming.
            object[] results = this.Invoke("TrackableItemListLargeStock", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        TrackableItemId,
                        sScanText,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemListLargeStockAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, int TrackableItemId, string sScanText, string strDealerCode) {
            this.TrackableItemListLargeStockAsync(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderID, TrackableItemId, sScanText, strDealerCode, null);
        }
        
        public void TrackableItemListLargeStockAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, int TrackableItemId, string sScanText, string strDealerCode, object userState) {
            if ((this.TrackableItemListLargeStockOperationCompleted == null)) {
                this.TrackableItemListLargeStockOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListLargeStockOperationCompleted);
            }
            this.InvokeAsync("TrackableItemListLargeStock", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        TrackableItemId,
                        sScanText,
                        strDealerCode}, this.TrackableItemListLargeStockOperationCompleted, userState);
        }
        
        private void OnTrackableItemListLargeStockOperationCompleted(object arg) {
            if ((this.TrackableItemListLargeStockCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListLargeStockCompleted(this, new TrackableItemListLargeStockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListBySaleOrderWithTrackables" +
            "", RequestElementName="TrackableItemListBySaleOrderWithTrackables", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableItemListBySaleOrderWithTrackablesResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableItemListBySaleOrderWithTrackablesResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableItemList3")]
        public System.Data.DataSet TrackableItemList(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, bool bWithTrackables, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemList3", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        bWithTrackables,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemList3Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, bool bWithTrackables, string strDealerCode) {
            this.TrackableItemList3Async(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderID, bWithTrackables, strDealerCode, null);
        }
        
        public void TrackableItemList3Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderID, bool bWithTrackables, string strDealerCode, object userState) {
            if ((this.TrackableItemList3OperationCompleted == null)) {
                this.TrackableItemList3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemList3OperationCompleted);
            }
            // The bool goes sixth, as in the sync overload.
            this.InvokeAsync("TrackableItemList3", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderID,
                        bWithTrackables,
                        strDealerCode}, this.TrackableItemList3OperationCompleted, userState);
        }
        
        private void OnTrackableItemList3OperationCompleted(object arg) {
            if ((this.TrackableItemList3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemList3Completed(this, new TrackableItemList3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductAvailabilityList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductAvailabilityList(int iSiteID, int[] ProductIDs, int[] TrackableItemIDs, int iSaleOrderID, string strDealerCode) {
            // Both id arrays are serialized as sent. The array order is the parameter order: site,
            // products, items, sale order, dealer code.
            object[] results = this.Invoke("ProductAvailabilityList", new object[] {
                        iSiteID,
                        ProductIDs,
                        TrackableItemIDs,
                        iSaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductAvailabilityListAsync(int iSiteID, int[] ProductIDs, int[] TrackableItemIDs, int iSaleOrderID, string strDealerCode) {
            this.ProductAvailabilityListAsync(iSiteID, ProductIDs, TrackableItemIDs, iSaleOrderID, strDealerCode, null);
        }
        
        public void ProductAvailabilityListAsync(int iSiteID, int[] ProductIDs, int[] TrackableItemIDs, int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.ProductAvailabilityListOperationCompleted == null)) {
                this.ProductAvailabilityListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductAvailabilityListOperationCompleted);
            }
            this.InvokeAsync("ProductAvailabilityList", new object[] {
                        iSiteID,
                        ProductIDs,
                        TrackableItemIDs,
                        iSaleOrderID,
                        strDealerCode}, this.ProductAvailabilityListOperationCompleted, userState);
        }
        
        private void OnProductAvailabilityListOperationCompleted(object arg) {
            if ((this.ProductAvailabilityListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductAvailabilityListCompleted(this, new ProductAvailabilityListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListByFormat", RequestElementName="TrackableItemListByFormat", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableItemListByFormatResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableItemListByFormatResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableItemList4")]
        public System.Data.DataSet TrackableItemList(string sTrackableFormatNumber, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemList4", new object[] {
                        sTrackableFormatNumber,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemList4Async(string sTrackableFormatNumber, string strDealerCode) {
            this.TrackableItemList4Async(sTrackableFormatNumber, strDealerCode, null);
        }
        
        public void TrackableItemList4Async(string sTrackableFormatNumber, string strDealerCode, object userState) {
            if ((this.TrackableItemList4OperationCompleted == null)) {
                this.TrackableItemList4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemList4OperationCompleted);
            }
            // This must stay "TrackableItemList4" to match the format-number overload.
            this.InvokeAsync("TrackableItemList4", new object[] {
                        sTrackableFormatNumber,
                        strDealerCode}, this.TrackableItemList4OperationCompleted, userState);
        }
        
        private void OnTrackableItemList4OperationCompleted(object arg) {
            if ((this.TrackableItemList4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemList4Completed(this, new TrackableItemList4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemByLocationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemByLocationList(int SiteID, int ProductID, int LocationID, int ItemStatusID, string strDealerCode) {
            // The array order follows this method's own parameter list, so ProductID goes second
            // and LocationID third.
            object[] results = this.Invoke("TrackableItemByLocationList", new object[] {
                        SiteID,
                        ProductID,
                        LocationID,
                        ItemStatusID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemByLocationListAsync(int SiteID, int ProductID, int LocationID, int ItemStatusID, string strDealerCode) {
            this.TrackableItemByLocationListAsync(SiteID, ProductID, LocationID, ItemStatusID, strDealerCode, null);
        }
        
        public void TrackableItemByLocationListAsync(int SiteID, int ProductID, int LocationID, int ItemStatusID, string strDealerCode, object userState) {
            if ((this.TrackableItemByLocationListOperationCompleted == null)) {
                this.TrackableItemByLocationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemByLocationListOperationCompleted);
            }
            // The order here is again ProductID before LocationID.
            this.InvokeAsync("TrackableItemByLocationList", new object[] {
                        SiteID,
                        ProductID,
                        LocationID,
                        ItemStatusID,
                        strDealerCode}, this.TrackableItemByLocationListOperationCompleted, userState);
        }
        
        private void OnTrackableItemByLocationListOperationCompleted(object arg) {
            if ((this.TrackableItemByLocationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemByLocationListCompleted(this, new TrackableItemByLocationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int TrackableItemSave(System.Data.DataSet dsTrackableItem, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemSave", new object[] {
                        dsTrackableItem,
                        strDealerCode});
            // The result is unboxed to int. If results[0] came back null, this cast would throw a
            // NullReferenceException instead of returning 0.
            return ((int)(results[0]));
        }
        
        public void TrackableItemSaveAsync(System.Data.DataSet dsTrackableItem, string strDealerCode) {
            this.TrackableItemSaveAsync(dsTrackableItem, strDealerCode, null);
        }
        
        public void TrackableItemSaveAsync(System.Data.DataSet dsTrackableItem, string strDealerCode, object userState) {
            if ((this.TrackableItemSaveOperationCompleted == null)) {
                this.TrackableItemSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemSaveOperationCompleted);
            }
            // The DataSet is serialized when the call starts, on the caller's thread.
            this.InvokeAsync("TrackableItemSave", new object[] {
                        dsTrackableItem,
                        strDealerCode}, this.TrackableItemSaveOperationCompleted, userState);
        }
        
        private void OnTrackableItemSaveOperationCompleted(object arg) {
            if ((this.TrackableItemSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemSaveCompleted(this, new TrackableItemSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForRestock", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForRestock(string sTrackableNnumber, string strDealerCode) {
            // The parameter name is sent on the wire as it stands, so renaming it would change the
            // request element.
            object[] results = this.Invoke("TrackableItemListForRestock", new object[] {
                        sTrackableNnumber,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemListForRestockAsync(string sTrackableNnumber, string strDealerCode) {
            this.TrackableItemListForRestockAsync(sTrackableNnumber, strDealerCode, null);
        }
        
        public void TrackableItemListForRestockAsync(string sTrackableNnumber, string strDealerCode, object userState) {
            if ((this.TrackableItemListForRestockOperationCompleted == null)) {
                this.TrackableItemListForRestockOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForRestockOperationCompleted);
            }
            this.InvokeAsync("TrackableItemListForRestock", new object[] {
                        sTrackableNnumber,
                        strDealerCode}, this.TrackableItemListForRestockOperationCompleted, userState);
        }
        
        private void OnTrackableItemListForRestockOperationCompleted(object arg) {
            if ((this.TrackableItemListForRestockCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListForRestockCompleted(this, new TrackableItemListForRestockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForPOReservedSaleOrders" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForPOReservedSaleOrders(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, string strDealerCode) {
            // This is the base operation, with no MessageName, so the C# name and the message name
            // are the same.
            object[] results = this.Invoke("TrackableItemListForPOReservedSaleOrders", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderDetailID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemListForPOReservedSaleOrdersAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, string strDealerCode) {
            this.TrackableItemListForPOReservedSaleOrdersAsync(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderDetailID, strDealerCode, null);
        }
        
        public void TrackableItemListForPOReservedSaleOrdersAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, string strDealerCode, object userState) {
            if ((this.TrackableItemListForPOReservedSaleOrdersOperationCompleted == null)) {
                this.TrackableItemListForPOReservedSaleOrdersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForPOReservedSaleOrdersOperationCompleted);
            }
            this.InvokeAsync("TrackableItemListForPOReservedSaleOrders", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderDetailID,
                        strDealerCode}, this.TrackableItemListForPOReservedSaleOrdersOperationCompleted, userState);
        }
        
        private void OnTrackableItemListForPOReservedSaleOrdersOperationCompleted(object arg) {
            if ((this.TrackableItemListForPOReservedSaleOrdersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListForPOReservedSaleOrdersCompleted(this, new TrackableItemListForPOReservedSaleOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForPOReservedSaleOrdersWi" +
            "thSaleID", RequestElementName="TrackableItemListForPOReservedSaleOrdersWithSaleID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TrackableItemListForPOReservedSaleOrdersWithSaleIDResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TrackableItemListForPOReservedSaleOrdersWithSaleIDResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="TrackableItemListForPOReservedSaleOrders1")]
        public System.Data.DataSet TrackableItemListForPOReservedSaleOrders(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, int SaleOrderID, string strDealerCode) {
            // This must match MessageName TrackableItemListForPOReservedSaleOrders1 above.
            object[] results = this.Invoke("TrackableItemListForPOReservedSaleOrders1", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderDetailID,
                        SaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void TrackableItemListForPOReservedSaleOrders1Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, int SaleOrderID, string strDealerCode) {
            this.TrackableItemListForPOReservedSaleOrders1Async(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderDetailID, SaleOrderID, strDealerCode, null);
        }
        
        public void TrackableItemListForPOReservedSaleOrders1Async(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, int SaleOrderID, string strDealerCode, object userState) {
            if ((this.TrackableItemListForPOReservedSaleOrders1OperationCompleted == null)) {
                this.TrackableItemListForPOReservedSaleOrders1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForPOReservedSaleOrders1OperationCompleted);
            }
            // Seven arguments, with SaleOrderID after SaleOrderDetailID, matching the sync
            // overload.
            this.InvokeAsync("TrackableItemListForPOReservedSaleOrders1", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderDetailID,
                        SaleOrderID,
                        strDealerCode}, this.TrackableItemListForPOReservedSaleOrders1OperationCompleted, userState);
        }
        
        private void OnTrackableItemListForPOReservedSaleOrders1OperationCompleted(object arg) {
            if ((this.TrackableItemListForPOReservedSaleOrders1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListForPOReservedSaleOrders1Completed(this, new TrackableItemListForPOReservedSaleOrders1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
