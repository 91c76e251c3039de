/*
 * Holds the client-side calls for the goods-received (GRN) SOAP operations of the wsMain service,
 * each mapping one server operation onto local methods. For most operations a blocking method
 * sends the arguments through Invoke and casts the first reply slot to the declared return type.
 * Alongside it, a pair of async overloads sends the same arguments through InvokeAsync, and a
 * private callback turns the finished call into the matching Completed event declared on this
 * class. Each callback delegate is created on the first async call and stored in a per-operation
 * field, so later calls reuse it. Callers must subscribe to the Completed event before starting an
 * async call, because a call that finishes with no subscriber drops its result.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts GRNSaveByte without blocking and returns at once; the result arrives later
        /// through GRNSaveByteCompleted. The userState is handed back unchanged in the event's
        /// UserState, so one handler can tell several calls apart. A non-null userState should be
        /// unique among outstanding calls, because the protocol base class keys pending calls and
        /// CancelAsync by it.
        /// </summary>
        public void GRNSaveByteAsync(byte[] byteMergedData, System.Data.DataSet dsPurchaseOrder, string sTrackableError, string strDealerCode, object userState) {
            // The callback field starts null and is filled only here, on the first async call;
            // every later call finds it set and reuses the same delegate instead of allocating
            // another.
            if ((this.GRNSaveByteOperationCompleted == null)) {
                this.GRNSaveByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNSaveByteOperationCompleted);
            }
            // The name string must match a proxy method on this class that carries the SOAP
            // attribute, because InvokeAsync looks up the message layout by that name. The array
            // order must also follow that method's parameter order, since values are written by
            // position.
            this.InvokeAsync("GRNSaveByte", new object[] {
                        byteMergedData,
                        dsPurchaseOrder,
                        sTrackableError,
                        strDealerCode}, this.GRNSaveByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// InvokeAsync calls this when the request finishes. It runs through the synchronization
        /// context captured when the call started, which in a UI application is the thread that
        /// began the call, so handlers may touch controls there.
        /// </summary>
        private void OnGRNSaveByteOperationCompleted(object arg) {
            // With no subscriber, nothing further happens: the reply, or any error it carried, is
            // discarded without notice.
            if ((this.GRNSaveByteCompleted != null)) {
                // The argument comes from InvokeAsync, which always passes an
                // InvokeCompletedEventArgs here, so the cast holds for calls started by
                // GRNSaveByteAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the four completion fields into the typed args: Results holds the reply
                // values with the return value in slot 0, Error is set when the call failed, and
                // Cancelled is true after CancelAsync with this call's userState.
                this.GRNSaveByteCompleted(this, new GRNSaveByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Literal use with Wrapped style means the request body is one element named after the
        /// operation, in the given namespace. That element holds one child element per parameter,
        /// named exactly as the parameters below, so renaming a parameter changes what goes over
        /// the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveGRNInvoicePaymentUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveGRNInvoicePaymentUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // Invoke blocks the calling thread until the reply arrives or the timeout expires. A
            // server fault is raised here as a SoapException and a network failure as a
            // WebException, so nothing is returned in those cases.
            object[] results = this.Invoke("SaveGRNInvoicePaymentUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // Slot 0 of the reply holds the return value. A nil reply element comes back as null,
            // so callers may need to handle a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Convenience overload that passes a null userState. Calls started this way cannot be told
        /// apart in the event or cancelled one by one, but several of them may be outstanding at
        /// once.
        /// </summary>
        public void SaveGRNInvoicePaymentUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaveGRNInvoicePaymentUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Same pattern as GRNSaveByteAsync, with its own callback field and event, so results from
        /// this operation never reach another operation's handlers.
        /// </summary>
        public void SaveGRNInvoicePaymentUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveGRNInvoicePaymentUpdateOperationCompleted == null)) {
                this.SaveGRNInvoicePaymentUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveGRNInvoicePaymentUpdateOperationCompleted);
            }
            // Sends dsChanges and strDealerCode in the same order as the blocking
            // SaveGRNInvoicePaymentUpdate; swapping them would break serialization, because each
            // value is written against the parameter type declared at its position.
            this.InvokeAsync("SaveGRNInvoicePaymentUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveGRNInvoicePaymentUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaveGRNInvoicePaymentUpdateCompleted only if someone subscribed before the reply
        /// came back; a handler added later does not see this result.
        /// </summary>
        private void OnSaveGRNInvoicePaymentUpdateOperationCompleted(object arg) {
            if ((this.SaveGRNInvoicePaymentUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveGRNInvoicePaymentUpdateCompleted(this, new SaveGRNInvoicePaymentUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking call with five scalar arguments. GRNReceivedProduct and
        /// GRNReportReceivedProduct share the same parameter list but are separate server
        /// operations, told apart only by the operation name and SOAP action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNReceivableProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNReceivableProductList(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode) {
            // Values go out by position. For example, GRNReceivableProductList(12, true, 40, 7,
            // code) produces child elements GRNID=12, bAll=true, iPurchaseOrderID=40 and
            // iSupplierID=7, followed by strDealerCode.
            object[] results = this.Invoke("GRNReceivableProductList", new object[] {
                        GRNID,
                        bAll,
                        iPurchaseOrderID,
                        iSupplierID,
                        strDealerCode});
            // The cast throws InvalidCastException if slot 0 holds anything other than a DataSet
            // or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState, so the Completed event cannot tell this call from other calls
        /// started without a userState.
        /// </summary>
        public void GRNReceivableProductListAsync(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode) {
            this.GRNReceivableProductListAsync(GRNID, bAll, iPurchaseOrderID, iSupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the shared callback on first use, then queues the request; the five values must
        /// keep the blocking method's order.
        /// </summary>
        public void GRNReceivableProductListAsync(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode, object userState) {
            if ((this.GRNReceivableProductListOperationCompleted == null)) {
                this.GRNReceivableProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNReceivableProductListOperationCompleted);
            }
            this.InvokeAsync("GRNReceivableProductList", new object[] {
                        GRNID,
                        bAll,
                        iPurchaseOrderID,
                        iSupplierID,
                        strDealerCode}, this.GRNReceivableProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the finished call in GRNReceivableProductListCompletedEventArgs and raises the
        /// event if it has subscribers.
        /// </summary>
        private void OnGRNReceivableProductListOperationCompleted(object arg) {
            if ((this.GRNReceivableProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNReceivableProductListCompleted(this, new GRNReceivableProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends two integer ids and the dealer string and returns the DataSet reply. Both ids are
        /// value types, so they are always sent even when the caller has nothing meaningful to
        /// pass.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNDetailList(int iGRNID, int iGRNDetailID, string strDealerCode) {
            // Packs the values in signature order; for GRNDetailList(5, 0, code) the request
            // carries iGRNID=5, iGRNDetailID=0 and strDealerCode=code.
            object[] results = this.Invoke("GRNDetailList", new object[] {
                        iGRNID,
                        iGRNDetailID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload without userState; it forwards null as the final argument.
        /// </summary>
        public void GRNDetailListAsync(int iGRNID, int iGRNDetailID, string strDealerCode) {
            this.GRNDetailListAsync(iGRNID, iGRNDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// Callback creation and queuing follow the shared async pattern, keyed to this operation's
        /// own field.
        /// </summary>
        public void GRNDetailListAsync(int iGRNID, int iGRNDetailID, string strDealerCode, object userState) {
            if ((this.GRNDetailListOperationCompleted == null)) {
                this.GRNDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNDetailListOperationCompleted);
            }
            this.InvokeAsync("GRNDetailList", new object[] {
                        iGRNID,
                        iGRNDetailID,
                        strDealerCode}, this.GRNDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNDetailListCompleted with the finished call's results, error, cancellation flag
        /// and userState.
        /// </summary>
        private void OnGRNDetailListOperationCompleted(object arg) {
            if ((this.GRNDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNDetailListCompleted(this, new GRNDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet together with an id and returns the server's DataSet reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNDetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNDetailSave(System.Data.DataSet dsChanges, int iGRNID, string strDealerCode) {
            // A DataSet argument is written as XML through its own serialization, so the request
            // carries the schema and the rows, including their row states, as part of the body.
            object[] results = this.Invoke("GRNDetailSave", new object[] {
                        dsChanges,
                        iGRNID,
                        strDealerCode});
            // Returns whatever DataSet the reply carries, or null for a nil reply; it is a
            // separate object from dsChanges.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the userState overload with null.
        /// </summary>
        public void GRNDetailSaveAsync(System.Data.DataSet dsChanges, int iGRNID, string strDealerCode) {
            this.GRNDetailSaveAsync(dsChanges, iGRNID, strDealerCode, null);
        }
        
        /// <summary>
        /// The order dsChanges, iGRNID, strDealerCode must match GRNDetailSave, because InvokeAsync
        /// writes each value against the parameter declared at its position.
        /// </summary>
        public void GRNDetailSaveAsync(System.Data.DataSet dsChanges, int iGRNID, string strDealerCode, object userState) {
            if ((this.GRNDetailSaveOperationCompleted == null)) {
                this.GRNDetailSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNDetailSaveOperationCompleted);
            }
            this.InvokeAsync("GRNDetailSave", new object[] {
                        dsChanges,
                        iGRNID,
                        strDealerCode}, this.GRNDetailSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the finished call to GRNDetailSaveCompleted subscribers, if any.
        /// </summary>
        private void OnGRNDetailSaveOperationCompleted(object arg) {
            if ((this.GRNDetailSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNDetailSaveCompleted(this, new GRNDetailSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking search that takes fifteen arguments. The two DateTime values and the four
        /// integers are value types, so the signature has no null to mean no filter and each of
        /// them is always sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNSearch(string GrnRef, System.DateTime DateFrom, System.DateTime DateTo, int StatusID, int SiteID, int SupplierID, string OrderNo, string SupplierInvoiceRef, string DespatchRef, string ProductName, string ProductCode, string BarCode, int TrackableFormatID, string TrackableNumber, string strDealerCode) {
            // The fifteen values are sent in exactly this order; GRNSearchByte and both async
            // overloads must list them the same way, so changing a parameter means editing all six
            // places.
            object[] results = this.Invoke("GRNSearch", new object[] {
                        GrnRef,
                        DateFrom,
                        DateTo,
                        StatusID,
                        SiteID,
                        SupplierID,
                        OrderNo,
                        SupplierInvoiceRef,
                        DespatchRef,
                        ProductName,
                        ProductCode,
                        BarCode,
                        TrackableFormatID,
                        TrackableNumber,
                        strDealerCode});
            // Returns the DataSet from slot 0, or null when the reply element is nil.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Repeats all fifteen arguments and adds a null userState.
        /// </summary>
        public void GRNSearchAsync(string GrnRef, System.DateTime DateFrom, System.DateTime DateTo, int StatusID, int SiteID, int SupplierID, string OrderNo, string SupplierInvoiceRef, string DespatchRef, string ProductName, string ProductCode, string BarCode, int TrackableFormatID, string TrackableNumber, string strDealerCode) {
            this.GRNSearchAsync(GrnRef, DateFrom, DateTo, StatusID, SiteID, SupplierID, OrderNo, SupplierInvoiceRef, DespatchRef, ProductName, ProductCode, BarCode, TrackableFormatID, TrackableNumber, strDealerCode, null);
        }
        
        /// <summary>
        /// Same argument list as GRNSearch, plus userState; the callback field is created on the
        /// first call.
        /// </summary>
        public void GRNSearchAsync(string GrnRef, System.DateTime DateFrom, System.DateTime DateTo, int StatusID, int SiteID, int SupplierID, string OrderNo, string SupplierInvoiceRef, string DespatchRef, string ProductName, string ProductCode, string BarCode, int TrackableFormatID, string TrackableNumber, string strDealerCode, object userState) {
            if ((this.GRNSearchOperationCompleted == null)) {
                this.GRNSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNSearchOperationCompleted);
            }
            // The array mirrors the blocking method's parameter order element by element.
            this.InvokeAsync("GRNSearch", new object[] {
                        GrnRef,
                        DateFrom,
                        DateTo,
                        StatusID,
                        SiteID,
                        SupplierID,
                        OrderNo,
                        SupplierInvoiceRef,
                        DespatchRef,
                        ProductName,
                        ProductCode,
                        BarCode,
                        TrackableFormatID,
                        TrackableNumber,
                        strDealerCode}, this.GRNSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNSearchCompleted only when at least one handler is attached.
        /// </summary>
        private void OnGRNSearchOperationCompleted(object arg) {
            if ((this.GRNSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNSearchCompleted(this, new GRNSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Narrow search that sends only the reference string and the dealer string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNSearchByGRNRef", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNSearchByGRNRef(string GrnRef, string strDealerCode) {
            // A null string argument is serialized as an absent or nil element, so the server
            // receives no value instead of an empty string.
            object[] results = this.Invoke("GRNSearchByGRNRef", new object[] {
                        GrnRef,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the userState overload with null.
        /// </summary>
        public void GRNSearchByGRNRefAsync(string GrnRef, string strDealerCode) {
            this.GRNSearchByGRNRefAsync(GrnRef, strDealerCode, null);
        }
        
        /// <summary>
        /// Shares the async pattern; it looks up the operation by the name string
        /// GRNSearchByGRNRef.
        /// </summary>
        public void GRNSearchByGRNRefAsync(string GrnRef, string strDealerCode, object userState) {
            if ((this.GRNSearchByGRNRefOperationCompleted == null)) {
                this.GRNSearchByGRNRefOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNSearchByGRNRefOperationCompleted);
            }
            this.InvokeAsync("GRNSearchByGRNRef", new object[] {
                        GrnRef,
                        strDealerCode}, this.GRNSearchByGRNRefOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the finished call in GRNSearchByGRNRefCompletedEventArgs before raising the event.
        /// </summary>
        private void OnGRNSearchByGRNRefOperationCompleted(object arg) {
            if ((this.GRNSearchByGRNRefCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNSearchByGRNRefCompleted(this, new GRNSearchByGRNRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same fifteen arguments as GRNSearch but returns raw bytes instead of a
        /// DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNSearchByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] GRNSearchByte(string GrnRef, System.DateTime DateFrom, System.DateTime DateTo, int StatusID, int SiteID, int SupplierID, string OrderNo, string SupplierInvoiceRef, string DespatchRef, string ProductName, string ProductCode, string BarCode, int TrackableFormatID, string TrackableNumber, string strDealerCode) {
            // The parameter order must stay identical to GRNSearch's, because each value is
            // written against the parameter declared at its position.
            object[] results = this.Invoke("GRNSearchByte", new object[] {
                        GrnRef,
                        DateFrom,
                        DateTo,
                        StatusID,
                        SiteID,
                        SupplierID,
                        OrderNo,
                        SupplierInvoiceRef,
                        DespatchRef,
                        ProductName,
                        ProductCode,
                        BarCode,
                        TrackableFormatID,
                        TrackableNumber,
                        strDealerCode});
            // Returns the decoded bytes; an empty or nil reply element yields an empty array or
            // null, not an exception.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards all fifteen arguments with a null userState.
        /// </summary>
        public void GRNSearchByteAsync(string GrnRef, System.DateTime DateFrom, System.DateTime DateTo, int StatusID, int SiteID, int SupplierID, string OrderNo, string SupplierInvoiceRef, string DespatchRef, string ProductName, string ProductCode, string BarCode, int TrackableFormatID, string TrackableNumber, string strDealerCode) {
            this.GRNSearchByteAsync(GrnRef, DateFrom, DateTo, StatusID, SiteID, SupplierID, OrderNo, SupplierInvoiceRef, DespatchRef, ProductName, ProductCode, BarCode, TrackableFormatID, TrackableNumber, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts GRNSearchByte asynchronously and creates the callback field on first use.
        /// </summary>
        public void GRNSearchByteAsync(string GrnRef, System.DateTime DateFrom, System.DateTime DateTo, int StatusID, int SiteID, int SupplierID, string OrderNo, string SupplierInvoiceRef, string DespatchRef, string ProductName, string ProductCode, string BarCode, int TrackableFormatID, string TrackableNumber, string strDealerCode, object userState) {
            if ((this.GRNSearchByteOperationCompleted == null)) {
                this.GRNSearchByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNSearchByteOperationCompleted);
            }
            this.InvokeAsync("GRNSearchByte", new object[] {
                        GrnRef,
                        DateFrom,
                        DateTo,
                        StatusID,
                        SiteID,
                        SupplierID,
                        OrderNo,
                        SupplierInvoiceRef,
                        DespatchRef,
                        ProductName,
                        ProductCode,
                        BarCode,
                        TrackableFormatID,
                        TrackableNumber,
                        strDealerCode}, this.GRNSearchByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNSearchByteCompleted; the byte array is read from Results slot 0 through the
        /// event args.
        /// </summary>
        private void OnGRNSearchByteOperationCompleted(object arg) {
            if ((this.GRNSearchByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNSearchByteCompleted(this, new GRNSearchByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes one product id and the dealer string and returns a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNProductClassTrackingData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNProductClassTrackingData(int iProductID, string strDealerCode) {
            // Values are sent by position: product id first, then dealer string.
            object[] results = this.Invoke("GRNProductClassTrackingData", new object[] {
                        iProductID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-userState overload.
        /// </summary>
        public void GRNProductClassTrackingDataAsync(int iProductID, string strDealerCode) {
            this.GRNProductClassTrackingDataAsync(iProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues the request; the callback field is shared by every async call of this operation.
        /// </summary>
        public void GRNProductClassTrackingDataAsync(int iProductID, string strDealerCode, object userState) {
            if ((this.GRNProductClassTrackingDataOperationCompleted == null)) {
                this.GRNProductClassTrackingDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNProductClassTrackingDataOperationCompleted);
            }
            this.InvokeAsync("GRNProductClassTrackingData", new object[] {
                        iProductID,
                        strDealerCode}, this.GRNProductClassTrackingDataOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNProductClassTrackingDataCompleted if handlers exist.
        /// </summary>
        private void OnGRNProductClassTrackingDataOperationCompleted(object arg) {
            if ((this.GRNProductClassTrackingDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNProductClassTrackingDataCompleted(this, new GRNProductClassTrackingDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same five-argument shape as GRNReceivableProductList, but it names a different server
        /// operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNReceivedProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNReceivedProduct(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode) {
            // For GRNReceivedProduct(12, false, 40, 7, code), the request carries GRNID=12,
            // bAll=false, iPurchaseOrderID=40 and iSupplierID=7, then the dealer string.
            object[] results = this.Invoke("GRNReceivedProduct", new object[] {
                        GRNID,
                        bAll,
                        iPurchaseOrderID,
                        iSupplierID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void GRNReceivedProductAsync(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode) {
            this.GRNReceivedProductAsync(GRNID, bAll, iPurchaseOrderID, iSupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback once, then sends the five values in signature order.
        /// </summary>
        public void GRNReceivedProductAsync(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode, object userState) {
            if ((this.GRNReceivedProductOperationCompleted == null)) {
                this.GRNReceivedProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNReceivedProductOperationCompleted);
            }
            this.InvokeAsync("GRNReceivedProduct", new object[] {
                        GRNID,
                        bAll,
                        iPurchaseOrderID,
                        iSupplierID,
                        strDealerCode}, this.GRNReceivedProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNReceivedProductCompleted with the call's outcome.
        /// </summary>
        private void OnGRNReceivedProductOperationCompleted(object arg) {
            if ((this.GRNReceivedProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNReceivedProductCompleted(this, new GRNReceivedProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Third operation with the five-argument GRN, purchase order and supplier shape; only the
        /// operation name differs.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNReportReceivedProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNReportReceivedProduct(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode) {
            // Order must match the signature because the values are written by position.
            object[] results = this.Invoke("GRNReportReceivedProduct", new object[] {
                        GRNID,
                        bAll,
                        iPurchaseOrderID,
                        iSupplierID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null-userState overload.
        /// </summary>
        public void GRNReportReceivedProductAsync(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode) {
            this.GRNReportReceivedProductAsync(GRNID, bAll, iPurchaseOrderID, iSupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Shares the callback pattern, keyed to the GRNReportReceivedProduct field.
        /// </summary>
        public void GRNReportReceivedProductAsync(int GRNID, bool bAll, int iPurchaseOrderID, int iSupplierID, string strDealerCode, object userState) {
            if ((this.GRNReportReceivedProductOperationCompleted == null)) {
                this.GRNReportReceivedProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNReportReceivedProductOperationCompleted);
            }
            this.InvokeAsync("GRNReportReceivedProduct", new object[] {
                        GRNID,
                        bAll,
                        iPurchaseOrderID,
                        iSupplierID,
                        strDealerCode}, this.GRNReportReceivedProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNReportReceivedProductCompleted if someone is listening.
        /// </summary>
        private void OnGRNReportReceivedProductOperationCompleted(object arg) {
            if ((this.GRNReportReceivedProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNReportReceivedProductCompleted(this, new GRNReportReceivedProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes eight arguments: two leading ids, a category id at position six, and string
        /// filters in between.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNDetailProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GRNDetailProductSearch(int PurchaseOrderID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string SupplierProductCode, string strDealerCode) {
            // The strings and ids alternate in this order. Putting an int where a string is
            // expected, or the reverse, fails during serialization, before the request is sent.
            object[] results = this.Invoke("GRNDetailProductSearch", new object[] {
                        PurchaseOrderID,
                        SupplierID,
                        Name,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        SupplierProductCode,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all eight values with a null userState.
        /// </summary>
        public void GRNDetailProductSearchAsync(int PurchaseOrderID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string SupplierProductCode, string strDealerCode) {
            this.GRNDetailProductSearchAsync(PurchaseOrderID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, SupplierProductCode, strDealerCode, null);
        }
        
        /// <summary>
        /// Queues GRNDetailProductSearch; the callback field is created on first use.
        /// </summary>
        public void GRNDetailProductSearchAsync(int PurchaseOrderID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string SupplierProductCode, string strDealerCode, object userState) {
            if ((this.GRNDetailProductSearchOperationCompleted == null)) {
                this.GRNDetailProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNDetailProductSearchOperationCompleted);
            }
            this.InvokeAsync("GRNDetailProductSearch", new object[] {
                        PurchaseOrderID,
                        SupplierID,
                        Name,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        SupplierProductCode,
                        strDealerCode}, this.GRNDetailProductSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GRNDetailProductSearchCompleted with the finished call's results.
        /// </summary>
        private void OnGRNDetailProductSearchOperationCompleted(object arg) {
            if ((this.GRNDetailProductSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNDetailProductSearchCompleted(this, new GRNDetailProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns a single integer instead of a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetNotRemovableQtyForDeallocate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetNotRemovableQtyForDeallocate(int iProductID, string strDealerCode) {
            object[] results = this.Invoke("GetNotRemovableQtyForDeallocate", new object[] {
                        iProductID,
                        strDealerCode});
            // The reply must carry a value: unboxing slot 0 to int throws NullReferenceException
            // when it is null and InvalidCastException when it holds another type.
            return ((int)(results[0]));
        }
        
        /// <summary>
        /// Overload without userState; it forwards null.
        /// </summary>
        public void GetNotRemovableQtyForDeallocateAsync(int iProductID, string strDealerCode) {
            this.GetNotRemovableQtyForDeallocateAsync(iProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same async pattern, with its own callback field.
        /// </summary>
        public void GetNotRemovableQtyForDeallocateAsync(int iProductID, string strDealerCode, object userState) {
            if ((this.GetNotRemovableQtyForDeallocateOperationCompleted == null)) {
                this.GetNotRemovableQtyForDeallocateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetNotRemovableQtyForDeallocateOperationCompleted);
            }
            this.InvokeAsync("GetNotRemovableQtyForDeallocate", new object[] {
                        iProductID,
                        strDealerCode}, this.GetNotRemovableQtyForDeallocateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetNotRemovableQtyForDeallocateCompleted; the integer result travels in Results
        /// slot 0.
        /// </summary>
        private void OnGetNotRemovableQtyForDeallocateOperationCompleted(object arg) {
            if ((this.GetNotRemovableQtyForDeallocateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetNotRemovableQtyForDeallocateCompleted(this, new GetNotRemovableQtyForDeallocateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking check that sends a product id, a removal quantity, a site id and the dealer
        /// string, and returns a bool.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckIsRemovableForDeallocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckIsRemovableForDeallocation(int iProductID, int iRemovedQty, int iSiteID, string strDealerCode) {
            // The four values must stay in signature order, because they are written by position.
            object[] results = this.Invoke("CheckIsRemovableForDeallocation", new object[] {
                        iProductID,
                        iRemovedQty,
                        iSiteID,
                        strDealerCode});
            // Unboxes slot 0 to bool, so a missing or non-boolean reply throws instead of
            // returning false.
            return ((bool)(results[0]));
        }
    }
}
