#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoicePendingListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InvoicePendingListByte(int LogedInEmployeeID, string strDealerCode) {
            // Invoke finds this proxy method by the given name and reads its SOAP attributes. It
            // then serializes the array by position against the method's parameters, so the
            // elements must stay in signature order and match their types. The call blocks until
            // the reply arrives and throws on a SOAP fault or transport error instead of
            // returning.
            object[] results = this.Invoke("InvoicePendingListByte", new object[] {
                        LogedInEmployeeID,
                        strDealerCode});
            // The return value is the first element of the results array. The base64Binary marking
            // means the bytes travel as base64 text in the XML and arrive here already decoded. A
            // null element casts to a null array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void InvoicePendingListByteAsync(int LogedInEmployeeID, string strDealerCode) {
            // Forwards with a null userState, so a completion handler cannot tell this call apart
            // from others by its state; use the overload below to tag each call.
            this.InvoicePendingListByteAsync(LogedInEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InvoicePendingListByteAsync(int LogedInEmployeeID, string strDealerCode, object userState) {
            // The completion delegate is built only on the first async call, and every later call
            // reuses the same instance stored in this field.
            if ((this.InvoicePendingListByteOperationCompleted == null)) {
                // The delegate is bound to OnInvoicePendingListByteOperationCompleted, which turns
                // the framework's generic completion data into this operation's typed event
                // arguments.
                this.InvoicePendingListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoicePendingListByteOperationCompleted);
            }
            // InvokeAsync returns at once. When the reply arrives, the framework posts the
            // delegate to the synchronization context that was current when the call started, so
            // in a UI application the completion runs on the UI thread. Arguments keep the same
            // order as in the blocking call.
            this.InvokeAsync("InvoicePendingListByte", new object[] {
                        LogedInEmployeeID,
                        strDealerCode}, this.InvoicePendingListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Takes an object because SendOrPostCallback passes its state as object; the value is the
        /// completion data produced by InvokeAsync.
        /// </summary>
        private void OnInvoicePendingListByteOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped, including any Error, so a failed call
            // started without a handler goes unnoticed.
            if ((this.InvoicePendingListByteCompletedEvent != null)) {
                // InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                // what the framework supplies.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed into the typed event
                // arguments. Under the event-based async pattern, a handler checks Error and
                // Cancelled before it reads the result.
                this.InvoicePendingListByteCompletedEvent(this, new InvoicePendingListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoicePrintPendingListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] InvoicePrintPendingListByte(int LogedInEmployeeID, string strDealerCode) {
            // Uses the same positional packing as the pending-list call (employee ID first, then
            // dealer code), but under the operation name InvoicePrintPendingListByte.
            object[] results = this.Invoke("InvoicePrintPendingListByte", new object[] {
                        LogedInEmployeeID,
                        strDealerCode});
            // Returns the first result as raw bytes. Nothing here interprets them, so the caller
            // must know the layout that the service produces.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void InvoicePrintPendingListByteAsync(int LogedInEmployeeID, string strDealerCode) {
            // Example: InvoicePrintPendingListByteAsync(7, code) becomes
            // InvoicePrintPendingListByteAsync(7, code, null).
            this.InvoicePrintPendingListByteAsync(LogedInEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InvoicePrintPendingListByteAsync(int LogedInEmployeeID, string strDealerCode, object userState) {
            // Each proxy instance creates the shared completion delegate for this operation only
            // once.
            if ((this.InvoicePrintPendingListByteOperationCompleted == null)) {
                this.InvoicePrintPendingListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoicePrintPendingListByteOperationCompleted);
            }
            // The framework hands userState back in the completed event, so the caller can match
            // overlapping requests to their replies.
            this.InvokeAsync("InvoicePrintPendingListByte", new object[] {
                        LogedInEmployeeID,
                        strDealerCode}, this.InvoicePrintPendingListByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs through the callback set up above once the InvoicePrintPendingListByte reply, fault
        /// or cancellation is known.
        /// </summary>
        private void OnInvoicePrintPendingListByteOperationCompleted(object arg) {
            // The event is raised only if at least one handler is attached to it.
            if ((this.InvoicePrintPendingListByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed arguments are raised with this proxy as the sender, so one handler can
                // serve several proxy instances.
                this.InvoicePrintPendingListByteCompletedEvent(this, new InvoicePrintPendingListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateInvoiceStatusID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UpdateInvoiceStatusID(System.Data.DataSet dsChanges, bool bPrinted, string strDealerCode) {
            // DataSet serializes itself through IXmlSerializable, writing its schema and a
            // diffgram. Row states such as added, modified or deleted therefore travel with the
            // rows. The bPrinted flag and the dealer code follow in signature order.
            object[] results = this.Invoke("UpdateInvoiceStatusID", new object[] {
                        dsChanges,
                        bPrinted,
                        strDealerCode});
            // The bool result is unboxed from the first element. Unboxing a null element would
            // throw NullReferenceException rather than give false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void UpdateInvoiceStatusIDAsync(System.Data.DataSet dsChanges, bool bPrinted, string strDealerCode) {
            // Passes the same DataSet reference on with a null userState.
            this.UpdateInvoiceStatusIDAsync(dsChanges, bPrinted, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UpdateInvoiceStatusIDAsync(System.Data.DataSet dsChanges, bool bPrinted, string strDealerCode, object userState) {
            // The delegate for UpdateInvoiceStatusID is created once and kept in its own field,
            // separate from the other operations' callbacks.
            if ((this.UpdateInvoiceStatusIDOperationCompleted == null)) {
                this.UpdateInvoiceStatusIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateInvoiceStatusIDOperationCompleted);
            }
            // The DataSet is serialized when the request is written, so changes made to it while
            // the call is pending may or may not be sent.
            this.InvokeAsync("UpdateInvoiceStatusID", new object[] {
                        dsChanges,
                        bPrinted,
                        strDealerCode}, this.UpdateInvoiceStatusIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for UpdateInvoiceStatusID; it has the same shape as the other
        /// handlers and differs only in its event and argument types.
        /// </summary>
        private void OnUpdateInvoiceStatusIDOperationCompleted(object arg) {
            // No handler attached means the returned bool, and any error, is discarded.
            if ((this.UpdateInvoiceStatusIDCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The result bool reaches subscribers only through the typed event arguments built
                // here.
                this.UpdateInvoiceStatusIDCompletedEvent(this, new UpdateInvoiceStatusIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateInvoicePrintedStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UpdateInvoicePrintedStatus(int[] iInvoiceIds, bool bPrinted, string strDealerCode) {
            // The whole ID array goes in one request together with a single bPrinted value, so
            // every listed invoice is sent the same flag.
            object[] results = this.Invoke("UpdateInvoicePrintedStatus", new object[] {
                        iInvoiceIds,
                        bPrinted,
                        strDealerCode});
            // One bool comes back for the whole batch, so this result alone cannot show which IDs
            // were affected.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void UpdateInvoicePrintedStatusAsync(int[] iInvoiceIds, bool bPrinted, string strDealerCode) {
            // Example: UpdateInvoicePrintedStatusAsync(ids, true, code) forwards (ids, true, code,
            // null).
            this.UpdateInvoicePrintedStatusAsync(iInvoiceIds, bPrinted, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UpdateInvoicePrintedStatusAsync(int[] iInvoiceIds, bool bPrinted, string strDealerCode, object userState) {
            // The first async use of this operation creates the delegate; later calls skip this
            // branch.
            if ((this.UpdateInvoicePrintedStatusOperationCompleted == null)) {
                this.UpdateInvoicePrintedStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateInvoicePrintedStatusOperationCompleted);
            }
            // The array reference is serialized when the request is sent, in the same position as
            // in the blocking call.
            this.InvokeAsync("UpdateInvoicePrintedStatus", new object[] {
                        iInvoiceIds,
                        bPrinted,
                        strDealerCode}, this.UpdateInvoicePrintedStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the generic completion data for UpdateInvoicePrintedStatus into its typed event.
        /// </summary>
        private void OnUpdateInvoicePrintedStatusOperationCompleted(object arg) {
            if ((this.UpdateInvoicePrintedStatusCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event carries the batch-level bool result along with Error and Cancelled.
                this.UpdateInvoicePrintedStatusCompletedEvent(this, new UpdateInvoicePrintedStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateInvoiceStatusID_2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UpdateInvoiceStatusID_2(int iInvoiceId, int iInvoiceStatusID, string strDealerCode) {
            // Example: UpdateInvoiceStatusID_2(12, 3, code) sends the array {12, 3, code}.
            // Swapping the two int arguments would still serialize, since both are int, and only
            // the service would see the difference.
            object[] results = this.Invoke("UpdateInvoiceStatusID_2", new object[] {
                        iInvoiceId,
                        iInvoiceStatusID,
                        strDealerCode});
            // Unboxes the bool reply in the same way as the other status updates.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void UpdateInvoiceStatusID_2Async(int iInvoiceId, int iInvoiceStatusID, string strDealerCode) {
            // Forwards to the four-argument overload with a null userState.
            this.UpdateInvoiceStatusID_2Async(iInvoiceId, iInvoiceStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UpdateInvoiceStatusID_2Async(int iInvoiceId, int iInvoiceStatusID, string strDealerCode, object userState) {
            // The delegate for UpdateInvoiceStatusID_2 is created once per proxy instance and then
            // reused.
            if ((this.UpdateInvoiceStatusID_2OperationCompleted == null)) {
                this.UpdateInvoiceStatusID_2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateInvoiceStatusID_2OperationCompleted);
            }
            // The invoice ID comes before the status ID in the array, matching the blocking call.
            this.InvokeAsync("UpdateInvoiceStatusID_2", new object[] {
                        iInvoiceId,
                        iInvoiceStatusID,
                        strDealerCode}, this.UpdateInvoiceStatusID_2OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler bound by the callback above.
        /// </summary>
        private void OnUpdateInvoiceStatusID_2OperationCompleted(object arg) {
            // Skips raising when nothing is subscribed.
            if ((this.UpdateInvoiceStatusID_2CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the reply into UpdateInvoiceStatusID_2CompletedEventArgs and raises the
                // event with this proxy as the sender.
                this.UpdateInvoiceStatusID_2CompletedEvent(this, new UpdateInvoiceStatusID_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreateInvoicesForSaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CreateInvoicesForSaleOrder(int SiteID, int WorkStationID, System.Data.DataSet dsSaleOrderIDs, string strDealerCode) {
            // SiteID and WorkStationID come before the DataSet of sale order IDs. The DataSet
            // carries its schema, so the service receives its table and column layout as well as
            // the rows.
            object[] results = this.Invoke("CreateInvoicesForSaleOrder", new object[] {
                        SiteID,
                        WorkStationID,
                        dsSaleOrderIDs,
                        strDealerCode});
            // The bool covers the whole batch; no per-order result comes back through this method.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CreateInvoicesForSaleOrderAsync(int SiteID, int WorkStationID, System.Data.DataSet dsSaleOrderIDs, string strDealerCode) {
            // Forwards all four arguments and adds a null userState.
            this.CreateInvoicesForSaleOrderAsync(SiteID, WorkStationID, dsSaleOrderIDs, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CreateInvoicesForSaleOrderAsync(int SiteID, int WorkStationID, System.Data.DataSet dsSaleOrderIDs, string strDealerCode, object userState) {
            // Creates the CreateInvoicesForSaleOrder callback on first use only.
            if ((this.CreateInvoicesForSaleOrderOperationCompleted == null)) {
                this.CreateInvoicesForSaleOrderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCreateInvoicesForSaleOrderOperationCompleted);
            }
            // Arguments keep the order SiteID, WorkStationID, DataSet, dealer code, the same as in
            // the blocking call.
            this.InvokeAsync("CreateInvoicesForSaleOrder", new object[] {
                        SiteID,
                        WorkStationID,
                        dsSaleOrderIDs,
                        strDealerCode}, this.CreateInvoicesForSaleOrderOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CreateInvoicesForSaleOrder.
        /// </summary>
        private void OnCreateInvoicesForSaleOrderOperationCompleted(object arg) {
            // This handler tests the CreateInvoicesForSaleOrderCompleted event for subscribers
            // before raising it.
            if ((this.CreateInvoicesForSaleOrderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled reach the handler through these arguments, because the async
                // path throws nothing to the caller.
                this.CreateInvoicesForSaleOrderCompleted(this, new CreateInvoicesForSaleOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoiceReport(System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            // Both DateTime values are written as XML dateTime text, so their Kind decides whether
            // a UTC marker, a local offset or no zone is sent.
            object[] results = this.Invoke("InvoiceReport", new object[] {
                        FromDate,
                        ToDate,
                        strDealerCode});
            // The report arrives as a DataSet rebuilt from the response XML; a null element casts
            // to null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InvoiceReportAsync(System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            // Example: InvoiceReportAsync(from, to, code) becomes InvoiceReportAsync(from, to,
            // code, null).
            this.InvoiceReportAsync(FromDate, ToDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InvoiceReportAsync(System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            // The InvoiceReport callback is built on first use and kept for later calls.
            if ((this.InvoiceReportOperationCompleted == null)) {
                this.InvoiceReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoiceReportOperationCompleted);
            }
            // FromDate goes before ToDate here, the same order as in the signature.
            this.InvokeAsync("InvoiceReport", new object[] {
                        FromDate,
                        ToDate,
                        strDealerCode}, this.InvoiceReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises InvoiceReportCompleted when the report request ends.
        /// </summary>
        private void OnInvoiceReportOperationCompleted(object arg) {
            if ((this.InvoiceReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet result is reached through the typed arguments after Error and
                // Cancelled have been checked.
                this.InvoiceReportCompleted(this, new InvoiceReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChangeSaleEmployeeInInvoice", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ChangeSaleEmployeeInInvoice(int InvoiceID, int EmployeeID, int UpdatedEmployeeID, string strDealerCode) {
            // Three int IDs are sent in the order InvoiceID, EmployeeID, UpdatedEmployeeID. All
            // three share one type, so type checking cannot catch a mix-up between the two
            // employee IDs.
            object[] results = this.Invoke("ChangeSaleEmployeeInInvoice", new object[] {
                        InvoiceID,
                        EmployeeID,
                        UpdatedEmployeeID,
                        strDealerCode});
            // The bool reply is unboxed from the first element.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ChangeSaleEmployeeInInvoiceAsync(int InvoiceID, int EmployeeID, int UpdatedEmployeeID, string strDealerCode) {
            // Forwards with a null userState.
            this.ChangeSaleEmployeeInInvoiceAsync(InvoiceID, EmployeeID, UpdatedEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ChangeSaleEmployeeInInvoiceAsync(int InvoiceID, int EmployeeID, int UpdatedEmployeeID, string strDealerCode, object userState) {
            // Creates the ChangeSaleEmployeeInInvoice callback once per proxy instance.
            if ((this.ChangeSaleEmployeeInInvoiceOperationCompleted == null)) {
                this.ChangeSaleEmployeeInInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnChangeSaleEmployeeInInvoiceOperationCompleted);
            }
            // Keeps the same four-value order as the blocking call.
            this.InvokeAsync("ChangeSaleEmployeeInInvoice", new object[] {
                        InvoiceID,
                        EmployeeID,
                        UpdatedEmployeeID,
                        strDealerCode}, this.ChangeSaleEmployeeInInvoiceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ChangeSaleEmployeeInInvoice.
        /// </summary>
        private void OnChangeSaleEmployeeInInvoiceOperationCompleted(object arg) {
            if ((this.ChangeSaleEmployeeInInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised only when subscribed; an unobserved failure leaves no trace here.
                this.ChangeSaleEmployeeInInvoiceCompleted(this, new ChangeSaleEmployeeInInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceDateUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool InvoiceDateUpdate(int InvoiceID, System.DateTime InvoiceDate, int SaleOrderID, string strDealerCode) {
            // InvoiceDate sits between the two IDs in the array, matching the signature; it is
            // written as XML dateTime, so its Kind affects the zone that is sent.
            object[] results = this.Invoke("InvoiceDateUpdate", new object[] {
                        InvoiceID,
                        InvoiceDate,
                        SaleOrderID,
                        strDealerCode});
            // The bool reply is unboxed; a null element would throw.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void InvoiceDateUpdateAsync(int InvoiceID, System.DateTime InvoiceDate, int SaleOrderID, string strDealerCode) {
            // Forwards all four arguments and adds a null userState.
            this.InvoiceDateUpdateAsync(InvoiceID, InvoiceDate, SaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InvoiceDateUpdateAsync(int InvoiceID, System.DateTime InvoiceDate, int SaleOrderID, string strDealerCode, object userState) {
            // Creates the InvoiceDateUpdate callback on first use.
            if ((this.InvoiceDateUpdateOperationCompleted == null)) {
                this.InvoiceDateUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoiceDateUpdateOperationCompleted);
            }
            // The argument order matches the blocking InvoiceDateUpdate call.
            this.InvokeAsync("InvoiceDateUpdate", new object[] {
                        InvoiceID,
                        InvoiceDate,
                        SaleOrderID,
                        strDealerCode}, this.InvoiceDateUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for InvoiceDateUpdate.
        /// </summary>
        private void OnInvoiceDateUpdateOperationCompleted(object arg) {
            if ((this.InvoiceDateUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the reply into InvoiceDateUpdateCompletedEventArgs and raises the event.
                this.InvoiceDateUpdateCompleted(this, new InvoiceDateUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnStatusList(short SupplierReturnStatusID, string strDealerCode) {
            // SupplierReturnStatusID is a short, so it is limited to -32768 through 32767 and is
            // sent as an XML short.
            object[] results = this.Invoke("SupplierReturnStatusList", new object[] {
                        SupplierReturnStatusID,
                        strDealerCode});
            // Returns the DataSet rebuilt from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierReturnStatusListAsync(short SupplierReturnStatusID, string strDealerCode) {
            // Forwards with a null userState.
            this.SupplierReturnStatusListAsync(SupplierReturnStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierReturnStatusListAsync(short SupplierReturnStatusID, string strDealerCode, object userState) {
            // Creates the SupplierReturnStatusList callback once and reuses it afterwards.
            if ((this.SupplierReturnStatusListOperationCompleted == null)) {
                this.SupplierReturnStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnStatusListOperationCompleted);
            }
            // Sends the status ID and then the dealer code.
            this.InvokeAsync("SupplierReturnStatusList", new object[] {
                        SupplierReturnStatusID,
                        strDealerCode}, this.SupplierReturnStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SupplierReturnStatusList.
        /// </summary>
        private void OnSupplierReturnStatusListOperationCompleted(object arg) {
            if ((this.SupplierReturnStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet result and any error reach subscribers through these arguments.
                this.SupplierReturnStatusListCompleted(this, new SupplierReturnStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SupplierReturnLookupList(int LoggedInSiteID, string strDealerCode) {
            // The SoapHeader attribute makes Invoke attach the header object held in this proxy's
            // cCalritroAuthenticationValue member to this request. Among the operations in this
            // file only this one carries that header, so the member is set before calling.
            object[] results = this.Invoke("SupplierReturnLookupList", new object[] {
                        LoggedInSiteID,
                        strDealerCode});
            // The reply is base64 text decoded into bytes; this method does not interpret their
            // content.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SupplierReturnLookupListAsync(int LoggedInSiteID, string strDealerCode) {
            // Forwards with a null userState.
            this.SupplierReturnLookupListAsync(LoggedInSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierReturnLookupListAsync(int LoggedInSiteID, string strDealerCode, object userState) {
            // Creates the SupplierReturnLookupList callback on first use.
            if ((this.SupplierReturnLookupListOperationCompleted == null)) {
                this.SupplierReturnLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnLookupListOperationCompleted);
            }
            // InvokeAsync reads the same method attributes as Invoke, so the authentication header
            // is attached on the async path too.
            this.InvokeAsync("SupplierReturnLookupList", new object[] {
                        LoggedInSiteID,
                        strDealerCode}, this.SupplierReturnLookupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SupplierReturnLookupList.
        /// </summary>
        private void OnSupplierReturnLookupListOperationCompleted(object arg) {
            if ((this.SupplierReturnLookupListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed event with the decoded byte result in its arguments.
                this.SupplierReturnLookupListCompleted(this, new SupplierReturnLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnTrackableItem", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnTrackableItem(int TrackableItem, string strDealerCode) {
            // The int named TrackableItem is sent first, then the dealer code.
            object[] results = this.Invoke("SupplierReturnTrackableItem", new object[] {
                        TrackableItem,
                        strDealerCode});
            // Returns the DataSet from the reply; a null element gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierReturnTrackableItemAsync(int TrackableItem, string strDealerCode) {
            // Forwards with a null userState.
            this.SupplierReturnTrackableItemAsync(TrackableItem, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierReturnTrackableItemAsync(int TrackableItem, string strDealerCode, object userState) {
            // Creates the SupplierReturnTrackableItem callback once per proxy instance.
            if ((this.SupplierReturnTrackableItemOperationCompleted == null)) {
                this.SupplierReturnTrackableItemOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnTrackableItemOperationCompleted);
            }
            // Uses the same two-value order as the blocking call.
            this.InvokeAsync("SupplierReturnTrackableItem", new object[] {
                        TrackableItem,
                        strDealerCode}, this.SupplierReturnTrackableItemOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SupplierReturnTrackableItem.
        /// </summary>
        private void OnSupplierReturnTrackableItemOperationCompleted(object arg) {
            if ((this.SupplierReturnTrackableItemCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised with this proxy as the sender and the caller's userState.
                this.SupplierReturnTrackableItemCompleted(this, new SupplierReturnTrackableItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnNonTrackableItem", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierReturnNonTrackableItem(int SiteID, int ProductID, string strDealerCode) {
            // SiteID comes before ProductID in the array; both are int, so swapped arguments would
            // not be rejected on this side.
            object[] results = this.Invoke("SupplierReturnNonTrackableItem", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode});
            // Returns the DataSet from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierReturnNonTrackableItemAsync(int SiteID, int ProductID, string strDealerCode) {
            // Forwards all three arguments and adds a null userState.
            this.SupplierReturnNonTrackableItemAsync(SiteID, ProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierReturnNonTrackableItemAsync(int SiteID, int ProductID, string strDealerCode, object userState) {
            // Creates the SupplierReturnNonTrackableItem callback on first use.
            if ((this.SupplierReturnNonTrackableItemOperationCompleted == null)) {
                this.SupplierReturnNonTrackableItemOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierReturnNonTrackableItemOperationCompleted);
            }
            // Keeps the order SiteID, ProductID, dealer code.
            this.InvokeAsync("SupplierReturnNonTrackableItem", new object[] {
                        SiteID,
                        ProductID,
                        strDealerCode}, this.SupplierReturnNonTrackableItemOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SupplierReturnNonTrackableItem.
        /// </summary>
        private void OnSupplierReturnNonTrackableItemOperationCompleted(object arg) {
            if ((this.SupplierReturnNonTrackableItemCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the reply into SupplierReturnNonTrackableItemCompletedEventArgs and
                // raises the event.
                this.SupplierReturnNonTrackableItemCompleted(this, new SupplierReturnNonTrackableItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNoteNotifications", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCreditNoteNotifications(int SiteID, int SupplierID, System.DateTime ToDate, string Refferencce, string ProductName, string TrackableNumber, int iSupCreditStatus, int NotificationType, int EmployeeID, int ApplicationID, System.DateTime FromDate, string strDealerCode) {
            // Twelve values are packed in signature order. ToDate is third and FromDate is
            // eleventh, so the two dates are not adjacent and are easy to swap when editing.
            // Refferencce, ProductName and TrackableNumber are strings sent as given.
            object[] results = this.Invoke("SupplierCreditNoteNotifications", new object[] {
                        SiteID,
                        SupplierID,
                        ToDate,
                        Refferencce,
                        ProductName,
                        TrackableNumber,
                        iSupCreditStatus,
                        NotificationType,
                        EmployeeID,
                        ApplicationID,
                        FromDate,
                        strDealerCode});
            // Returns the DataSet built from the reply; a null element casts to null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierCreditNoteNotificationsAsync(int SiteID, int SupplierID, System.DateTime ToDate, string Refferencce, string ProductName, string TrackableNumber, int iSupCreditStatus, int NotificationType, int EmployeeID, int ApplicationID, System.DateTime FromDate, string strDealerCode) {
            // Forwards all twelve arguments in the same order and adds a null userState.
            this.SupplierCreditNoteNotificationsAsync(SiteID, SupplierID, ToDate, Refferencce, ProductName, TrackableNumber, iSupCreditStatus, NotificationType, EmployeeID, ApplicationID, FromDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierCreditNoteNotificationsAsync(int SiteID, int SupplierID, System.DateTime ToDate, string Refferencce, string ProductName, string TrackableNumber, int iSupCreditStatus, int NotificationType, int EmployeeID, int ApplicationID, System.DateTime FromDate, string strDealerCode, object userState) {
            // Creates the SupplierCreditNoteNotifications callback on first use only.
            if ((this.SupplierCreditNoteNotificationsOperationCompleted == null)) {
                // Binds the callback to OnSupplierCreditNoteNotificationsOperationCompleted, which
                // the framework calls when the reply is ready.
                this.SupplierCreditNoteNotificationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierCreditNoteNotificationsOperationCompleted);
            }
            // Sends the twelve values in the order of the blocking call, so the two dates must
            // again be kept apart correctly.
            this.InvokeAsync("SupplierCreditNoteNotifications", new object[] {
                        SiteID,
                        SupplierID,
                        ToDate,
                        Refferencce,
                        ProductName,
                        TrackableNumber,
                        iSupCreditStatus,
                        NotificationType,
                        EmployeeID,
                        ApplicationID,
                        FromDate,
                        strDealerCode}, this.SupplierCreditNoteNotificationsOperationCompleted, userState);
        }
    }
}

#pragma warning restore 1591
