/*
 * Client-side proxy calls for a SOAP web service's inventory and stock-status operations, forming
 * one part of the partial wsMain class built on SoapHttpClientProtocol. Each operation has a
 * blocking method that passes its arguments, in order, to Invoke and casts the first returned
 * element. Most operations also have a pair of Async overloads that hand the same argument array
 * to InvokeAsync. The async path keeps one SendOrPostCallback field per operation, created on
 * first use, which routes completion through a private On...Completed handler into a typed public
 * event. Callers must subscribe to that event before starting an async call, because the handler
 * silently drops the result when nobody is listening.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Cached completion delegate for the reject-return async call. It stays null until the
        /// first TrackableItemListForRejectReturnAsync call creates it, and every later call on
        /// this proxy instance reuses it. Each field below follows the same lazy pattern for its
        /// own operation.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableItemListForRejectReturnOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryListOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryListBySaleOrderIDOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryListWithAuditOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback InventoryListforSiteDispatchOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryByteListOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryListBySiteOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryListByLocationOperationCompleted;

        private System.Threading.SendOrPostCallback InventoryUpdateOperationCompleted;

        /// <summary>
        /// Completion delegate for the overload whose message name is InventoryUpdate1. It is kept
        /// apart from InventoryUpdateOperationCompleted so the two same-named C# update methods
        /// raise different events.
        /// </summary>
        private System.Threading.SendOrPostCallback InventoryUpdate1OperationCompleted;

        private System.Threading.SendOrPostCallback StockStatusDetails_ReorderingOperationCompleted;

        private System.Threading.SendOrPostCallback StockStatusDetails_ValuationOperationCompleted;

        /// <summary>
        /// Raised once for each finished TrackableItemListForRejectReturnAsync call, on the context
        /// InvokeAsync captured when the call began. It carries the reply, any error, the cancelled
        /// flag and the caller's userState.
        /// </summary>
        public event TrackableItemListForRejectReturnCompletedEventHandler TrackableItemListForRejectReturnCompleted;

        public event InventoryListCompletedEventHandler InventoryListCompleted;

        public event InventoryListBySaleOrderIDCompletedEventHandler InventoryListBySaleOrderIDCompleted;

        public event InventoryListWithAuditCompletedEventHandler InventoryListWithAuditCompleted;

        public event InventoryListByteCompletedEventHandler InventoryListByteCompleted;
        
        public event InventoryListforSiteDispatchCompletedEventHandler InventoryListforSiteDispatchCompleted;

        public event InventoryByteListCompletedEventHandler InventoryByteListCompleted;

        public event InventoryListBySiteCompletedEventHandler InventoryListBySiteCompleted;

        public event InventoryListByLocationCompletedEventHandler InventoryListByLocationCompleted;

        /// <summary>
        /// Unlike the other events here, its handler receives plain AsyncCompletedEventArgs with no
        /// result, because the matching service call returns nothing.
        /// </summary>
        public event InventoryUpdateCompletedEventHandler InventoryUpdateCompleted;

        public event InventoryUpdate1CompletedEventHandler InventoryUpdate1Completed;

        public event StockStatusDetails_ReorderingCompletedEventHandler StockStatusDetails_ReorderingCompleted;

        public event StockStatusDetails_ValuationCompletedEventHandler StockStatusDetails_ValuationCompleted;
        
        /// <summary>
        /// Blocks the calling thread until the service replies. A SOAP fault comes back as an
        /// exception thrown from Invoke, not as a null DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForRejectReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForRejectReturn(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, string strDealerCode) {
            // The six values must stay in the same order as the method's parameters. The wrapped
            // literal serializer pairs each array slot with a parameter by position and writes it
            // under that parameter's name. Swapping two int slots would still compile but would
            // send, for example, a LocationID of 5 as the SiteID.
            object[] results = this.Invoke("TrackableItemListForRejectReturn", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderDetailID,
                        strDealerCode});
            // Slot 0 of the results array is the operation's return element; there are no out
            // parameters to read.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState, so the completed handler sees UserState as null and cannot tell
        /// this call apart from other null-state calls.
        /// </summary>
        public void TrackableItemListForRejectReturnAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, string strDealerCode) {
            this.TrackableItemListForRejectReturnAsync(SiteID, LocationID, ProductID, ItemStatusID, SaleOrderDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns as soon as the request is queued. The result arrives later through
        /// TrackableItemListForRejectReturnCompleted, with userState passed through unchanged so
        /// the caller can match replies to requests.
        /// </summary>
        public void TrackableItemListForRejectReturnAsync(int SiteID, int LocationID, int ProductID, int ItemStatusID, int SaleOrderDetailID, string strDealerCode, object userState) {
            // The delegate is created only once per instance. Later calls find it non-null and
            // reuse the same callback into OnTrackableItemListForRejectReturnOperationCompleted.
            if ((this.TrackableItemListForRejectReturnOperationCompleted == null)) {
                this.TrackableItemListForRejectReturnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForRejectReturnOperationCompleted);
            }
            this.InvokeAsync("TrackableItemListForRejectReturn", new object[] {
                        SiteID,
                        LocationID,
                        ProductID,
                        ItemStatusID,
                        SaleOrderDetailID,
                        strDealerCode}, this.TrackableItemListForRejectReturnOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked by the base class on the captured context once the async call ends, whether it
        /// succeeded, failed or was cancelled.
        /// </summary>
        private void OnTrackableItemListForRejectReturnOperationCompleted(object arg) {
            // With no subscriber the completion is discarded, including any error, so a failed
            // call with no listener goes unnoticed.
            if ((this.TrackableItemListForRejectReturnCompleted != null)) {
                // The base class always passes InvokeCompletedEventArgs here, so this cast matches
                // what InvokeAsync delivers.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListForRejectReturnCompleted(this, new TrackableItemListForRejectReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ProductID is marked Optional only on this blocking form. A C# caller who skips it by
        /// naming the other arguments sends 0 for it. The async overloads below take ProductID as
        /// an ordinary required int.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryList(int SiteID, [System.Runtime.InteropServices.OptionalAttribute()] int ProductID, string strDealerCode) {
            // Three request elements are sent in this order: SiteID, ProductID and strDealerCode.
            // The value is serialized even when the caller relied on the Optional default.
            object[] results = this.Invoke("InventoryList", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Shortcut for the four-argument overload with a null userState.
        /// </summary>
        public void InventoryListAsync(int SiteID, int ProductID, string strDealerCode) {
            this.InventoryListAsync(SiteID, ProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// The DataSet reaches subscribers of InventoryListCompleted, not this method's caller.
        /// </summary>
        public void InventoryListAsync(int SiteID, int ProductID, string strDealerCode, object userState) {
            if ((this.InventoryListOperationCompleted == null)) {
                this.InventoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListOperationCompleted);
            }
            this.InvokeAsync("InventoryList", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode}, this.InventoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the whole Results array to the typed event args, together with the error, the
        /// cancel flag and the state.
        /// </summary>
        private void OnInventoryListOperationCompleted(object arg) {
            if ((this.InventoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListCompleted(this, new InventoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Same shape as InventoryList, but the second request element is SaleOrderID instead of
        /// ProductID. Calling InventoryListBySaleOrderID(2, 40, code) sends SiteID 2 and
        /// SaleOrderID 40.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryListBySaleOrderID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryListBySaleOrderID(int SiteID, int SaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("InventoryListBySaleOrderID", new object[] {
                        SiteID,
                        SaleOrderID,
                        strDealerCode});
            // The reply's single return element is cast to DataSet. A type mismatch here throws
            // InvalidCastException in the caller.
            return ((System.Data.DataSet)(results[0]));
        }

        public void InventoryListBySaleOrderIDAsync(int SiteID, int SaleOrderID, string strDealerCode) {
            this.InventoryListBySaleOrderIDAsync(SiteID, SaleOrderID, strDealerCode, null);
        }

        /// <summary>
        /// Starts the sale-order lookup without blocking and reports through
        /// InventoryListBySaleOrderIDCompleted.
        /// </summary>
        public void InventoryListBySaleOrderIDAsync(int SiteID, int SaleOrderID, string strDealerCode, object userState) {
            if ((this.InventoryListBySaleOrderIDOperationCompleted == null)) {
                this.InventoryListBySaleOrderIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListBySaleOrderIDOperationCompleted);
            }
            this.InvokeAsync("InventoryListBySaleOrderID", new object[] {
                        SiteID,
                        SaleOrderID,
                        strDealerCode}, this.InventoryListBySaleOrderIDOperationCompleted, userState);
        }

        /// <summary>
        /// Only raises the event when at least one handler is attached.
        /// </summary>
        private void OnInventoryListBySaleOrderIDOperationCompleted(object arg) {
            if ((this.InventoryListBySaleOrderIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListBySaleOrderIDCompleted(this, new InventoryListBySaleOrderIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Takes the same three arguments, in the same order, as InventoryList, but targets a
        /// different SOAP action, so the two can return differently shaped DataSets.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryListWithAudit", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryListWithAudit(int SiteID, int ProductID, string strDealerCode) {
            object[] results = this.Invoke("InventoryListWithAudit", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Null-userState form of InventoryListWithAuditAsync.
        /// </summary>
        public void InventoryListWithAuditAsync(int SiteID, int ProductID, string strDealerCode) {
            this.InventoryListWithAuditAsync(SiteID, ProductID, strDealerCode, null);
        }

        /// <summary>
        /// The callback field is filled on first use and shared by all later audit-list async calls
        /// on this instance.
        /// </summary>
        public void InventoryListWithAuditAsync(int SiteID, int ProductID, string strDealerCode, object userState) {
            if ((this.InventoryListWithAuditOperationCompleted == null)) {
                this.InventoryListWithAuditOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListWithAuditOperationCompleted);
            }
            this.InvokeAsync("InventoryListWithAudit", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode}, this.InventoryListWithAuditOperationCompleted, userState);
        }

        /// <summary>
        /// Turns the base class's generic completion into InventoryListWithAuditCompletedEventArgs
        /// for subscribers.
        /// </summary>
        private void OnInventoryListWithAuditOperationCompleted(object arg) {
            if ((this.InventoryListWithAuditCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListWithAuditCompleted(this, new InventoryListWithAuditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return element is declared base64Binary, so XmlSerializer decodes the reply's base64
        /// text into a byte array. This proxy does nothing further with those bytes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InventoryListByte(int SiteID, int ProductID, string strDealerCode) {
            object[] results = this.Invoke("InventoryListByte", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode});
            // Slot 0 is already a byte array after deserialization, so only a cast is needed.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState to the full overload.
        /// </summary>
        public void InventoryListByteAsync(int SiteID, int ProductID, string strDealerCode) {
            this.InventoryListByteAsync(SiteID, ProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// The decoded byte array reaches subscribers through InventoryListByteCompleted, not
        /// through a return value.
        /// </summary>
        public void InventoryListByteAsync(int SiteID, int ProductID, string strDealerCode, object userState) {
            if ((this.InventoryListByteOperationCompleted == null)) {
                this.InventoryListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListByteOperationCompleted);
            }
            this.InvokeAsync("InventoryListByte", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode}, this.InventoryListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion in InventoryListByteCompletedEventArgs before raising the event.
        /// </summary>
        private void OnInventoryListByteOperationCompleted(object arg) {
            if ((this.InventoryListByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListByteCompleted(this, new InventoryListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends four values: SiteID, ProductID, mintStockTransferID, then strDealerCode. The third
        /// parameter's name becomes its request element name, so renaming it would change what the
        /// service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryListforSiteDispatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryListforSiteDispatch(int SiteID, int ProductID, int mintStockTransferID, string strDealerCode) {
            object[] results = this.Invoke("InventoryListforSiteDispatch", new object[] {
                        SiteID,
                        ProductID,
                        mintStockTransferID,
                        strDealerCode});
            // Cast of the single return element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience form without userState.
        /// </summary>
        public void InventoryListforSiteDispatchAsync(int SiteID, int ProductID, int mintStockTransferID, string strDealerCode) {
            this.InventoryListforSiteDispatchAsync(SiteID, ProductID, mintStockTransferID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; its result arrives through InventoryListforSiteDispatchCompleted.
        /// </summary>
        public void InventoryListforSiteDispatchAsync(int SiteID, int ProductID, int mintStockTransferID, string strDealerCode, object userState) {
            if ((this.InventoryListforSiteDispatchOperationCompleted == null)) {
                this.InventoryListforSiteDispatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListforSiteDispatchOperationCompleted);
            }
            this.InvokeAsync("InventoryListforSiteDispatch", new object[] {
                        SiteID,
                        ProductID,
                        mintStockTransferID,
                        strDealerCode}, this.InventoryListforSiteDispatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the completion to InventoryListforSiteDispatchCompleted subscribers.
        /// </summary>
        private void OnInventoryListforSiteDispatchOperationCompleted(object arg) {
            if ((this.InventoryListforSiteDispatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListforSiteDispatchCompleted(this, new InventoryListforSiteDispatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Its dealer code parameter is named DealerCode, not strDealerCode as elsewhere. Because
        /// parameter names become request element names, this call sends a differently named
        /// element. The reply is base64Binary, decoded into a byte array.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InventoryByteList(int SiteID, int ProductID, string DealerCode) {
            object[] results = this.Invoke("InventoryByteList", new object[] {
                        SiteID,
                        ProductID,
                        DealerCode});
            // Returns the decoded bytes from slot 0.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards to the full overload with a null userState.
        /// </summary>
        public void InventoryByteListAsync(int SiteID, int ProductID, string DealerCode) {
            this.InventoryByteListAsync(SiteID, ProductID, DealerCode, null);
        }

        /// <summary>
        /// Reuses the lazily created InventoryByteListOperationCompleted delegate for every call
        /// after the first.
        /// </summary>
        public void InventoryByteListAsync(int SiteID, int ProductID, string DealerCode, object userState) {
            if ((this.InventoryByteListOperationCompleted == null)) {
                this.InventoryByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryByteListOperationCompleted);
            }
            this.InvokeAsync("InventoryByteList", new object[] {
                        SiteID,
                        ProductID,
                        DealerCode}, this.InventoryByteListOperationCompleted, userState);
        }

        /// <summary>
        /// Wraps the completion in InventoryByteListCompletedEventArgs.
        /// </summary>
        private void OnInventoryByteListOperationCompleted(object arg) {
            if ((this.InventoryByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryByteListCompleted(this, new InventoryByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// isActive travels as an int, not a bool, so it is serialized as an integer element.
        /// InventoryListBySite(3, 17, 1, code) sends SiteID 3, ProductID 17 and isActive 1.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryListBySite", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryListBySite(int SiteID, int ProductID, int isActive, string strDealerCode) {
            object[] results = this.Invoke("InventoryListBySite", new object[] {
                        SiteID,
                        ProductID,
                        isActive,
                        strDealerCode});
            // Returns slot 0 as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state shortcut for the site-filtered list.
        /// </summary>
        public void InventoryListBySiteAsync(int SiteID, int ProductID, int isActive, string strDealerCode) {
            this.InventoryListBySiteAsync(SiteID, ProductID, isActive, strDealerCode, null);
        }

        /// <summary>
        /// Starts the call and returns at once; InventoryListBySiteCompleted carries the DataSet.
        /// </summary>
        public void InventoryListBySiteAsync(int SiteID, int ProductID, int isActive, string strDealerCode, object userState) {
            if ((this.InventoryListBySiteOperationCompleted == null)) {
                this.InventoryListBySiteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListBySiteOperationCompleted);
            }
            this.InvokeAsync("InventoryListBySite", new object[] {
                        SiteID,
                        ProductID,
                        isActive,
                        strDealerCode}, this.InventoryListBySiteOperationCompleted, userState);
        }

        /// <summary>
        /// Relays the result to InventoryListBySiteCompleted only when it has subscribers.
        /// </summary>
        private void OnInventoryListBySiteOperationCompleted(object arg) {
            if ((this.InventoryListBySiteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListBySiteCompleted(this, new InventoryListBySiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// LocationID sits between ProductID and isActive, unlike in
        /// TrackableItemListForRejectReturn where it follows SiteID. Callers must follow this
        /// method's own parameter order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryListByLocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryListByLocation(int SiteID, int ProductID, int LocationID, int isActive, string strDealerCode) {
            object[] results = this.Invoke("InventoryListByLocation", new object[] {
                        SiteID,
                        ProductID,
                        LocationID,
                        isActive,
                        strDealerCode});
            // Single DataSet return from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState to the six-argument overload.
        /// </summary>
        public void InventoryListByLocationAsync(int SiteID, int ProductID, int LocationID, int isActive, string strDealerCode) {
            this.InventoryListByLocationAsync(SiteID, ProductID, LocationID, isActive, strDealerCode, null);
        }

        /// <summary>
        /// Reports through InventoryListByLocationCompleted once the service replies.
        /// </summary>
        public void InventoryListByLocationAsync(int SiteID, int ProductID, int LocationID, int isActive, string strDealerCode, object userState) {
            if ((this.InventoryListByLocationOperationCompleted == null)) {
                this.InventoryListByLocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryListByLocationOperationCompleted);
            }
            this.InvokeAsync("InventoryListByLocation", new object[] {
                        SiteID,
                        ProductID,
                        LocationID,
                        isActive,
                        strDealerCode}, this.InventoryListByLocationOperationCompleted, userState);
        }

        /// <summary>
        /// Builds the typed event args from the base class's completion data.
        /// </summary>
        private void OnInventoryListByLocationOperationCompleted(object arg) {
            if ((this.InventoryListByLocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryListByLocationCompleted(this, new InventoryListByLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The C# method is named InventoryUpdate, but the SOAP action and request element are
        /// named InventoryAndAuditUpdate, and the reply is read from
        /// InventoryAndAuditUpdateResponse. Invoke finds this method by its C# name, while the
        /// attribute supplies what goes on the wire. The method returns nothing, so only a fault
        /// tells the caller that the update failed.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryAndAuditUpdate", RequestElementName="InventoryAndAuditUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="InventoryAndAuditUpdateResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void InventoryUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // The results array is ignored because the response carries no return value.
            this.Invoke("InventoryUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
        }
        
        /// <summary>
        /// Null-state form of the no-result update.
        /// </summary>
        public void InventoryUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.InventoryUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Sends the same two values as the blocking form. Completion is signalled through
        /// InventoryUpdateCompleted, and success shows only as a null Error.
        /// </summary>
        public void InventoryUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.InventoryUpdateOperationCompleted == null)) {
                this.InventoryUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryUpdateOperationCompleted);
            }
            this.InvokeAsync("InventoryUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.InventoryUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// There is no return value to wrap, so Results is not passed on. Subscribers get just the
        /// error, the cancel flag and the userState.
        /// </summary>
        private void OnInventoryUpdateOperationCompleted(object arg) {
            if ((this.InventoryUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryUpdateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Overloads the void InventoryUpdate above. MessageName InventoryUpdate1 gives this
        /// overload its own client-side message, so the two same-named C# methods map to distinct
        /// operations. On the wire the request element is still InventoryUpdate and the result is
        /// read from InventoryUpdateResult.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryUpdate", RequestElementName="InventoryUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="InventoryUpdateResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("InventoryUpdateResult")]
        [System.Web.Services.WebMethodAttribute(MessageName="InventoryUpdate1")]
        public System.Data.DataSet InventoryUpdate(System.Data.DataSet dsChanges, int SiteID, int ProductID, string strDealerCode) {
            // Uses the message name InventoryUpdate1, not the C# name, to select this overload's
            // metadata. Passing "InventoryUpdate" here would pick the void overload's
            // two-parameter mapping instead.
            object[] results = this.Invoke("InventoryUpdate1", new object[] {
                        dsChanges,
                        SiteID,
                        ProductID,
                        strDealerCode});
            // This overload returns a DataSet from slot 0, unlike the void form.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Carries the InventoryUpdate1 name so its async pair cannot clash with the two-argument
        /// InventoryUpdateAsync overloads.
        /// </summary>
        public void InventoryUpdate1Async(System.Data.DataSet dsChanges, int SiteID, int ProductID, string strDealerCode) {
            this.InventoryUpdate1Async(dsChanges, SiteID, ProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// Sends dsChanges, SiteID, ProductID and strDealerCode in that order, under the
        /// InventoryUpdate1 message.
        /// </summary>
        public void InventoryUpdate1Async(System.Data.DataSet dsChanges, int SiteID, int ProductID, string strDealerCode, object userState) {
            if ((this.InventoryUpdate1OperationCompleted == null)) {
                this.InventoryUpdate1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryUpdate1OperationCompleted);
            }
            this.InvokeAsync("InventoryUpdate1", new object[] {
                        dsChanges,
                        SiteID,
                        ProductID,
                        strDealerCode}, this.InventoryUpdate1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Keeps Results, unlike the void update's handler, so subscribers can read the returned
        /// DataSet.
        /// </summary>
        private void OnInventoryUpdate1OperationCompleted(object arg) {
            if ((this.InventoryUpdate1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryUpdate1Completed(this, new InventoryUpdate1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Eleven values are sent in declaration order. dtDateFrom goes out as an xs:dateTime, the
        /// two exclusion flags and bDisplayBreakdown as booleans, and the rest as ints. The
        /// misspelled bExcludeProductsForecatsQtyZero is also a request element name, so it must
        /// keep its spelling to stay aligned.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockStatusDetails_Reordering", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockStatusDetails_Reordering(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intSupplierID, int intDepartmentID, int intProductCategoryID, bool bExcludeProductsForecatsQtyZero, bool bExcludeProductsBackOrderQtyZero, string strDealerCode, bool bDisplayBreakdown) {
            // The argument order must mirror the parameter list exactly, with bDisplayBreakdown
            // last after strDealerCode.
            object[] results = this.Invoke("StockStatusDetails_Reordering", new object[] {
                        dtDateFrom,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intSupplierID,
                        intDepartmentID,
                        intProductCategoryID,
                        bExcludeProductsForecatsQtyZero,
                        bExcludeProductsBackOrderQtyZero,
                        strDealerCode,
            bDisplayBreakdown});
            // Returns the reordering report as a DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-userState shortcut for the eleven-argument async call.
        /// </summary>
        public void StockStatusDetails_ReorderingAsync(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intSupplierID, int intDepartmentID, int intProductCategoryID, bool bExcludeProductsForecatsQtyZero, bool bExcludeProductsBackOrderQtyZero, string strDealerCode, bool bDisplayBreakdown) {
            this.StockStatusDetails_ReorderingAsync(dtDateFrom, intChannelID, intRegionID, intSiteID, intSupplierID, intDepartmentID, intProductCategoryID, bExcludeProductsForecatsQtyZero, bExcludeProductsBackOrderQtyZero, strDealerCode, bDisplayBreakdown, null);
        }
        
        /// <summary>
        /// Non-blocking form. The report arrives through StockStatusDetails_ReorderingCompleted,
        /// tagged with the given userState.
        /// </summary>
        public void StockStatusDetails_ReorderingAsync(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intSupplierID, int intDepartmentID, int intProductCategoryID, bool bExcludeProductsForecatsQtyZero, bool bExcludeProductsBackOrderQtyZero, string strDealerCode, bool bDisplayBreakdown, object userState) {
            if ((this.StockStatusDetails_ReorderingOperationCompleted == null)) {
                this.StockStatusDetails_ReorderingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockStatusDetails_ReorderingOperationCompleted);
            }
            this.InvokeAsync("StockStatusDetails_Reordering", new object[] {
                        dtDateFrom,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intSupplierID,
                        intDepartmentID,
                        intProductCategoryID,
                        bExcludeProductsForecatsQtyZero,
                        bExcludeProductsBackOrderQtyZero,
                        strDealerCode,
                        bDisplayBreakdown}, this.StockStatusDetails_ReorderingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completion to StockStatusDetails_ReorderingCompleted subscribers, if there
        /// are any.
        /// </summary>
        private void OnStockStatusDetails_ReorderingOperationCompleted(object arg) {
            if ((this.StockStatusDetails_ReorderingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockStatusDetails_ReorderingCompleted(this, new StockStatusDetails_ReorderingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Eight values, all ints except the trailing strDealerCode. intInStockQty is sent as an
        /// integer element in seventh position.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockStatusDetails_Valuation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockStatusDetails_Valuation(int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intInStockQty, string strDealerCode) {
            // Order must match the parameter list: channel, region, site, location, department,
            // product category, in-stock quantity, dealer code.
            object[] results = this.Invoke("StockStatusDetails_Valuation", new object[] {
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intInStockQty,
                        strDealerCode});
            // Returns the valuation DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState to the full async overload.
        /// </summary>
        public void StockStatusDetails_ValuationAsync(int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intInStockQty, string strDealerCode) {
            this.StockStatusDetails_ValuationAsync(intChannelID, intRegionID, intSiteID, intLocationID, intDepartmentID, intProductCategoryID, intInStockQty, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the valuation call and reports through StockStatusDetails_ValuationCompleted.
        /// </summary>
        public void StockStatusDetails_ValuationAsync(int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intInStockQty, string strDealerCode, object userState) {
            if ((this.StockStatusDetails_ValuationOperationCompleted == null)) {
                this.StockStatusDetails_ValuationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockStatusDetails_ValuationOperationCompleted);
            }
            this.InvokeAsync("StockStatusDetails_Valuation", new object[] {
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intInStockQty,
                        strDealerCode}, this.StockStatusDetails_ValuationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion into StockStatusDetails_ValuationCompletedEventArgs for
        /// subscribers.
        /// </summary>
        private void OnStockStatusDetails_ValuationOperationCompleted(object arg) {
            if ((this.StockStatusDetails_ValuationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockStatusDetails_ValuationCompleted(this, new StockStatusDetails_ValuationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes StockStatusDetails_Valuation's arguments plus dtReportDate, inserted as the eighth
        /// value before strDealerCode. Calls cannot be switched between the two methods by
        /// appending a date, because the dealer code moves from slot seven to slot eight.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockStatusDetails_ValuationForOldDays", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockStatusDetails_ValuationForOldDays(int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intInStockQty, System.DateTime dtReportDate, string strDealerCode) {
            // dtReportDate is serialized as an xs:dateTime between intInStockQty and
            // strDealerCode, following the parameter order.
            object[] results = this.Invoke("StockStatusDetails_ValuationForOldDays", new object[] {
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intInStockQty,
                        dtReportDate,
                        strDealerCode});
            // The report comes back as a DataSet in slot 0, and the call blocks until the service
            // answers.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
