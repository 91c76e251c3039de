#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts the PurchaseOrderDetailProductSearchByte call without blocking; the 14 search
        /// values go out in the same order as the operation's parameters, and userState comes back
        /// untouched in the completion event so a caller can tell overlapping searches apart.
        /// </summary>
        public void PurchaseOrderDetailProductSearchByteAsync(int PurchaseOrderID, int IssueSiteID, int InvoiceSiteID, int DeliverySiteID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string ChannelIDs, int ProductDepartmentID, string SupplierProductCode, int SearchType, string strDealerCode, object userState) {
            // The callback is built on the first asynchronous call and stored, so later calls on
            // the same proxy reuse one delegate instead of allocating a new one each time.
            if ((this.PurchaseOrderDetailProductSearchByteOperationCompleted == null)) {
                this.PurchaseOrderDetailProductSearchByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderDetailProductSearchByteOperationCompleted);
            }
            // InvokeAsync finds the SOAP method by this name among the class's methods and reads
            // its parameter list, so the string must match that method's name exactly and the
            // array must follow its parameter order; a mismatch shows up only at run time.
            this.InvokeAsync("PurchaseOrderDetailProductSearchByte", new object[] {
                        PurchaseOrderID,
                        IssueSiteID,
                        InvoiceSiteID,
                        DeliverySiteID,
                        SupplierID,
                        Name,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        ChannelIDs,
                        ProductDepartmentID,
                        SupplierProductCode,
                        SearchType,
                        strDealerCode}, this.PurchaseOrderDetailProductSearchByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous search finishes, and InvokeAsync posts it to the
        /// synchronization context captured at the start, such as the UI thread of a form.
        /// </summary>
        private void OnPurchaseOrderDetailProductSearchByteOperationCompleted(object arg) {
            // With no subscriber the outcome, including any error, is dropped without notice;
            // attach the handler before calling the Async method.
            if ((this.PurchaseOrderDetailProductSearchByteCompleted != null)) {
                // The framework always hands InvokeCompletedEventArgs to this callback, so the
                // cast holds; its Results array carries the return value at index 0.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are copied unchanged, so a failed or cancelled
                // call still raises the event and handlers must check Error before using the
                // result.
                this.PurchaseOrderDetailProductSearchByteCompleted(this, new PurchaseOrderDetailProductSearchByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListPurchaseOrderReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListPurchaseOrderReport(System.DateTime FromDate, System.DateTime ToDate, int intStatus, int intSite, int intSupplier, int intCategory, string strProductName, int intWithTrackable, string strDealerCode) {
            // Blocks until the response arrives; a SOAP fault or transport failure is thrown from
            // here instead of being returned, so callers wrap this in their own error handling.
            object[] results = this.Invoke("ListPurchaseOrderReport", new object[] {
                        FromDate,
                        ToDate,
                        intStatus,
                        intSite,
                        intSupplier,
                        intCategory,
                        strProductName,
                        intWithTrackable,
                        strDealerCode});
            // Document-literal wrapped style gives one return element, so the result array holds
            // the report DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListPurchaseOrderReportAsync(System.DateTime FromDate, System.DateTime ToDate, int intStatus, int intSite, int intSupplier, int intCategory, string strProductName, int intWithTrackable, string strDealerCode) {
            // Forwards null as userState, which is enough when only one report request is
            // outstanding at a time.
            this.ListPurchaseOrderReportAsync(FromDate, ToDate, intStatus, intSite, intSupplier, intCategory, strProductName, intWithTrackable, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListPurchaseOrderReportAsync(System.DateTime FromDate, System.DateTime ToDate, int intStatus, int intSite, int intSupplier, int intCategory, string strProductName, int intWithTrackable, string strDealerCode, object userState) {
            // Same lazy setup as the other operations: each operation keeps its own callback
            // field, so completions of different operations never reach the wrong handler.
            if ((this.ListPurchaseOrderReportOperationCompleted == null)) {
                this.ListPurchaseOrderReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListPurchaseOrderReportOperationCompleted);
            }
            // FromDate and ToDate are written as xsd:dateTime text, so their DateTime.Kind decides
            // whether a time zone offset goes with them.
            this.InvokeAsync("ListPurchaseOrderReport", new object[] {
                        FromDate,
                        ToDate,
                        intStatus,
                        intSite,
                        intSupplier,
                        intCategory,
                        strProductName,
                        intWithTrackable,
                        strDealerCode}, this.ListPurchaseOrderReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListPurchaseOrderReportCompleted with the DataSet wrapped in typed event args; it
        /// does nothing if nobody subscribed.
        /// </summary>
        private void OnListPurchaseOrderReportOperationCompleted(object arg) {
            if ((this.ListPurchaseOrderReportCompleted != null)) {
                // Casting arg is needed because SendOrPostCallback only passes an object.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListPurchaseOrderReportCompleted(this, new ListPurchaseOrderReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderDetailsForManualAllocation" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderDetailsForManualAllocation(int ProductID, int EmployeeID, string strDealerCode) {
            // Sends ProductID, EmployeeID and the dealer code for the manual allocation lookup;
            // the SOAP action for this operation is built from two concatenated literals, and both
            // halves form the single action string the server must recognise.
            object[] results = this.Invoke("PurchaseOrderDetailsForManualAllocation", new object[] {
                        ProductID,
                        EmployeeID,
                        strDealerCode});
            // Returns the DataSet from slot 0 of the results; nothing here checks it for null or
            // empty tables, so callers must do that.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderDetailsForManualAllocationAsync(int ProductID, int EmployeeID, string strDealerCode) {
            // Convenience overload that passes null for userState.
            this.PurchaseOrderDetailsForManualAllocationAsync(ProductID, EmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderDetailsForManualAllocationAsync(int ProductID, int EmployeeID, string strDealerCode, object userState) {
            // First asynchronous call creates the callback; later calls find it already set.
            if ((this.PurchaseOrderDetailsForManualAllocationOperationCompleted == null)) {
                this.PurchaseOrderDetailsForManualAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderDetailsForManualAllocationOperationCompleted);
            }
            // The argument array of three values must stay in step with
            // PurchaseOrderDetailsForManualAllocation's parameters, since InvokeAsync serializes
            // by that method's signature.
            this.InvokeAsync("PurchaseOrderDetailsForManualAllocation", new object[] {
                        ProductID,
                        EmployeeID,
                        strDealerCode}, this.PurchaseOrderDetailsForManualAllocationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the manual allocation lookup, delivered on the context that started
        /// the call.
        /// </summary>
        private void OnPurchaseOrderDetailsForManualAllocationOperationCompleted(object arg) {
            if ((this.PurchaseOrderDetailsForManualAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed args from the raw completion so subscribers read a DataSet
                // result instead of an object array.
                this.PurchaseOrderDetailsForManualAllocationCompleted(this, new PurchaseOrderDetailsForManualAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchPendingReservedPOListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DespatchPendingReservedPOListByte(string POReference, int SupplierID, System.DateTime FromDate, System.DateTime ToDate, int StatusID, int SiteID, int EmployeeID, string strDealerCode) {
            // Sends eight filter values in this order: reference text, supplier, date range,
            // status, site, employee, dealer code.
            object[] results = this.Invoke("DespatchPendingReservedPOListByte", new object[] {
                        POReference,
                        SupplierID,
                        FromDate,
                        ToDate,
                        StatusID,
                        SiteID,
                        EmployeeID,
                        strDealerCode});
            // The return attribute marks the response as base64Binary, so the text the server
            // sends is decoded into this byte array before the cast; what the bytes hold is left
            // to the caller.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DespatchPendingReservedPOListByteAsync(string POReference, int SupplierID, System.DateTime FromDate, System.DateTime ToDate, int StatusID, int SiteID, int EmployeeID, string strDealerCode) {
            // Forwards to the full overload with null userState.
            this.DespatchPendingReservedPOListByteAsync(POReference, SupplierID, FromDate, ToDate, StatusID, SiteID, EmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchPendingReservedPOListByteAsync(string POReference, int SupplierID, System.DateTime FromDate, System.DateTime ToDate, int StatusID, int SiteID, int EmployeeID, string strDealerCode, object userState) {
            // Same one-time creation of this operation's completion callback.
            if ((this.DespatchPendingReservedPOListByteOperationCompleted == null)) {
                this.DespatchPendingReservedPOListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchPendingReservedPOListByteOperationCompleted);
            }
            // Queues the byte-returning variant of the despatch-pending list; it takes the same
            // eight values as DespatchPendingReservedPOList and differs only in the result type.
            this.InvokeAsync("DespatchPendingReservedPOListByte", new object[] {
                        POReference,
                        SupplierID,
                        FromDate,
                        ToDate,
                        StatusID,
                        SiteID,
                        EmployeeID,
                        strDealerCode}, this.DespatchPendingReservedPOListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the byte variant; the typed args hold the decoded byte array.
        /// </summary>
        private void OnDespatchPendingReservedPOListByteOperationCompleted(object arg) {
            if ((this.DespatchPendingReservedPOListByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled pass through, so a handler sees a failed call as an event
                // with Error set rather than an exception.
                this.DespatchPendingReservedPOListByteCompleted(this, new DespatchPendingReservedPOListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchPendingReservedPOList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchPendingReservedPOList(string POReference, int SupplierID, System.DateTime FromDate, System.DateTime ToDate, int StatusID, int SiteID, int EmployeeID, string strDealerCode) {
            // Same filters as the byte variant, but the response is deserialized into a DataSet,
            // so callers can bind it directly without decoding.
            object[] results = this.Invoke("DespatchPendingReservedPOList", new object[] {
                        POReference,
                        SupplierID,
                        FromDate,
                        ToDate,
                        StatusID,
                        SiteID,
                        EmployeeID,
                        strDealerCode});
            // Result slot 0 holds the DataSet built from the response XML.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchPendingReservedPOListAsync(string POReference, int SupplierID, System.DateTime FromDate, System.DateTime ToDate, int StatusID, int SiteID, int EmployeeID, string strDealerCode) {
            // Overload without userState; passes null.
            this.DespatchPendingReservedPOListAsync(POReference, SupplierID, FromDate, ToDate, StatusID, SiteID, EmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchPendingReservedPOListAsync(string POReference, int SupplierID, System.DateTime FromDate, System.DateTime ToDate, int StatusID, int SiteID, int EmployeeID, string strDealerCode, object userState) {
            // Lazily assigns this operation's callback field.
            if ((this.DespatchPendingReservedPOListOperationCompleted == null)) {
                this.DespatchPendingReservedPOListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchPendingReservedPOListOperationCompleted);
            }
            // The order of the eight arguments here must match the order in the blocking method
            // above, as both go through the same parameter list.
            this.InvokeAsync("DespatchPendingReservedPOList", new object[] {
                        POReference,
                        SupplierID,
                        FromDate,
                        ToDate,
                        StatusID,
                        SiteID,
                        EmployeeID,
                        strDealerCode}, this.DespatchPendingReservedPOListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DespatchPendingReservedPOListCompleted when a subscriber exists; otherwise the
        /// result is discarded.
        /// </summary>
        private void OnDespatchPendingReservedPOListOperationCompleted(object arg) {
            if ((this.DespatchPendingReservedPOListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps Results, Error, Cancelled and UserState into the operation's own event
                // args type.
                this.DespatchPendingReservedPOListCompleted(this, new DespatchPendingReservedPOListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReverseReservedPO", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ReverseReservedPO(int[] POIDs, int ReverseType, int EmployeeID, string strDealerCode) {
            // Sends a list of purchase order IDs plus ReverseType and EmployeeID; the int array is
            // serialized as a repeated element list, so an empty array sends no IDs, and the
            // meaning of each ReverseType value is defined by the server.
            object[] results = this.Invoke("ReverseReservedPO", new object[] {
                        POIDs,
                        ReverseType,
                        EmployeeID,
                        strDealerCode});
            // The boolean reply is unboxed from slot 0; true or false is whatever the server
            // reports for the whole batch of IDs, not per order.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ReverseReservedPOAsync(int[] POIDs, int ReverseType, int EmployeeID, string strDealerCode) {
            // Passes null userState to the full overload.
            this.ReverseReservedPOAsync(POIDs, ReverseType, EmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReverseReservedPOAsync(int[] POIDs, int ReverseType, int EmployeeID, string strDealerCode, object userState) {
            // Same lazy creation of the completion callback for the reversal operation.
            if ((this.ReverseReservedPOOperationCompleted == null)) {
                this.ReverseReservedPOOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReverseReservedPOOperationCompleted);
            }
            // The POIDs array object itself is placed in the argument list, so changing its
            // contents before the request is serialized changes what gets sent.
            this.InvokeAsync("ReverseReservedPO", new object[] {
                        POIDs,
                        ReverseType,
                        EmployeeID,
                        strDealerCode}, this.ReverseReservedPOOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the reversal outcome through ReverseReservedPOCompleted on the calling context.
        /// </summary>
        private void OnReverseReservedPOOperationCompleted(object arg) {
            if ((this.ReverseReservedPOCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args expose the unboxed boolean; with Error set the handler should not
                // treat a missing value as false.
                this.ReverseReservedPOCompleted(this, new ReverseReservedPOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GlobalPurchaseOrderDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GlobalPurchaseOrderDetailList(string ProductIDs, string SiteIDs, string ChannelIDs, string ProductcategoryIDs, System.DateTime dtOrderDate, bool bBackOrdered, string strDealerCode) {
            // ProductIDs, SiteIDs, ChannelIDs and ProductcategoryIDs go as plain strings, so any
            // list format inside them is passed through unchanged and must be what the server
            // expects; bBackOrdered is sent as an XML boolean.
            object[] results = this.Invoke("GlobalPurchaseOrderDetailList", new object[] {
                        ProductIDs,
                        SiteIDs,
                        ChannelIDs,
                        ProductcategoryIDs,
                        dtOrderDate,
                        bBackOrdered,
                        strDealerCode});
            // Returns the detail list as a DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GlobalPurchaseOrderDetailListAsync(string ProductIDs, string SiteIDs, string ChannelIDs, string ProductcategoryIDs, System.DateTime dtOrderDate, bool bBackOrdered, string strDealerCode) {
            // Forwards with null userState.
            this.GlobalPurchaseOrderDetailListAsync(ProductIDs, SiteIDs, ChannelIDs, ProductcategoryIDs, dtOrderDate, bBackOrdered, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GlobalPurchaseOrderDetailListAsync(string ProductIDs, string SiteIDs, string ChannelIDs, string ProductcategoryIDs, System.DateTime dtOrderDate, bool bBackOrdered, string strDealerCode, object userState) {
            // Creates this operation's callback once per proxy.
            if ((this.GlobalPurchaseOrderDetailListOperationCompleted == null)) {
                this.GlobalPurchaseOrderDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGlobalPurchaseOrderDetailListOperationCompleted);
            }
            // Seven arguments in the same order as the blocking GlobalPurchaseOrderDetailList.
            this.InvokeAsync("GlobalPurchaseOrderDetailList", new object[] {
                        ProductIDs,
                        SiteIDs,
                        ChannelIDs,
                        ProductcategoryIDs,
                        dtOrderDate,
                        bBackOrdered,
                        strDealerCode}, this.GlobalPurchaseOrderDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the global detail list.
        /// </summary>
        private void OnGlobalPurchaseOrderDetailListOperationCompleted(object arg) {
            if ((this.GlobalPurchaseOrderDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get a GlobalPurchaseOrderDetailListCompletedEventArgs built from the
                // raw completion values.
                this.GlobalPurchaseOrderDetailListCompleted(this, new GlobalPurchaseOrderDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GlobalPurchaseOrderScanItemDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GlobalPurchaseOrderScanItemDetailList(string ProductBarCode, string SiteIDs, string ChannelIDs, System.DateTime dtOrderDate, string strDealerCode) {
            // Looks up global purchase order lines by a single product barcode string instead of
            // ID lists, together with site and channel strings and an order date.
            object[] results = this.Invoke("GlobalPurchaseOrderScanItemDetailList", new object[] {
                        ProductBarCode,
                        SiteIDs,
                        ChannelIDs,
                        dtOrderDate,
                        strDealerCode});
            // Returns the DataSet in slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GlobalPurchaseOrderScanItemDetailListAsync(string ProductBarCode, string SiteIDs, string ChannelIDs, System.DateTime dtOrderDate, string strDealerCode) {
            // Null userState convenience overload.
            this.GlobalPurchaseOrderScanItemDetailListAsync(ProductBarCode, SiteIDs, ChannelIDs, dtOrderDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GlobalPurchaseOrderScanItemDetailListAsync(string ProductBarCode, string SiteIDs, string ChannelIDs, System.DateTime dtOrderDate, string strDealerCode, object userState) {
            // One-time callback creation for the scan item lookup.
            if ((this.GlobalPurchaseOrderScanItemDetailListOperationCompleted == null)) {
                this.GlobalPurchaseOrderScanItemDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGlobalPurchaseOrderScanItemDetailListOperationCompleted);
            }
            // Five arguments, matching the blocking method's order with ProductBarCode first.
            this.InvokeAsync("GlobalPurchaseOrderScanItemDetailList", new object[] {
                        ProductBarCode,
                        SiteIDs,
                        ChannelIDs,
                        dtOrderDate,
                        strDealerCode}, this.GlobalPurchaseOrderScanItemDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the scan item event when someone listens.
        /// </summary>
        private void OnGlobalPurchaseOrderScanItemDetailListOperationCompleted(object arg) {
            if ((this.GlobalPurchaseOrderScanItemDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the raw completion values into the typed event args without inspecting
                // them.
                this.GlobalPurchaseOrderScanItemDetailListCompleted(this, new GlobalPurchaseOrderScanItemDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GlobalPurchaseOrderpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GlobalPurchaseOrderpdate(System.Data.DataSet dsGlobalPo, int iWorkStationID, string strDealerCode) {
            // Sends the whole dsGlobalPo DataSet as XML together with the workstation ID; the name
            // GlobalPurchaseOrderpdate must stay exactly as written because it matches both the
            // SOAP action and the server's operation.
            object[] results = this.Invoke("GlobalPurchaseOrderpdate", new object[] {
                        dsGlobalPo,
                        iWorkStationID,
                        strDealerCode});
            // The returned DataSet is a new object built from the response, so any changes the
            // server made are visible only here and not in the dsGlobalPo the caller passed in.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GlobalPurchaseOrderpdateAsync(System.Data.DataSet dsGlobalPo, int iWorkStationID, string strDealerCode) {
            // Forwards with null userState.
            this.GlobalPurchaseOrderpdateAsync(dsGlobalPo, iWorkStationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GlobalPurchaseOrderpdateAsync(System.Data.DataSet dsGlobalPo, int iWorkStationID, string strDealerCode, object userState) {
            // Lazily creates the update callback.
            if ((this.GlobalPurchaseOrderpdateOperationCompleted == null)) {
                this.GlobalPurchaseOrderpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGlobalPurchaseOrderpdateOperationCompleted);
            }
            // The DataSet is serialized when the request is sent, not when this line runs, so it
            // should not be changed until the completion event fires.
            this.InvokeAsync("GlobalPurchaseOrderpdate", new object[] {
                        dsGlobalPo,
                        iWorkStationID,
                        strDealerCode}, this.GlobalPurchaseOrderpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the global update.
        /// </summary>
        private void OnGlobalPurchaseOrderpdateOperationCompleted(object arg) {
            if ((this.GlobalPurchaseOrderpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Typed args hold the server's returned DataSet; an Error here means the update
                // outcome is unknown to the client.
                this.GlobalPurchaseOrderpdateCompleted(this, new GlobalPurchaseOrderpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockInventoryLocationSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockInventoryLocationSearch(int SiteID, int ProductID, string strDealerCode) {
            // Requests stock locations for one product at one site, filtered by the dealer code.
            object[] results = this.Invoke("StockInventoryLocationSearch", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode});
            // Returns the location DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockInventoryLocationSearchAsync(int SiteID, int ProductID, string strDealerCode) {
            // Passes null userState.
            this.StockInventoryLocationSearchAsync(SiteID, ProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockInventoryLocationSearchAsync(int SiteID, int ProductID, string strDealerCode, object userState) {
            // One-time callback setup for the location search.
            if ((this.StockInventoryLocationSearchOperationCompleted == null)) {
                this.StockInventoryLocationSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockInventoryLocationSearchOperationCompleted);
            }
            // Three arguments in the order SiteID, ProductID, dealer code, as in the blocking
            // method.
            this.InvokeAsync("StockInventoryLocationSearch", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode}, this.StockInventoryLocationSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises StockInventoryLocationSearchCompleted when subscribed.
        /// </summary>
        private void OnStockInventoryLocationSearchOperationCompleted(object arg) {
            if ((this.StockInventoryLocationSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the completion values into the typed args.
                this.StockInventoryLocationSearchCompleted(this, new StockInventoryLocationSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockHistoryReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockHistoryReport(int SupplierID, int Category, int Department, string SupplierProductCode, string ProductCode, string ProductName, int CurrentStatus, int SiteId, string strDealerCode, int EmployeeID, System.DateTime ReceivedDatefrom, System.DateTime ReceivedDateto, System.DateTime solddatefrom, System.DateTime solddateTo) {
            // Fourteen values go out; unlike most operations here the dealer code is ninth,
            // between SiteId and EmployeeID, so adding or reordering parameters must keep this
            // array in the same order as the signature; the received and sold date ranges form two
            // separate pairs.
            object[] results = this.Invoke("StockHistoryReport", new object[] {
                        SupplierID,
                        Category,
                        Department,
                        SupplierProductCode,
                        ProductCode,
                        ProductName,
                        CurrentStatus,
                        SiteId,
                        strDealerCode,
                        EmployeeID,
                        ReceivedDatefrom,
                        ReceivedDateto,
                        solddatefrom,
                        solddateTo});
            // Slot 0 carries the stock history DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockHistoryReportAsync(int SupplierID, int Category, int Department, string SupplierProductCode, string ProductCode, string ProductName, int CurrentStatus, int SiteId, string strDealerCode, int EmployeeID, System.DateTime ReceivedDatefrom, System.DateTime ReceivedDateto, System.DateTime solddatefrom, System.DateTime solddateTo) {
            // Forwards all fourteen values plus null userState.
            this.StockHistoryReportAsync(SupplierID, Category, Department, SupplierProductCode, ProductCode, ProductName, CurrentStatus, SiteId, strDealerCode, EmployeeID, ReceivedDatefrom, ReceivedDateto, solddatefrom, solddateTo, null);
        }
        
        /// <remarks/>
        public void StockHistoryReportAsync(int SupplierID, int Category, int Department, string SupplierProductCode, string ProductCode, string ProductName, int CurrentStatus, int SiteId, string strDealerCode, int EmployeeID, System.DateTime ReceivedDatefrom, System.DateTime ReceivedDateto, System.DateTime solddatefrom, System.DateTime solddateTo, object userState) {
            // Creates the history callback once.
            if ((this.StockHistoryReportOperationCompleted == null)) {
                this.StockHistoryReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockHistoryReportOperationCompleted);
            }
            // Mirrors the blocking call's argument order exactly, including the dealer code in
            // ninth place.
            this.InvokeAsync("StockHistoryReport", new object[] {
                        SupplierID,
                        Category,
                        Department,
                        SupplierProductCode,
                        ProductCode,
                        ProductName,
                        CurrentStatus,
                        SiteId,
                        strDealerCode,
                        EmployeeID,
                        ReceivedDatefrom,
                        ReceivedDateto,
                        solddatefrom,
                        solddateTo}, this.StockHistoryReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the stock history report.
        /// </summary>
        private void OnStockHistoryReportOperationCompleted(object arg) {
            if ((this.StockHistoryReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive the DataSet through StockHistoryReportCompletedEventArgs.
                this.StockHistoryReportCompleted(this, new StockHistoryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HistoryOfMovement", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HistoryOfMovement(int TrackableItemID, string strDealerCode) {
            // Fetches the movement history of a single trackable item by its ID.
            object[] results = this.Invoke("HistoryOfMovement", new object[] {
                        TrackableItemID,
                        strDealerCode});
            // Returns the movement DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HistoryOfMovementAsync(int TrackableItemID, string strDealerCode) {
            // Null userState overload.
            this.HistoryOfMovementAsync(TrackableItemID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HistoryOfMovementAsync(int TrackableItemID, string strDealerCode, object userState) {
            // Lazily sets this operation's callback field.
            if ((this.HistoryOfMovementOperationCompleted == null)) {
                this.HistoryOfMovementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHistoryOfMovementOperationCompleted);
            }
            // Two arguments: item ID first, dealer code second.
            this.InvokeAsync("HistoryOfMovement", new object[] {
                        TrackableItemID,
                        strDealerCode}, this.HistoryOfMovementOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises HistoryOfMovementCompleted on the starting context.
        /// </summary>
        private void OnHistoryOfMovementOperationCompleted(object arg) {
            if ((this.HistoryOfMovementCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled flow through to the typed args unchanged.
                this.HistoryOfMovementCompleted(this, new HistoryOfMovementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockMovement", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockMovement(int ProductID, System.DateTime FromDate, System.DateTime ToDate, int ObjectTypeID, string strDealerCode) {
            // Synchronous stock movement query for one product over a date range, filtered by
            // ObjectTypeID; the array order matches the parameter order.
            object[] results = this.Invoke("StockMovement", new object[] {
                        ProductID,
                        FromDate,
                        ToDate,
                        ObjectTypeID,
                        strDealerCode});
            // The movement DataSet comes back in slot 0; a fault is thrown from Invoke before this
            // line runs.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}

#pragma warning restore 1591
