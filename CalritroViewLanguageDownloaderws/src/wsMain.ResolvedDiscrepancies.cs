/*
 * Client-side SOAP proxy members that call remote web-service operations (stock movement, stock
 * discrepancy and resolution queries, a discrepancy save, a sale order status update, a check-log
 * insert and an identity check lookup), each passing a dealer code as its last argument. Most
 * operations have a blocking method that sends the request through Invoke and casts the first
 * element of the reply array, plus a pair of Async overloads that start the same call through
 * InvokeAsync and return at once. Each async operation lazily creates one SendOrPostCallback field
 * pointing at a private completion method. When the reply arrives, the base class posts that
 * method to the caller's synchronization context, and it repackages the InvokeCompletedEventArgs
 * into operation-specific event args and raises the matching Completed event. The operation name
 * string, the argument array order and the SOAP attribute must agree with the service contract,
 * because together they decide the XML that is sent.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.Data.SqlTypes;

namespace Calritro.View.Common.ws
{
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Forwards with a null user state, so the completion event arrives with UserState null and
        /// this call cannot be told apart from another StockMovement call started the same way.
        /// </summary>
        public void StockMovementAsync(int ProductID, System.DateTime FromDate, System.DateTime ToDate, int ObjectTypeID, string strDealerCode) {
            this.StockMovementAsync(ProductID, FromDate, ToDate, ObjectTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the remote call without blocking. The reply is not returned here but delivered
        /// later through StockMovementCompleted. userState comes back unchanged in the event args
        /// and is also the value CancelAsync takes to cancel this particular call.
        /// </summary>
        public void StockMovementAsync(int ProductID, System.DateTime FromDate, System.DateTime ToDate, int ObjectTypeID, string strDealerCode, object userState) {
            // The delegate is built on the first async call and reused for every later
            // StockMovement call on this proxy instance, so all replies route through the same
            // private handler.
            if ((this.StockMovementOperationCompleted == null)) {
                this.StockMovementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockMovementOperationCompleted);
            }
            // InvokeAsync looks up the proxy method by this name and maps the array onto its
            // parameters by position. The order here must follow that parameter list: product,
            // from date, to date, object type, dealer code. A value in the wrong slot is
            // serialized under another parameter's element name.
            this.InvokeAsync("StockMovement", new object[] {
                        ProductID,
                        FromDate,
                        ToDate,
                        ObjectTypeID,
                        strDealerCode}, this.StockMovementOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the synchronization context captured when InvokeAsync was called, which in a
        /// forms application is the UI thread, so subscribers can update controls directly.
        /// </summary>
        private void OnStockMovementOperationCompleted(object arg) {
            // With no subscriber attached, the reply, including any error or cancellation, is
            // discarded without notice.
            if ((this.StockMovementCompleted != null)) {
                // Results holds the deserialized reply array. Error carries any exception from the
                // call instead of throwing it on this thread.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the raw Results array together with the error, cancel
                // flag and the caller's state object, all passed through unchanged.
                this.StockMovementCompleted(this, new StockMovementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal, wrapped binding: the request body is one element named after the
        /// operation in the request namespace, with one child element per parameter. The first
        /// argument is sent as the SOAPAction header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MovementDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MovementDetails(int InventoryAuditID, int MovementType, int TrackableItemID, string strDealerCode) {
            // Invoke blocks until the HTTP reply has been read and deserialized. A SOAP fault
            // returned by the server surfaces as a SoapException, and transport problems surface
            // as a WebException, not as a null result.
            object[] results = this.Invoke("MovementDetails", new object[] {
                        InventoryAuditID,
                        MovementType,
                        TrackableItemID,
                        strDealerCode});
            // Element 0 is the operation's return value; any out parameters would follow it. The
            // DataSet is a new object built from the reply XML and is not shared with any earlier
            // call. If the reply carries no value, the cast yields null rather than an empty
            // DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null state object, so the handler has no way to tell concurrent MovementDetails
        /// replies apart.
        /// </summary>
        public void MovementDetailsAsync(int InventoryAuditID, int MovementType, int TrackableItemID, string strDealerCode) {
            this.MovementDetailsAsync(InventoryAuditID, MovementType, TrackableItemID, strDealerCode, null);
        }
        
        /// <summary>
        /// Several MovementDetails calls may be outstanding at once. Give each one a distinct
        /// userState when replies must be matched to requests, because the base class rejects a
        /// non-null state object that is still in use by an unfinished call.
        /// </summary>
        public void MovementDetailsAsync(int InventoryAuditID, int MovementType, int TrackableItemID, string strDealerCode, object userState) {
            // The null check makes the delegate allocation happen only once per proxy instance.
            if ((this.MovementDetailsOperationCompleted == null)) {
                this.MovementDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMovementDetailsOperationCompleted);
            }
            // Order follows the MovementDetails signature: audit ID, movement type, trackable item
            // ID, dealer code.
            this.InvokeAsync("MovementDetails", new object[] {
                        InventoryAuditID,
                        MovementType,
                        TrackableItemID,
                        strDealerCode}, this.MovementDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the delegate created above once the base class has posted the completion
        /// back to the starting context.
        /// </summary>
        private void OnMovementDetailsOperationCompleted(object arg) {
            // Skips all work, including the cast, when nobody listens.
            if ((this.MovementDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are copied through, so a subscriber has to check them before
                // reading the result.
                this.MovementDetailsCompleted(this, new MovementDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding settings as the other operations. Only the SOAPAction and the wrapper
        /// element name differ, both taken from NextMovement.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NextMovement", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NextMovement(int InventoryAuditID, int SiteID, int TrackableItemID, string strDealerCode) {
            // Takes four values like MovementDetails, but the second one is SiteID rather than a
            // movement type. An int placed in the wrong position here would still serialize, just
            // under another parameter's element.
            object[] results = this.Invoke("NextMovement", new object[] {
                        InventoryAuditID,
                        SiteID,
                        TrackableItemID,
                        strDealerCode});
            // Casts the first reply element. A missing value becomes null, and a reply of another
            // type throws InvalidCastException here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null user state; the completion arrives through NextMovementCompleted.
        /// </summary>
        public void NextMovementAsync(int InventoryAuditID, int SiteID, int TrackableItemID, string strDealerCode) {
            this.NextMovementAsync(InventoryAuditID, SiteID, TrackableItemID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns immediately. The DataSet reply is obtainable only from the NextMovementCompleted
        /// event args.
        /// </summary>
        public void NextMovementAsync(int InventoryAuditID, int SiteID, int TrackableItemID, string strDealerCode, object userState) {
            // Reuses the delegate field if an earlier NextMovement call already created it.
            if ((this.NextMovementOperationCompleted == null)) {
                this.NextMovementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnNextMovementOperationCompleted);
            }
            // The operation name must match the synchronous NextMovement method above, because
            // InvokeAsync finds the SOAP metadata through that name.
            this.InvokeAsync("NextMovement", new object[] {
                        InventoryAuditID,
                        SiteID,
                        TrackableItemID,
                        strDealerCode}, this.NextMovementOperationCompleted, userState);
        }
        
        /// <summary>
        /// The base class calls this once per finished request, whether the call succeeded, failed
        /// or was cancelled.
        /// </summary>
        private void OnNextMovementOperationCompleted(object arg) {
            if ((this.NextMovementCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data in NextMovementCompletedEventArgs so handlers receive
                // typed arguments for this operation.
                this.NextMovementCompleted(this, new NextMovementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Wrapped literal request for DiscrepancyResolvedList, carrying two child elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolvedList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolvedList(int DiscrepancyResolvedID, string strDealerCode) {
            // Only the resolved-discrepancy ID and the dealer code are sent; no date or site
            // filter applies to this operation.
            object[] results = this.Invoke("DiscrepancyResolvedList", new object[] {
                        DiscrepancyResolvedID,
                        strDealerCode});
            // The first reply element, cast to DataSet. A null reply value becomes a null return.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null state object.
        /// </summary>
        public void DiscrepancyResolvedListAsync(int DiscrepancyResolvedID, string strDealerCode) {
            this.DiscrepancyResolvedListAsync(DiscrepancyResolvedID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same asynchronous pattern as the other operations: queue the request, then deliver the
        /// reply through DiscrepancyResolvedListCompleted.
        /// </summary>
        public void DiscrepancyResolvedListAsync(int DiscrepancyResolvedID, string strDealerCode, object userState) {
            // Lazily binds the shared completion delegate for this operation.
            if ((this.DiscrepancyResolvedListOperationCompleted == null)) {
                this.DiscrepancyResolvedListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolvedListOperationCompleted);
            }
            // Two-element argument array, in the same order as the synchronous method's
            // parameters.
            this.InvokeAsync("DiscrepancyResolvedList", new object[] {
                        DiscrepancyResolvedID,
                        strDealerCode}, this.DiscrepancyResolvedListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Translates the generic completion data into this operation's event.
        /// </summary>
        private void OnDiscrepancyResolvedListOperationCompleted(object arg) {
            if ((this.DiscrepancyResolvedListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised on the context captured by InvokeAsync, with the caller's userState
                // passed back unchanged.
                this.DiscrepancyResolvedListCompleted(this, new DiscrepancyResolvedListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SOAPAction and wrapper element for the detail rows of a resolved discrepancy. The
        /// binding style is the same as for the list operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolvedDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolvedDetailList(int DiscrepancyResolvedID, string strDealerCode) {
            // Same two inputs as DiscrepancyResolvedList, but sent under a different operation
            // name, so the server runs a different operation.
            object[] results = this.Invoke("DiscrepancyResolvedDetailList", new object[] {
                        DiscrepancyResolvedID,
                        strDealerCode});
            // Returns the reply DataSet; no shape check is made on the client.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload.
        /// </summary>
        public void DiscrepancyResolvedDetailListAsync(int DiscrepancyResolvedID, string strDealerCode) {
            this.DiscrepancyResolvedDetailListAsync(DiscrepancyResolvedID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking counterpart of DiscrepancyResolvedDetailList.
        /// </summary>
        public void DiscrepancyResolvedDetailListAsync(int DiscrepancyResolvedID, string strDealerCode, object userState) {
            // Created on first use, then kept for the proxy's lifetime.
            if ((this.DiscrepancyResolvedDetailListOperationCompleted == null)) {
                this.DiscrepancyResolvedDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolvedDetailListOperationCompleted);
            }
            // The name string must stay identical to the synchronous method's name for the
            // metadata lookup to succeed.
            this.InvokeAsync("DiscrepancyResolvedDetailList", new object[] {
                        DiscrepancyResolvedID,
                        strDealerCode}, this.DiscrepancyResolvedDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per completed DiscrepancyResolvedDetailList request.
        /// </summary>
        private void OnDiscrepancyResolvedDetailListOperationCompleted(object arg) {
            if ((this.DiscrepancyResolvedDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event args carry Error, so a failed call still raises the event instead of
                // throwing.
                this.DiscrepancyResolvedDetailListCompleted(this, new DiscrepancyResolvedDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Both DataSets are embedded in the request as XML, with schema and diffgram data, so
        /// their table and column layout must match what the service expects.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolveSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolveSave(System.Data.DataSet dsHeader, System.Data.DataSet dsDetail, string strDealerCode) {
            // dsHeader precedes dsDetail. The server receives serialized copies, so keys or values
            // it assigns appear only in the returned DataSet and never in these two arguments.
            object[] results = this.Invoke("DiscrepancyResolveSave", new object[] {
                        dsHeader,
                        dsDetail,
                        strDealerCode});
            // The saved result comes back as a new DataSet. A caller that wants server-assigned
            // values must read them from this object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload of the save.
        /// </summary>
        public void DiscrepancyResolveSaveAsync(System.Data.DataSet dsHeader, System.Data.DataSet dsDetail, string strDealerCode) {
            this.DiscrepancyResolveSaveAsync(dsHeader, dsDetail, strDealerCode, null);
        }
        
        /// <summary>
        /// The DataSets are serialized when the request is sent, not at completion. Editing them
        /// after this call while the request is still in flight is not something this code guards
        /// against.
        /// </summary>
        public void DiscrepancyResolveSaveAsync(System.Data.DataSet dsHeader, System.Data.DataSet dsDetail, string strDealerCode, object userState) {
            // One completion delegate is shared by all save calls on this instance.
            if ((this.DiscrepancyResolveSaveOperationCompleted == null)) {
                this.DiscrepancyResolveSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolveSaveOperationCompleted);
            }
            // Argument order is header, detail, dealer code, matching the synchronous save.
            this.InvokeAsync("DiscrepancyResolveSave", new object[] {
                        dsHeader,
                        dsDetail,
                        strDealerCode}, this.DiscrepancyResolveSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the save outcome to DiscrepancyResolveSaveCompleted subscribers.
        /// </summary>
        private void OnDiscrepancyResolveSaveOperationCompleted(object arg) {
            if ((this.DiscrepancyResolveSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A server-side failure reaches subscribers as Error on these args, not as an
                // exception.
                this.DiscrepancyResolveSaveCompleted(this, new DiscrepancyResolveSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Request definition for StockDiscrepancyList under the shared namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockDiscrepancyList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockDiscrepancyList(int StockDiscrepancyID, string strDealerCode) {
            // Sends one ID and the dealer code.
            object[] results = this.Invoke("StockDiscrepancyList", new object[] {
                        StockDiscrepancyID,
                        strDealerCode});
            // The reply DataSet is freshly deserialized on each call.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state convenience overload.
        /// </summary>
        public void StockDiscrepancyListAsync(int StockDiscrepancyID, string strDealerCode) {
            this.StockDiscrepancyListAsync(StockDiscrepancyID, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues StockDiscrepancyList. The reply is delivered only through
        /// StockDiscrepancyListCompleted.
        /// </summary>
        public void StockDiscrepancyListAsync(int StockDiscrepancyID, string strDealerCode, object userState) {
            // Binds the handler delegate once.
            if ((this.StockDiscrepancyListOperationCompleted == null)) {
                this.StockDiscrepancyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockDiscrepancyListOperationCompleted);
            }
            // Same two-value order as the synchronous method.
            this.InvokeAsync("StockDiscrepancyList", new object[] {
                        StockDiscrepancyID,
                        strDealerCode}, this.StockDiscrepancyListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the finished StockDiscrepancyList request to subscribers.
        /// </summary>
        private void OnStockDiscrepancyListOperationCompleted(object arg) {
            if ((this.StockDiscrepancyListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes Results through untouched for the typed args to expose.
                this.StockDiscrepancyListCompleted(this, new StockDiscrepancyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Filtered query variant, taking eight inputs including a date range.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolvedListInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolvedListInfo(int DiscrepancyResolvedID, int SiteID, int LocationID, int ProductID, int StockTakeID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            // FromDate and ToDate are written as XML dateTime text, and their DateTimeKind decides
            // whether a UTC marker or offset is included. Position matters: ID, site, location,
            // product, stock take, from, to, dealer code.
            object[] results = this.Invoke("DiscrepancyResolvedListInfo", new object[] {
                        DiscrepancyResolvedID,
                        SiteID,
                        LocationID,
                        ProductID,
                        StockTakeID,
                        FromDate,
                        ToDate,
                        strDealerCode});
            // Returns whatever DataSet the server built for these filters.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all eight values plus a null state object.
        /// </summary>
        public void DiscrepancyResolvedListInfoAsync(int DiscrepancyResolvedID, int SiteID, int LocationID, int ProductID, int StockTakeID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            this.DiscrepancyResolvedListInfoAsync(DiscrepancyResolvedID, SiteID, LocationID, ProductID, StockTakeID, FromDate, ToDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form of the filtered query, with the same eight-argument order as the
        /// blocking call.
        /// </summary>
        public void DiscrepancyResolvedListInfoAsync(int DiscrepancyResolvedID, int SiteID, int LocationID, int ProductID, int StockTakeID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            // Lazy one-time delegate creation.
            if ((this.DiscrepancyResolvedListInfoOperationCompleted == null)) {
                this.DiscrepancyResolvedListInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolvedListInfoOperationCompleted);
            }
            // The array length and order must match the DiscrepancyResolvedListInfo signature
            // exactly, otherwise parameters are paired with the wrong values.
            this.InvokeAsync("DiscrepancyResolvedListInfo", new object[] {
                        DiscrepancyResolvedID,
                        SiteID,
                        LocationID,
                        ProductID,
                        StockTakeID,
                        FromDate,
                        ToDate,
                        strDealerCode}, this.DiscrepancyResolvedListInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the filtered resolved-discrepancy query.
        /// </summary>
        private void OnDiscrepancyResolvedListInfoOperationCompleted(object arg) {
            if ((this.DiscrepancyResolvedListInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised with the caller's state object so overlapping filtered queries can be
                // told apart.
                this.DiscrepancyResolvedListInfoCompleted(this, new DiscrepancyResolvedListInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding settings, with the operation name DiscrepancyResolvedDetailListInfo.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DiscrepancyResolvedDetailListInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DiscrepancyResolvedDetailListInfo(int DiscrepancyResolvedID, string strDealerCode) {
            // Takes only the ID and the dealer code, unlike the filtered list variant above it.
            object[] results = this.Invoke("DiscrepancyResolvedDetailListInfo", new object[] {
                        DiscrepancyResolvedID,
                        strDealerCode});
            // Casts the first reply element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload.
        /// </summary>
        public void DiscrepancyResolvedDetailListInfoAsync(int DiscrepancyResolvedID, string strDealerCode) {
            this.DiscrepancyResolvedDetailListInfoAsync(DiscrepancyResolvedID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking call. The reply arrives via DiscrepancyResolvedDetailListInfoCompleted.
        /// </summary>
        public void DiscrepancyResolvedDetailListInfoAsync(int DiscrepancyResolvedID, string strDealerCode, object userState) {
            // Creates the delegate only if no earlier call has done so.
            if ((this.DiscrepancyResolvedDetailListInfoOperationCompleted == null)) {
                this.DiscrepancyResolvedDetailListInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDiscrepancyResolvedDetailListInfoOperationCompleted);
            }
            // Two-value argument order, identical to the synchronous method.
            this.InvokeAsync("DiscrepancyResolvedDetailListInfo", new object[] {
                        DiscrepancyResolvedID,
                        strDealerCode}, this.DiscrepancyResolvedDetailListInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays completion to subscribers of this operation's event.
        /// </summary>
        private void OnDiscrepancyResolvedDetailListInfoOperationCompleted(object arg) {
            if ((this.DiscrepancyResolvedDetailListInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed args from the four completion values.
                this.DiscrepancyResolvedDetailListInfoCompleted(this, new DiscrepancyResolvedDetailListInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The widest query in this group, with ten parameters. IsResolved is written as the XML
        /// boolean text true or false, and ContainerID comes after the date range.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockDiscrepancyListInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockDiscrepancyListInfo(int StockDiscrepancyID, int SiteID, int LocationID, int ProductID, int StockTakeID, bool IsResolved, System.DateTime FromDate, System.DateTime ToDate, int ContainerID, string strDealerCode) {
            // Order is ID, site, location, product, stock take, resolved flag, from, to,
            // container, dealer code. Moving ContainerID next to the other IDs would send values
            // under the wrong elements.
            object[] results = this.Invoke("StockDiscrepancyListInfo", new object[] {
                        StockDiscrepancyID,
                        SiteID,
                        LocationID,
                        ProductID,
                        StockTakeID,
                        IsResolved,
                        FromDate,
                        ToDate,
                        ContainerID,
                        strDealerCode});
            // Returns the server's DataSet for the given filters, or null if the reply has no
            // value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all ten values plus a null state object.
        /// </summary>
        public void StockDiscrepancyListInfoAsync(int StockDiscrepancyID, int SiteID, int LocationID, int ProductID, int StockTakeID, bool IsResolved, System.DateTime FromDate, System.DateTime ToDate, int ContainerID, string strDealerCode) {
            this.StockDiscrepancyListInfoAsync(StockDiscrepancyID, SiteID, LocationID, ProductID, StockTakeID, IsResolved, FromDate, ToDate, ContainerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form with the same ten-argument order.
        /// </summary>
        public void StockDiscrepancyListInfoAsync(int StockDiscrepancyID, int SiteID, int LocationID, int ProductID, int StockTakeID, bool IsResolved, System.DateTime FromDate, System.DateTime ToDate, int ContainerID, string strDealerCode, object userState) {
            // The delegate is shared by every StockDiscrepancyListInfo call on this proxy.
            if ((this.StockDiscrepancyListInfoOperationCompleted == null)) {
                this.StockDiscrepancyListInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockDiscrepancyListInfoOperationCompleted);
            }
            // The eleventh InvokeAsync argument slot is the delegate, not a parameter; only the
            // array's contents are sent to the service.
            this.InvokeAsync("StockDiscrepancyListInfo", new object[] {
                        StockDiscrepancyID,
                        SiteID,
                        LocationID,
                        ProductID,
                        StockTakeID,
                        IsResolved,
                        FromDate,
                        ToDate,
                        ContainerID,
                        strDealerCode}, this.StockDiscrepancyListInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles completion of the ten-filter discrepancy query.
        /// </summary>
        private void OnStockDiscrepancyListInfoOperationCompleted(object arg) {
            if ((this.StockDiscrepancyListInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive Error, Cancelled and UserState alongside the raw results.
                this.StockDiscrepancyListInfoCompleted(this, new StockDiscrepancyListInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Request definition for the discrepancy detail rows.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockDiscrepancyDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockDiscrepancyDetailList(int StockDiscrepancyID, string strDealerCode) {
            // Sends the discrepancy ID and the dealer code.
            object[] results = this.Invoke("StockDiscrepancyDetailList", new object[] {
                        StockDiscrepancyID,
                        strDealerCode});
            // Returns the deserialized detail DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload.
        /// </summary>
        public void StockDiscrepancyDetailListAsync(int StockDiscrepancyID, string strDealerCode) {
            this.StockDiscrepancyDetailListAsync(StockDiscrepancyID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the detail query without blocking.
        /// </summary>
        public void StockDiscrepancyDetailListAsync(int StockDiscrepancyID, string strDealerCode, object userState) {
            // One-time delegate binding.
            if ((this.StockDiscrepancyDetailListOperationCompleted == null)) {
                this.StockDiscrepancyDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockDiscrepancyDetailListOperationCompleted);
            }
            // Two values, in the same order as the synchronous method.
            this.InvokeAsync("StockDiscrepancyDetailList", new object[] {
                        StockDiscrepancyID,
                        strDealerCode}, this.StockDiscrepancyDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for StockDiscrepancyDetailList.
        /// </summary>
        private void OnStockDiscrepancyDetailListOperationCompleted(object arg) {
            if ((this.StockDiscrepancyDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the results for StockDiscrepancyDetailListCompleted.
                this.StockDiscrepancyDetailListCompleted(this, new StockDiscrepancyDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet first, followed by three integer selectors and the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderStatusUpdate(System.Data.DataSet dsChanges, int CountryID, int ChannelID, int OrderStatusTypeID, string strDealerCode) {
            // dsChanges travels as a diffgram, so each row's state (added, modified, deleted) and
            // its original values reach the server, not only the current values.
            object[] results = this.Invoke("SaleOrderStatusUpdate", new object[] {
                        dsChanges,
                        CountryID,
                        ChannelID,
                        OrderStatusTypeID,
                        strDealerCode});
            // The server's reply is a separate DataSet. dsChanges is not updated by this call.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload of the status update.
        /// </summary>
        public void SaleOrderStatusUpdateAsync(System.Data.DataSet dsChanges, int CountryID, int ChannelID, int OrderStatusTypeID, string strDealerCode) {
            this.SaleOrderStatusUpdateAsync(dsChanges, CountryID, ChannelID, OrderStatusTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking status update. Its outcome, including failure, is seen only in
        /// SaleOrderStatusUpdateCompleted.
        /// </summary>
        public void SaleOrderStatusUpdateAsync(System.Data.DataSet dsChanges, int CountryID, int ChannelID, int OrderStatusTypeID, string strDealerCode, object userState) {
            // Delegate created lazily and reused afterwards.
            if ((this.SaleOrderStatusUpdateOperationCompleted == null)) {
                this.SaleOrderStatusUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderStatusUpdateOperationCompleted);
            }
            // Order is changes, country, channel, order status type, dealer code.
            this.InvokeAsync("SaleOrderStatusUpdate", new object[] {
                        dsChanges,
                        CountryID,
                        ChannelID,
                        OrderStatusTypeID,
                        strDealerCode}, this.SaleOrderStatusUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the status update outcome to subscribers.
        /// </summary>
        private void OnSaleOrderStatusUpdateOperationCompleted(object arg) {
            if ((this.SaleOrderStatusUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled is true only if the call was aborted before it completed.
                this.SaleOrderStatusUpdateCompleted(this, new SaleOrderStatusUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only operation in this group that returns a bool instead of a DataSet. InputXml and
        /// Response are sent as plain string elements, so any XML they contain is escaped as text
        /// rather than embedded as markup.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/URUCheckLogInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool URUCheckLogInsert(string InputXml, string Response, int EmployeeID, string strDealerCode) {
            // Two strings, then the employee ID, then the dealer code.
            object[] results = this.Invoke("URUCheckLogInsert", new object[] {
                        InputXml,
                        Response,
                        EmployeeID,
                        strDealerCode});
            // Unboxes element 0 to bool, the operation's return value as read from the reply.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload.
        /// </summary>
        public void URUCheckLogInsertAsync(string InputXml, string Response, int EmployeeID, string strDealerCode) {
            this.URUCheckLogInsertAsync(InputXml, Response, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous insert. The bool result is reachable only through
        /// URUCheckLogInsertCompleted.
        /// </summary>
        public void URUCheckLogInsertAsync(string InputXml, string Response, int EmployeeID, string strDealerCode, object userState) {
            // One delegate per proxy instance, created on first use.
            if ((this.URUCheckLogInsertOperationCompleted == null)) {
                this.URUCheckLogInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnURUCheckLogInsertOperationCompleted);
            }
            // Argument order matches the synchronous URUCheckLogInsert.
            this.InvokeAsync("URUCheckLogInsert", new object[] {
                        InputXml,
                        Response,
                        EmployeeID,
                        strDealerCode}, this.URUCheckLogInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the log insert.
        /// </summary>
        private void OnURUCheckLogInsertOperationCompleted(object arg) {
            if ((this.URUCheckLogInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bool reply stays boxed inside Results until the typed args read it.
                this.URUCheckLogInsertCompleted(this, new URUCheckLogInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Query keyed by a customer ID, an identity check result ID and a sale order ID, plus the
        /// dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/IdentityCheckResultList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet IdentityCheckResultList(int customerID, int IdentityCheckResultID, int SaleOrderID, string strDealerCode) {
            // customerID comes first. Keep this order in step with the method signature if the
            // parameters are ever reordered.
            object[] results = this.Invoke("IdentityCheckResultList", new object[] {
                        customerID,
                        IdentityCheckResultID,
                        SaleOrderID,
                        strDealerCode});
            // Returns the deserialized DataSet, or null when the reply has no value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-state overload.
        /// </summary>
        public void IdentityCheckResultListAsync(int customerID, int IdentityCheckResultID, int SaleOrderID, string strDealerCode) {
            this.IdentityCheckResultListAsync(customerID, IdentityCheckResultID, SaleOrderID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the lookup without blocking; the result arrives via
        /// IdentityCheckResultListCompleted.
        /// </summary>
        public void IdentityCheckResultListAsync(int customerID, int IdentityCheckResultID, int SaleOrderID, string strDealerCode, object userState) {
            // Lazily creates the shared completion delegate.
            if ((this.IdentityCheckResultListOperationCompleted == null)) {
                this.IdentityCheckResultListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnIdentityCheckResultListOperationCompleted);
            }
            // Four values, in the same order as the synchronous method.
            this.InvokeAsync("IdentityCheckResultList", new object[] {
                        customerID,
                        IdentityCheckResultID,
                        SaleOrderID,
                        strDealerCode}, this.IdentityCheckResultListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Final completion handler in this group. It follows the same guard, cast and raise
        /// sequence as the others.
        /// </summary>
        private void OnIdentityCheckResultListOperationCompleted(object arg) {
            if ((this.IdentityCheckResultListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised on the captured context with the caller's state object returned
                // unchanged.
                this.IdentityCheckResultListCompleted(this, new IdentityCheckResultListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
