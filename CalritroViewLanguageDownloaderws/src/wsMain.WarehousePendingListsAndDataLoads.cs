/*
 * Client-side SOAP calls for warehouse pending-work searches, warehouse-status and pick-list
 * updates, and bulk lead, customer and dealer data loads, each offered in a blocking form and an
 * event-based asynchronous form. A blocking method packs its arguments into an object array in
 * server order, calls the base Invoke and casts element 0 of the result array to its return type.
 * The asynchronous path runs from the overload without a state object to the one with it, which
 * creates the method's callback field on first use and passes it to InvokeAsync. When the call
 * finishes, the base class calls the private On...OperationCompleted method, which wraps the
 * outcome in a typed event-args object and raises the public Completed event. Apart from the
 * events, the callback fields are the only instance state declared here, and three of the DataSet
 * loaders also need the cCalritroAuthenticationValue member set before they are called.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// One completion delegate per web method, created lazily by the matching Async overload on
        /// its first call and reused by every later async call of that method on this instance.
        /// </summary>
        private System.Threading.SendOrPostCallback PendingDespathSearchForManagerByteOperationCompleted;
        
        /// <summary>
        /// Completion callback for the allocation search. It stays null until
        /// PendingAllocationSearchForManagerByteAsync first runs, then points at
        /// OnPendingAllocationSearchForManagerByteOperationCompleted for the life of this proxy
        /// instance.
        /// </summary>
        private System.Threading.SendOrPostCallback PendingAllocationSearchForManagerByteOperationCompleted;
        
        /// <summary>
        /// Same lazy pattern for the pick-list search. The field is only ever assigned, never
        /// cleared, so after the first async call it serves every later one.
        /// </summary>
        private System.Threading.SendOrPostCallback PendingPickListSearchForManagerByteOperationCompleted;

        /// <summary>
        /// Callback for the fulfilment despatch search with its date range, assigned once by the
        /// async overload that takes userState.
        /// </summary>
        private System.Threading.SendOrPostCallback PendingFulfillmentDespatchSearchForManagerByteOperationCompleted;

        /// <summary>
        /// Callback for the warehouse-status save, the only operation in this file whose result is
        /// an int rather than a byte array or DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderDetailSaveWarehouseStatusOperationCompleted;

        /// <summary>
        /// Callback for the pick-list print batch update, whose completion carries a DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderPickListPrintBatchUpdateOperationCompleted;

        /// <summary>
        /// Callback for the per-order pick location lookup.
        /// </summary>
        private System.Threading.SendOrPostCallback PickListLocationListOperationCompleted;

        /// <summary>
        /// Callback for the lead loader, whose result is a base64-decoded byte array.
        /// </summary>
        private System.Threading.SendOrPostCallback LeadAllDataLoadByteOperationCompleted;
        /// <summary>
        /// Callback for the customer lookup loader. That call sends the authentication header, but
        /// the callback itself takes no part in it.
        /// </summary>
        private System.Threading.SendOrPostCallback CustomerB2BAllLookupDataDataLoadOperationCompleted;

        /// <summary>
        /// Callback for the DataSet form of the customer loader.
        /// </summary>
        private System.Threading.SendOrPostCallback CustomerB2BAllDataLoadOperationCompleted;

        /// <summary>
        /// Callback for the byte-array form of the customer loader. It is a separate field, so its
        /// completions raise CustomerB2BAllDataLoadByteCompleted and not the DataSet form's event.
        /// </summary>
        private System.Threading.SendOrPostCallback CustomerB2BAllDataLoadByteOperationCompleted;
        /// <summary>
        /// Callback for the dealer lookup loader, the last of the lazily created completion
        /// delegates in this file.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerAllLookupDataDataLoadOperationCompleted;
        
        /// <remarks/>
        public event PendingDespathSearchForManagerByteCompletedEventHandler PendingDespathSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingAllocationSearchForManagerByteCompletedEventHandler PendingAllocationSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event PendingPickListSearchForManagerByteCompletedEventHandler PendingPickListSearchForManagerByteCompleted;

        /// <remarks/>
        public event PendingFulfillmentDespatchSearchForManagerByteCompletedEventHandler PendingFulfillmentDespatchSearchForManagerByteCompleted;

        /// <remarks/>
        public event SaleOrderDetailSaveWarehouseStatusCompletedEventHandler SaleOrderDetailSaveWarehouseStatusCompleted;
        
        /// <remarks/>
        public event SaleOrderPickListPrintBatchUpdateCompletedEventHandler SaleOrderPickListPrintBatchUpdateCompleted;

        /// <remarks/>
        public event PickListLocationListCompletedEventHandler PickListLocationListCompleted;

        /// <remarks/>
        public event LeadAllDataLoadByteCompletedEventHandler LeadAllDataLoadByteCompleted;
        /// <remarks/>
        public event CustomerB2BAllLookupDataDataLoadCompletedEventHandler CustomerB2BAllLookupDataDataLoadCompleted;

        /// <remarks/>
        public event CustomerB2BAllDataLoadCompletedEventHandler CustomerB2BAllDataLoadCompleted;

        /// <remarks/>
        public event CustomerB2BAllDataLoadByteCompletedEventHandler CustomerB2BAllDataLoadByteCompleted;
        /// <remarks/>
        public event DealerAllLookupDataDataLoadCompletedEventHandler DealerAllLookupDataDataLoadCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDespathSearchForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingDespathSearchForManagerByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, int iSearchType, int iDisplayRecords, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID) {
            // Blocking call: it waits for the SOAP response and raises any server fault or
            // transport failure as an exception to the caller.
            object[] results = this.Invoke("PendingDespathSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        iSearchType,
                        iDisplayRecords,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iOrderStatusID,
                        iChannelID});
            // The return value is marked base64Binary, so the service sends the payload as base64
            // text and the serializer decodes it to raw bytes here. The client must decode those
            // bytes itself. The cast yields null if the response element is absent.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingDespathSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, int iSearchType, int iDisplayRecords, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID) {
            // Forwards with a null userState. Concurrent calls made without a state object cannot
            // be told apart in the completion handler, and the base InvokeAsync may refuse a
            // second pending call that shares the same state.
            this.PendingDespathSearchForManagerByteAsync(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, strProductBarcode, iSearchType, iDisplayRecords, sSaleOrderRef, sCustomerDealerName, iOrderStatusID, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingDespathSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, int iSearchType, int iDisplayRecords, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID, object userState) {
            // Lazy creation keeps the delegate off the heap until the async form is first used.
            // Replacing this null check with a fresh delegate on each call would still work, but
            // would allocate a new delegate every time.
            if ((this.PendingDespathSearchForManagerByteOperationCompleted == null)) {
                // The check and assignment are not synchronized. If two threads race here, each
                // builds a delegate to the same instance method, so whichever one is stored calls
                // the same handler.
                this.PendingDespathSearchForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingDespathSearchForManagerByteOperationCompleted);
            }
            // The argument array must follow the server's parameter order exactly. With the
            // wrapped literal style, elements are matched by name and order, so a reordered or
            // renamed value reaches the server empty or in the wrong slot.
            this.InvokeAsync("PendingDespathSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        iSearchType,
                        iDisplayRecords,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iOrderStatusID,
                        iChannelID}, this.PendingDespathSearchForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// The SendOrPostCallback handed to InvokeAsync for this method. The argument is always the
        /// framework's InvokeCompletedEventArgs, so the cast cannot fail for this path.
        /// </summary>
        private void OnPendingDespathSearchForManagerByteOperationCompleted(object arg) {
            // The completion event is raised only when a handler is attached. Without a subscriber
            // the result, including any error, is dropped without being reported.
            if ((this.PendingDespathSearchForManagerByteCompleted != null)) {
                // Results holds the deserialized return values in the same order as from the
                // blocking Invoke, so element 0 is the byte array that
                // PendingDespathSearchForManagerByte would have returned.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState pass through unchanged. When Error is
                // set or Cancelled is true, reading Result on the event args throws rather than
                // returning a partial value.
                this.PendingDespathSearchForManagerByteCompleted(this, new PendingDespathSearchForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingAllocationSearchForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingAllocationSearchForManagerByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, string sSaleOrderRef, string sCustomerDealerName, int iChannelID) {
            // The same parameter list as the despatch search, without the search type, record
            // count and order status. Values must stay in this order to match the server contract.
            object[] results = this.Invoke("PendingAllocationSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iChannelID});
            // Base64-decoded payload. It may be null when the service returns no element.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingAllocationSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, string sSaleOrderRef, string sCustomerDealerName, int iChannelID) {
            // Forwards the eight service arguments in their declared order and adds only the
            // trailing userState, here null.
            this.PendingAllocationSearchForManagerByteAsync(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, strProductBarcode, sSaleOrderRef, sCustomerDealerName, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingAllocationSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, string sSaleOrderRef, string sCustomerDealerName, int iChannelID, object userState) {
            // Created on first asynchronous use, as with the despatch search, and reused for every
            // later allocation search on this instance.
            if ((this.PendingAllocationSearchForManagerByteOperationCompleted == null)) {
                // The delegate is bound to this instance's handler, so completions raise the
                // allocation event on this proxy and on no other wsMain object.
                this.PendingAllocationSearchForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingAllocationSearchForManagerByteOperationCompleted);
            }
            // This argument array must match the one in the blocking
            // PendingAllocationSearchForManagerByte. A change to one list has to be made to the
            // other, or the two forms would send different requests for the same operation.
            this.InvokeAsync("PendingAllocationSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iChannelID}, this.PendingAllocationSearchForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each completed allocation search, whether the call succeeded, failed or
        /// was cancelled.
        /// </summary>
        private void OnPendingAllocationSearchForManagerByteOperationCompleted(object arg) {
            // With no subscriber the outcome, including any failure, is discarded and never
            // reported.
            if ((this.PendingAllocationSearchForManagerByteCompleted != null)) {
                // Calls started through InvokeAsync complete with InvokeCompletedEventArgs, which
                // is what this callback is registered for.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are copied through, so a handler can use the
                // userState it supplied to match this completion to the call that started it.
                this.PendingAllocationSearchForManagerByteCompleted(this, new PendingAllocationSearchForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingPickListSearchForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingPickListSearchForManagerByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID) {
            // Unlike the other pending searches, this one takes no product barcode. The argument
            // order mirrors the signature and must match the server.
            object[] results = this.Invoke("PendingPickListSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iOrderStatusID,
                        iChannelID});
            // Base64-decoded payload, as with the other Byte methods.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingPickListSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID) {
            // Forwards the eight arguments with a null userState. This search has no barcode
            // parameter, so strProductBarcode does not appear in either list.
            this.PendingPickListSearchForManagerByteAsync(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, sSaleOrderRef, sCustomerDealerName, iOrderStatusID, iChannelID, null);
        }
        
        /// <remarks/>
        public void PendingPickListSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID, object userState) {
            // Lazily creates the pick-list completion delegate on the first asynchronous call.
            if ((this.PendingPickListSearchForManagerByteOperationCompleted == null)) {
                // Binds the callback to OnPendingPickListSearchForManagerByteOperationCompleted on
                // this instance.
                this.PendingPickListSearchForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingPickListSearchForManagerByteOperationCompleted);
            }
            // Same argument order as the blocking pick-list search; iOrderStatusID sits between
            // the customer name and the channel, and moving it would shift the values the server
            // receives.
            this.InvokeAsync("PendingPickListSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iOrderStatusID,
                        iChannelID}, this.PendingPickListSearchForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked by the base class once the pick-list search finishes, in any outcome.
        /// </summary>
        private void OnPendingPickListSearchForManagerByteOperationCompleted(object arg) {
            // Skipped entirely when nothing is subscribed to
            // PendingPickListSearchForManagerByteCompleted.
            if ((this.PendingPickListSearchForManagerByteCompleted != null)) {
                // The incoming object is the framework's completion record for this InvokeAsync
                // call.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed event args receive the raw results array together with the error,
                // cancellation flag and caller state, unchanged.
                this.PendingPickListSearchForManagerByteCompleted(this, new PendingPickListSearchForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingFulfillmentDespatchSearchForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingFulfillmentDespatchSearchForManagerByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, string sSaleOrderRef, string sCustomerDealerName, int iFulfillmentSupplierOrderStatusID, System.DateTime dtDateFrom, System.DateTime dtDateTo) {
            // The two DateTime values are serialized as xs:dateTime. If their Kind is Local or
            // Utc, an offset is written, and the server may shift the range boundaries.
            object[] results = this.Invoke("PendingFulfillmentDespatchSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iFulfillmentSupplierOrderStatusID,
                        dtDateFrom,
                        dtDateTo});
            // Base64-decoded payload. It may be null when the service returns no element.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PendingFulfillmentDespatchSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, string sSaleOrderRef, string sCustomerDealerName, int iFulfillmentSupplierOrderStatusID, System.DateTime dtDateFrom, System.DateTime dtDateTo) {
            // Passes the date range on unchanged, so the DateTime Kind of each value affects the
            // asynchronous request exactly as it does the blocking one.
            this.PendingFulfillmentDespatchSearchForManagerByteAsync(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, strProductBarcode, sSaleOrderRef, sCustomerDealerName, iFulfillmentSupplierOrderStatusID, dtDateFrom, dtDateTo, null);
        }
        
        /// <remarks/>
        public void PendingFulfillmentDespatchSearchForManagerByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, string sSaleOrderRef, string sCustomerDealerName, int iFulfillmentSupplierOrderStatusID, System.DateTime dtDateFrom, System.DateTime dtDateTo, object userState) {
            // Lazy creation of the fulfilment despatch callback, done once per proxy instance.
            if ((this.PendingFulfillmentDespatchSearchForManagerByteOperationCompleted == null)) {
                // The delegate targets
                // OnPendingFulfillmentDespatchSearchForManagerByteOperationCompleted, which raises
                // the matching public event.
                this.PendingFulfillmentDespatchSearchForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingFulfillmentDespatchSearchForManagerByteOperationCompleted);
            }
            // Ten values with the range last: dtDateFrom must stay ahead of dtDateTo in this
            // array, or the server would read the range with its bounds swapped.
            this.InvokeAsync("PendingFulfillmentDespatchSearchForManagerByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iFulfillmentSupplierOrderStatusID,
                        dtDateFrom,
                        dtDateTo}, this.PendingFulfillmentDespatchSearchForManagerByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the fulfilment despatch search completes, successfully or not.
        /// </summary>
        private void OnPendingFulfillmentDespatchSearchForManagerByteOperationCompleted(object arg) {
            // No handler means the byte array and any error are simply dropped.
            if ((this.PendingFulfillmentDespatchSearchForManagerByteCompleted != null)) {
                // Cast of the completion record handed over by the base class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed event with the full results array; a handler should test Error
                // and Cancelled before reading the byte array.
                this.PendingFulfillmentDespatchSearchForManagerByteCompleted(this, new PendingFulfillmentDespatchSearchForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetailSaveWarehouseStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaleOrderDetailSaveWarehouseStatus(System.Data.DataSet dsChanges, string strDealerCode) {
            // The whole DataSet is serialized into the request, schema included. Sending only
            // changed rows keeps the message small, as the parameter name suggests.
            object[] results = this.Invoke("SaleOrderDetailSaveWarehouseStatus", new object[] {
                        dsChanges,
                        strDealerCode});
            // The integer comes straight from the server. Its meaning, such as a row count or a
            // status code, is defined by the service.
            return ((int)(results[0]));
        }

        /// <remarks/>
        public void SaleOrderDetailSaveWarehouseStatusAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards the DataSet and dealer code with a null userState.
            this.SaleOrderDetailSaveWarehouseStatusAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void SaleOrderDetailSaveWarehouseStatusAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // First asynchronous save on this instance creates the callback; later saves reuse it.
            if ((this.SaleOrderDetailSaveWarehouseStatusOperationCompleted == null)) {
                // Binds the save's completion to
                // OnSaleOrderDetailSaveWarehouseStatusOperationCompleted.
                this.SaleOrderDetailSaveWarehouseStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailSaveWarehouseStatusOperationCompleted);
            }
            // The async form of the save. The DataSet is serialized when the request is built, so
            // edits made to it after this call returns may or may not be sent.
            this.InvokeAsync("SaleOrderDetailSaveWarehouseStatus", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaleOrderDetailSaveWarehouseStatusOperationCompleted, userState);
        }

        /// <summary>
        /// Called once per finished asynchronous save, including failed and cancelled ones.
        /// </summary>
        private void OnSaleOrderDetailSaveWarehouseStatusOperationCompleted(object arg) {
            // When nobody listens, the outcome of the save is never seen by the caller, including
            // a server fault.
            if ((this.SaleOrderDetailSaveWarehouseStatusCompleted != null)) {
                // Cast of the completion record produced by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The int result stays inside Results. Being a value type it has no null to mark a
                // missing answer, so Error and Cancelled are the only signals that no result is
                // available.
                this.SaleOrderDetailSaveWarehouseStatusCompleted(this, new SaleOrderDetailSaveWarehouseStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderPickListPrintBatchUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderPickListPrintBatchUpdate(string sSaleOrderIDs, string strDealerCode) {
            // The order IDs travel as a single string. Splitting and validating it happens on the
            // server, so the separator format must match what the service expects.
            object[] results = this.Invoke("SaleOrderPickListPrintBatchUpdate", new object[] {
                        sSaleOrderIDs,
                        strDealerCode});
            // The DataSet is rebuilt from the inline schema and diffgram in the response. The
            // result is null if the service returns nothing.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SaleOrderPickListPrintBatchUpdateAsync(string sSaleOrderIDs, string strDealerCode) {
            // Forwards the order ID string and dealer code with a null userState.
            this.SaleOrderPickListPrintBatchUpdateAsync(sSaleOrderIDs, strDealerCode, null);
        }

        /// <remarks/>
        public void SaleOrderPickListPrintBatchUpdateAsync(string sSaleOrderIDs, string strDealerCode, object userState) {
            // Creates the print batch callback on the first asynchronous call only.
            if ((this.SaleOrderPickListPrintBatchUpdateOperationCompleted == null)) {
                // The delegate's target raises SaleOrderPickListPrintBatchUpdateCompleted.
                this.SaleOrderPickListPrintBatchUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderPickListPrintBatchUpdateOperationCompleted);
            }
            // Asynchronous form. The result DataSet arrives through
            // SaleOrderPickListPrintBatchUpdateCompleted, and only if a handler is attached.
            this.InvokeAsync("SaleOrderPickListPrintBatchUpdate", new object[] {
                        sSaleOrderIDs,
                        strDealerCode}, this.SaleOrderPickListPrintBatchUpdateOperationCompleted, userState);
        }

        /// <summary>
        /// Completion handler for the print batch update, called by the base class in every
        /// outcome.
        /// </summary>
        private void OnSaleOrderPickListPrintBatchUpdateOperationCompleted(object arg) {
            // The event is raised only if a handler is attached.
            if ((this.SaleOrderPickListPrintBatchUpdateCompleted != null)) {
                // Cast of the completion record passed in by the base class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet result travels inside the results array handed to the event args,
                // along with any error.
                this.SaleOrderPickListPrintBatchUpdateCompleted(this, new SaleOrderPickListPrintBatchUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PickListLocationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PickListLocationList(int iSaleOrderID, string strDealerCode) {
            // Blocking call: it returns the pick locations for one sale order as a DataSet.
            object[] results = this.Invoke("PickListLocationList", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            // The cast yields null if no DataSet came back, so callers must test the result before
            // reading its tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PickListLocationListAsync(int iSaleOrderID, string strDealerCode) {
            // Forwards the sale order ID and dealer code with a null userState.
            this.PickListLocationListAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PickListLocationListAsync(int iSaleOrderID, string strDealerCode, object userState) {
            // Lazy creation of the pick location callback, once per proxy instance.
            if ((this.PickListLocationListOperationCompleted == null)) {
                // Binds the callback to OnPickListLocationListOperationCompleted.
                this.PickListLocationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPickListLocationListOperationCompleted);
            }
            // Same two values, in the same order, as the blocking PickListLocationList sends.
            this.InvokeAsync("PickListLocationList", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.PickListLocationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per completed pick location lookup.
        /// </summary>
        private void OnPickListLocationListOperationCompleted(object arg) {
            // Without a subscriber to PickListLocationListCompleted the result is discarded.
            if ((this.PickListLocationListCompleted != null)) {
                // Cast of the completion record produced by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed event with the results, error, cancellation flag and caller
                // state.
                this.PickListLocationListCompleted(this, new PickListLocationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadAllDataLoadByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] LeadAllDataLoadByte(int iLeadID, string strDealerCode) {
            // Blocking call: the lead data comes back as base64-decoded bytes rather than a
            // DataSet.
            object[] results = this.Invoke("LeadAllDataLoadByte", new object[] {
                        iLeadID,
                        strDealerCode});
            // Callers get raw bytes; turning them into records is left to the caller, and a null
            // result has to be handled as no data.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void LeadAllDataLoadByteAsync(int iLeadID, string strDealerCode) {
            // Forwards the lead ID and dealer code with a null userState.
            this.LeadAllDataLoadByteAsync(iLeadID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadAllDataLoadByteAsync(int iLeadID, string strDealerCode, object userState) {
            // Creates the lead loader's callback on its first asynchronous use.
            if ((this.LeadAllDataLoadByteOperationCompleted == null)) {
                // The delegate targets OnLeadAllDataLoadByteOperationCompleted on this instance.
                this.LeadAllDataLoadByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadAllDataLoadByteOperationCompleted);
            }
            // Argument order matches the blocking LeadAllDataLoadByte: lead ID first, then dealer
            // code.
            this.InvokeAsync("LeadAllDataLoadByte", new object[] {
                        iLeadID,
                        strDealerCode}, this.LeadAllDataLoadByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the lead loader, run in every outcome.
        /// </summary>
        private void OnLeadAllDataLoadByteOperationCompleted(object arg) {
            // Skipped when no handler is attached, so an unobserved failure goes unreported.
            if ((this.LeadAllDataLoadByteCompleted != null)) {
                // Cast of the completion record handed over by the base class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises LeadAllDataLoadByteCompleted with the results array; the bytes are at
                // element 0 as in the blocking call.
                this.LeadAllDataLoadByteCompleted(this, new LeadAllDataLoadByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerB2BAllLookupDataDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet CustomerB2BAllLookupDataDataLoad(string strDealerCode) {
            // The SoapHeader attribute sends the cCalritroAuthenticationValue member as a request
            // header. That member must be set before the call, or the header is left out.
            object[] results = this.Invoke("CustomerB2BAllLookupDataDataLoad", new object[] {
                        strDealerCode});
            // The lookup DataSet is returned as rebuilt from the response; a null means the
            // service sent none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerB2BAllLookupDataDataLoadAsync(string strDealerCode) {
            // The async forms send the header as well, because InvokeAsync resolves the operation
            // by name and picks up the SoapHeader attribute declared on the blocking method.
            this.CustomerB2BAllLookupDataDataLoadAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerB2BAllLookupDataDataLoadAsync(string strDealerCode, object userState) {
            // Lazy creation of the customer lookup callback.
            if ((this.CustomerB2BAllLookupDataDataLoadOperationCompleted == null)) {
                // Binds the callback to OnCustomerB2BAllLookupDataDataLoadOperationCompleted.
                this.CustomerB2BAllLookupDataDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerB2BAllLookupDataDataLoadOperationCompleted);
            }
            // A single argument; the authentication value travels in the header, not in this
            // array.
            this.InvokeAsync("CustomerB2BAllLookupDataDataLoad", new object[] {
                        strDealerCode}, this.CustomerB2BAllLookupDataDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once the customer lookup load finishes, in any outcome.
        /// </summary>
        private void OnCustomerB2BAllLookupDataDataLoadOperationCompleted(object arg) {
            // Raised only when CustomerB2BAllLookupDataDataLoadCompleted has a subscriber.
            if ((this.CustomerB2BAllLookupDataDataLoadCompleted != null)) {
                // Cast of the completion record produced by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A rejected or missing header would surface to handlers through Error, not as a
                // thrown exception, on this asynchronous path.
                this.CustomerB2BAllLookupDataDataLoadCompleted(this, new CustomerB2BAllLookupDataDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerB2BAllDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet CustomerB2BAllDataLoad(int iCustomerID, string strDealerCode) {
            // Also sends the authentication header. The Byte variant of this method carries no
            // such attribute, so it goes without one.
            object[] results = this.Invoke("CustomerB2BAllDataLoad", new object[] {
                        iCustomerID,
                        strDealerCode});
            // Returns the customer DataSet, or null if the response carried none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerB2BAllDataLoadAsync(int iCustomerID, string strDealerCode) {
            // Forwards the customer ID and dealer code with a null userState; the header is still
            // sent, as the attribute sits on the blocking method.
            this.CustomerB2BAllDataLoadAsync(iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerB2BAllDataLoadAsync(int iCustomerID, string strDealerCode, object userState) {
            // Lazy creation of the customer loader's callback.
            if ((this.CustomerB2BAllDataLoadOperationCompleted == null)) {
                // The delegate targets OnCustomerB2BAllDataLoadOperationCompleted on this
                // instance.
                this.CustomerB2BAllDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerB2BAllDataLoadOperationCompleted);
            }
            // Customer ID first, then dealer code, matching the blocking method.
            this.InvokeAsync("CustomerB2BAllDataLoad", new object[] {
                        iCustomerID,
                        strDealerCode}, this.CustomerB2BAllDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the customer DataSet load.
        /// </summary>
        private void OnCustomerB2BAllDataLoadOperationCompleted(object arg) {
            // No subscriber means the DataSet and any error are dropped.
            if ((this.CustomerB2BAllDataLoadCompleted != null)) {
                // Cast of the completion record passed in by the base class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerB2BAllDataLoadCompleted; handlers should check Error before using
                // the DataSet.
                this.CustomerB2BAllDataLoadCompleted(this, new CustomerB2BAllDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerB2BAllDataLoadByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerB2BAllDataLoadByte(int iCustomerID, string strDealerCode) {
            // No SoapHeader attribute here, unlike CustomerB2BAllDataLoad, so the authentication
            // header is not sent with this call.
            object[] results = this.Invoke("CustomerB2BAllDataLoadByte", new object[] {
                        iCustomerID,
                        strDealerCode});
            // Base64-decoded payload. It may be null when the service returns no element.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void CustomerB2BAllDataLoadByteAsync(int iCustomerID, string strDealerCode) {
            // Forwards with a null userState; like the blocking Byte method, this path sends no
            // authentication header.
            this.CustomerB2BAllDataLoadByteAsync(iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerB2BAllDataLoadByteAsync(int iCustomerID, string strDealerCode, object userState) {
            // Lazy creation of the byte-array customer loader's callback.
            if ((this.CustomerB2BAllDataLoadByteOperationCompleted == null)) {
                // Binds the callback to OnCustomerB2BAllDataLoadByteOperationCompleted, separate
                // from the DataSet form's handler.
                this.CustomerB2BAllDataLoadByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerB2BAllDataLoadByteOperationCompleted);
            }
            // Same two arguments as the DataSet form, but a different operation name, so the
            // server returns bytes instead of a DataSet.
            this.InvokeAsync("CustomerB2BAllDataLoadByte", new object[] {
                        iCustomerID,
                        strDealerCode}, this.CustomerB2BAllDataLoadByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once the byte-array customer load completes.
        /// </summary>
        private void OnCustomerB2BAllDataLoadByteOperationCompleted(object arg) {
            // Skipped without a subscriber to CustomerB2BAllDataLoadByteCompleted.
            if ((this.CustomerB2BAllDataLoadByteCompleted != null)) {
                // Cast of the completion record produced by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The byte array travels inside the results array passed to the event args.
                this.CustomerB2BAllDataLoadByteCompleted(this, new CustomerB2BAllDataLoadByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerAllLookupDataDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet DealerAllLookupDataDataLoad(string strDealerCode) {
            // Sends the cCalritroAuthenticationValue header, like the other lookup loader.
            object[] results = this.Invoke("DealerAllLookupDataDataLoad", new object[] {
                        strDealerCode});
            // The DataSet is rebuilt from the response and is null when the service returns
            // nothing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerAllLookupDataDataLoadAsync(string strDealerCode) {
            // Forwards the dealer code with a null userState; the header applies here too, as with
            // the customer lookup loader.
            this.DealerAllLookupDataDataLoadAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerAllLookupDataDataLoadAsync(string strDealerCode, object userState) {
            // Lazy creation of the dealer lookup callback, the last such field in this file.
            if ((this.DealerAllLookupDataDataLoadOperationCompleted == null)) {
                // Binds the callback to OnDealerAllLookupDataDataLoadOperationCompleted.
                this.DealerAllLookupDataDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerAllLookupDataDataLoadOperationCompleted);
            }
            // Only the dealer code goes in the body; authentication rides in the SOAP header.
            this.InvokeAsync("DealerAllLookupDataDataLoad", new object[] {
                        strDealerCode}, this.DealerAllLookupDataDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the dealer lookup load, run in every outcome.
        /// </summary>
        private void OnDealerAllLookupDataDataLoadOperationCompleted(object arg) {
            // Raised only when DealerAllLookupDataDataLoadCompleted has a subscriber.
            if ((this.DealerAllLookupDataDataLoadCompleted != null)) {
                // Cast of the completion record handed over by the base class.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed event with results, error, cancellation flag and caller state,
                // ending the asynchronous path for this operation.
                this.DealerAllLookupDataDataLoadCompleted(this, new DealerAllLookupDataDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
