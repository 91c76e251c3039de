/*
 * Makes SOAP calls to a remote service for dealer lookups, database update checks and dealer
 * return receiving, and offers each call as a blocking method plus an event-style asynchronous
 * pair. A blocking method packs its arguments into an object array in declared order, hands it to
 * Invoke with the operation name, and casts the first result. The short async overload forwards
 * with a null userState, and the full one lazily caches a SendOrPostCallback in a per-operation
 * field before calling InvokeAsync. When the call finishes, the matching On...OperationCompleted
 * method unwraps the InvokeCompletedEventArgs and passes results, error, cancel flag and state to
 * the handler field, if one is set.
 */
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
        /// Cached completion callback for DealerBusinessURL. It stays null until the first async
        /// call, then one delegate instance is reused for every later call of this operation on
        /// this instance. Each SendOrPostCallback field below plays the same role for its own
        /// operation.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerBusinessURLOperationCompleted;
        
        /// <summary>
        /// Created on the first DBUpdateAsync call and reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback DBUpdateOperationCompleted;
        
        /// <summary>
        /// Created on the first DBVersionListAsync call and reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback DBVersionListOperationCompleted;
        
        /// <summary>
        /// Created on the first DBUpdateLockAsync call and reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback DBUpdateLockOperationCompleted;
        
        /// <summary>
        /// Lazily set by DealerReturnReceiveSelectAsync and points at
        /// OnDealerReturnReceiveSelectOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerReturnReceiveSelectOperationCompleted;
        
        /// <summary>
        /// Lazily set by ListDealerReturnReceiveDetailAsync and points at its own completion
        /// method.
        /// </summary>
        private System.Threading.SendOrPostCallback ListDealerReturnReceiveDetailOperationCompleted;
        
        /// <summary>
        /// Lazily set by DealerReturnReceiveOpenSelectedAsync and kept apart from the compressed
        /// variant's field below.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerReturnReceiveOpenSelectedOperationCompleted;
        
        /// <summary>
        /// Separate from the uncompressed variant's field, because the two operations return
        /// different types and complete through different methods.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerReturnReceiveOpenSelectedCompressedOperationCompleted;
        
        /// <summary>
        /// Lazily set by ListDealerReturnReceiveHeaderAndDetailAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ListDealerReturnReceiveHeaderAndDetailOperationCompleted;
        
        /// <summary>
        /// Lazily set by DealerReturnReceiveSaveWithTransactionAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback DealerReturnReceiveSaveWithTransactionOperationCompleted;
        
        /// <summary>
        /// Lazily set by ListDealerReturnStatusAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ListDealerReturnStatusOperationCompleted;
        
        /// <summary>
        /// Lazily set by ListDealerReturnItemSearchAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ListDealerReturnItemSearchOperationCompleted;
        
        /// <summary>
        /// Lazily set by ListDealerSimpleAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ListDealerSimpleOperationCompleted;
        
        /// <summary>
        /// Lazily set by ListDealerReturnDetailAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback ListDealerReturnDetailOperationCompleted;

        /// <summary>
        /// Handler called from OnDealerBusinessURLOperationCompleted. While it is null, the async
        /// call still runs, but its result is discarded unseen. Each handler field below follows
        /// the same rule for its own operation.
        /// </summary>
        private DealerBusinessURLCompletedEventHandler dealerBusinessURLCompleted;

        /// <summary>
        /// Receives the boolean outcome of DBUpdateAsync, wrapped in DBUpdateCompletedEventArgs.
        /// </summary>
        private DBUpdateCompletedEventHandler dbUpdateCompleted;

        /// <summary>
        /// Receives the DataSet outcome of DBVersionListAsync.
        /// </summary>
        private DBVersionListCompletedEventHandler dbVersionListCompleted;

        /// <summary>
        /// Receives the boolean outcome of DBUpdateLockAsync.
        /// </summary>
        private DBUpdateLockCompletedEventHandler dbUpdateLockCompleted;

        /// <summary>
        /// Receives the DataSet outcome of DealerReturnReceiveSelectAsync.
        /// </summary>
        private DealerReturnReceiveSelectCompletedEventHandler dealerReturnReceiveSelectCompleted;

        /// <summary>
        /// Receives the DataSet outcome of ListDealerReturnReceiveDetailAsync.
        /// </summary>
        private ListDealerReturnReceiveDetailCompletedEventHandler listDealerReturnReceiveDetailCompleted;

        /// <summary>
        /// Receives the DataSet outcome of DealerReturnReceiveOpenSelectedAsync.
        /// </summary>
        private DealerReturnReceiveOpenSelectedCompletedEventHandler dealerReturnReceiveOpenSelectedCompleted;

        /// <summary>
        /// Receives the byte array outcome of DealerReturnReceiveOpenSelectedCompressedAsync.
        /// </summary>
        private DealerReturnReceiveOpenSelectedCompressedCompletedEventHandler dealerReturnReceiveOpenSelectedCompressedCompleted;

        /// <summary>
        /// Receives the DataSet outcome of ListDealerReturnReceiveHeaderAndDetailAsync.
        /// </summary>
        private ListDealerReturnReceiveHeaderAndDetailCompletedEventHandler listDealerReturnReceiveHeaderAndDetailCompleted;

        /// <summary>
        /// Receives the DataSet returned after DealerReturnReceiveSaveWithTransactionAsync sends
        /// its changes.
        /// </summary>
        private DealerReturnReceiveSaveWithTransactionCompletedEventHandler dealerReturnReceiveSaveWithTransactionCompleted;

        /// <summary>
        /// Receives the DataSet outcome of ListDealerReturnStatusAsync.
        /// </summary>
        private ListDealerReturnStatusCompletedEventHandler listDealerReturnStatusCompleted;

        /// <summary>
        /// Receives the DataSet outcome of ListDealerReturnItemSearchAsync.
        /// </summary>
        private ListDealerReturnItemSearchCompletedEventHandler listDealerReturnItemSearchCompleted;

        /// <summary>
        /// Receives the DataSet outcome of ListDealerSimpleAsync.
        /// </summary>
        private ListDealerSimpleCompletedEventHandler listDealerSimpleCompleted;

        /// <summary>
        /// Receives the DataSet outcome of ListDealerReturnDetailAsync.
        /// </summary>
        private ListDealerReturnDetailCompletedEventHandler listDealerReturnDetailCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerBusinessURL", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerBusinessURL(string strDealerCode) {
            // Invoke finds the method of this class named by the string to read its SOAP
            // attribute, so the string must match the C# method name exactly. Values in the array
            // are matched to parameters by position. The call blocks until the response arrives,
            // and a SOAP fault surfaces as a SoapException instead of a return value.
            object[] results = this.Invoke("DealerBusinessURL", new object[] {
                        strDealerCode});
            // results[0] holds the return value. If the service sends no DataSet, it is null, and
            // the cast passes null through without throwing, so callers need their own null check.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerBusinessURLAsync(string strDealerCode) {
            // With a null userState, a completed handler cannot tell overlapping DealerBusinessURL
            // calls apart; use the full overload to tag each call.
            this.DealerBusinessURLAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerBusinessURLAsync(string strDealerCode, object userState) {
            // The callback is built lazily and kept in the field to avoid a new delegate per call.
            // If two threads race here, both build equivalent delegates, so whichever one is
            // stored works.
            if ((this.DealerBusinessURLOperationCompleted == null)) {
                this.DealerBusinessURLOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerBusinessURLOperationCompleted);
            }
            // InvokeAsync returns at once. The completion is posted later through the
            // synchronization context captured at this point, so a call made on a UI thread gets
            // its handler back on that thread. userState is carried through unchanged.
            this.InvokeAsync("DealerBusinessURL", new object[] {
                        strDealerCode}, this.DealerBusinessURLOperationCompleted, userState);
        }
        
        /// <summary>
        /// arg is the InvokeCompletedEventArgs produced by InvokeAsync. It is cast and inspected
        /// only when a handler is attached.
        /// </summary>
        private void OnDealerBusinessURLOperationCompleted(object arg) {
            if ((this.dealerBusinessURLCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled travel alongside Results, so a handler must check both
                // before reading a value, because a failed or cancelled call carries no valid
                // return.
                this.dealerBusinessURLCompleted(this, new DealerBusinessURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DBUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DBUpdate(string strDealerCode, int intEmployeeID) {
            // The int is boxed into the array in parameter order; for example, DBUpdate("D1", 5)
            // sends strDealerCode D1 followed by intEmployeeID 5 inside the wrapped request
            // element. Swapping the two entries would make serialization fail on a type mismatch.
            object[] results = this.Invoke("DBUpdate", new object[] {
                        strDealerCode,
                        intEmployeeID});
            // Unboxing to bool needs a non-null boxed value. A null results[0] would throw
            // NullReferenceException here rather than yield false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void DBUpdateAsync(string strDealerCode, int intEmployeeID) {
            // Only forwards with a null userState; all the work happens in the full overload.
            this.DBUpdateAsync(strDealerCode, intEmployeeID, null);
        }
        
        /// <remarks/>
        public void DBUpdateAsync(string strDealerCode, int intEmployeeID, object userState) {
            // The field is shared by every DBUpdate async call on this instance, so it is created
            // once and then reused.
            if ((this.DBUpdateOperationCompleted == null)) {
                this.DBUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDBUpdateOperationCompleted);
            }
            // This array must mirror the one in DBUpdate exactly, because both paths serialize
            // through the same method metadata found by name.
            this.InvokeAsync("DBUpdate", new object[] {
                        strDealerCode,
                        intEmployeeID}, this.DBUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context once DBUpdate finishes, and does nothing unless
        /// dbUpdateCompleted has been assigned.
        /// </summary>
        private void OnDBUpdateOperationCompleted(object arg) {
            if ((this.dbUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The boolean inside Results is meaningful only when invokeArgs.Error is null and
                // Cancelled is false.
                this.dbUpdateCompleted(this, new DBUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DBVersionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DBVersionList(string strDealerCode) {
            // Sends the dealer code as the only element of the wrapped request.
            object[] results = this.Invoke("DBVersionList", new object[] {
                        strDealerCode});
            // Yields null instead of throwing when the response carries no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DBVersionListAsync(string strDealerCode) {
            // Forwards with no state object, so a handler sees a null UserState.
            this.DBVersionListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void DBVersionListAsync(string strDealerCode, object userState) {
            // Lazy creation as elsewhere; the cached delegate always targets
            // OnDBVersionListOperationCompleted.
            if ((this.DBVersionListOperationCompleted == null)) {
                this.DBVersionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDBVersionListOperationCompleted);
            }
            // Returns before the response arrives; the result reaches the caller only through
            // dbVersionListCompleted.
            this.InvokeAsync("DBVersionList", new object[] {
                        strDealerCode}, this.DBVersionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The null check comes before the cast, so no event-args object is built when nobody
        /// listens.
        /// </summary>
        private void OnDBVersionListOperationCompleted(object arg) {
            if ((this.dbVersionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the whole Results array on; the typed event-args class receives every
                // value the call returned.
                this.dbVersionListCompleted(this, new DBVersionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DBUpdateLock", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DBUpdateLock(bool blLockUpdate, string strDealerCode) {
            // blLockUpdate goes first, before the dealer code, matching the parameter order; for
            // example, DBUpdateLock(true, "D1") sends true and then D1. Reordering the array
            // without reordering the parameters would break serialization.
            object[] results = this.Invoke("DBUpdateLock", new object[] {
                        blLockUpdate,
                        strDealerCode});
            // As with DBUpdate, a null result would throw on unboxing here instead of returning
            // false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void DBUpdateLockAsync(bool blLockUpdate, string strDealerCode) {
            // Keeps the flag-then-code argument order when it forwards.
            this.DBUpdateLockAsync(blLockUpdate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DBUpdateLockAsync(bool blLockUpdate, string strDealerCode, object userState) {
            // The delegate is cached per operation, so the lock and update calls never share
            // completion callbacks.
            if ((this.DBUpdateLockOperationCompleted == null)) {
                this.DBUpdateLockOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDBUpdateLockOperationCompleted);
            }
            // The array keeps the same flag-then-code order as the synchronous DBUpdateLock.
            this.InvokeAsync("DBUpdateLock", new object[] {
                        blLockUpdate,
                        strDealerCode}, this.DBUpdateLockOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the cached SendOrPostCallback, never directly by callers.
        /// </summary>
        private void OnDBUpdateLockOperationCompleted(object arg) {
            if ((this.dbUpdateLockCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers must check Error before trusting the boolean, because a transport
                // failure reports no lock outcome.
                this.dbUpdateLockCompleted(this, new DBUpdateLockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceiveSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnReceiveSelect(int iSaleOrderId, string strGRANumber, int DealerID, string strDealerCode, string RONo) {
            // Five values go in declared order: the sale order id, the GRA number string, the
            // dealer id, the dealer code and RONo. A transposed string pair would still serialize,
            // but the service would receive swapped values, so this order must track the parameter
            // list.
            object[] results = this.Invoke("DealerReturnReceiveSelect", new object[] {
                        iSaleOrderId,
                        strGRANumber,
                        DealerID,
                        strDealerCode,
                        RONo});
            // A null DataSet comes back as null; the cast does not throw for reference types.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnReceiveSelectAsync(int iSaleOrderId, string strGRANumber, int DealerID, string strDealerCode, string RONo) {
            // Forwards all five arguments unchanged and adds a null userState.
            this.DealerReturnReceiveSelectAsync(iSaleOrderId, strGRANumber, DealerID, strDealerCode, RONo, null);
        }
        
        /// <remarks/>
        public void DealerReturnReceiveSelectAsync(int iSaleOrderId, string strGRANumber, int DealerID, string strDealerCode, string RONo, object userState) {
            // Built once per instance on first use, then reused for every later select.
            if ((this.DealerReturnReceiveSelectOperationCompleted == null)) {
                this.DealerReturnReceiveSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceiveSelectOperationCompleted);
            }
            // This must list the same five values in the same order as DealerReturnReceiveSelect,
            // or the async path would send different data than the blocking one.
            this.InvokeAsync("DealerReturnReceiveSelect", new object[] {
                        iSaleOrderId,
                        strGRANumber,
                        DealerID,
                        strDealerCode,
                        RONo}, this.DealerReturnReceiveSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached only through the cached callback after InvokeAsync completes or fails.
        /// </summary>
        private void OnDealerReturnReceiveSelectOperationCompleted(object arg) {
            if ((this.dealerReturnReceiveSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState pass through unchanged, so a caller that supplied
                // a userState can match this completion to its request.
                this.dealerReturnReceiveSelectCompleted(this, new DealerReturnReceiveSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnReceiveDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnReceiveDetail(int DealerReturnReceiveID, int DealerReturnReceiveDetailID, string strDealerCode) {
            // Two ids and then the dealer code, in parameter order; for example, (7, 0, "D1")
            // sends 7, 0 and D1 exactly as given, with no defaulting applied here.
            object[] results = this.Invoke("ListDealerReturnReceiveDetail", new object[] {
                        DealerReturnReceiveID,
                        DealerReturnReceiveDetailID,
                        strDealerCode});
            // Returns whatever DataSet the response held, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnReceiveDetailAsync(int DealerReturnReceiveID, int DealerReturnReceiveDetailID, string strDealerCode) {
            // Forwards the two ids and the dealer code with a null userState.
            this.ListDealerReturnReceiveDetailAsync(DealerReturnReceiveID, DealerReturnReceiveDetailID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnReceiveDetailAsync(int DealerReturnReceiveID, int DealerReturnReceiveDetailID, string strDealerCode, object userState) {
            // Cached so that repeated detail lookups reuse one delegate.
            if ((this.ListDealerReturnReceiveDetailOperationCompleted == null)) {
                this.ListDealerReturnReceiveDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnReceiveDetailOperationCompleted);
            }
            // The order must match ListDealerReturnReceiveDetail, since both serialize through the
            // same named method.
            this.InvokeAsync("ListDealerReturnReceiveDetail", new object[] {
                        DealerReturnReceiveID,
                        DealerReturnReceiveDetailID,
                        strDealerCode}, this.ListDealerReturnReceiveDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Discards the result when no handler is attached.
        /// </summary>
        private void OnListDealerReturnReceiveDetailOperationCompleted(object arg) {
            if ((this.listDealerReturnReceiveDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw completion data in the operation's own event-args type before
                // calling the handler.
                this.listDealerReturnReceiveDetailCompleted(this, new ListDealerReturnReceiveDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceiveOpenSelected", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnReceiveOpenSelected(int SaleOrderID, string strDealerCode) {
            // Sends SaleOrderID and then the dealer code.
            object[] results = this.Invoke("DealerReturnReceiveOpenSelected", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // The cast yields null when the response has no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnReceiveOpenSelectedAsync(int SaleOrderID, string strDealerCode) {
            // Adds a null userState and forwards.
            this.DealerReturnReceiveOpenSelectedAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnReceiveOpenSelectedAsync(int SaleOrderID, string strDealerCode, object userState) {
            // Kept apart from the compressed variant's callback, because the two complete through
            // different methods with different result types.
            if ((this.DealerReturnReceiveOpenSelectedOperationCompleted == null)) {
                this.DealerReturnReceiveOpenSelectedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceiveOpenSelectedOperationCompleted);
            }
            // Mirrors the blocking call's argument order.
            this.InvokeAsync("DealerReturnReceiveOpenSelected", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.DealerReturnReceiveOpenSelectedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured when the async call began.
        /// </summary>
        private void OnDealerReturnReceiveOpenSelectedOperationCompleted(object arg) {
            if ((this.dealerReturnReceiveOpenSelectedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet sits inside Results; Error must be checked first.
                this.dealerReturnReceiveOpenSelectedCompleted(this, new DealerReturnReceiveOpenSelectedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceiveOpenSelectedCompressed" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DealerReturnReceiveOpenSelectedCompressed(int SaleOrderID, bool GetCustomerInfo, bool GetInvoiceData, int InvoiceID, bool GetSaleData, string strDealerCode) {
            // Six values go in declared order, three of them flags; for example, SaleOrderID 12,
            // GetCustomerInfo true, GetInvoiceData false, InvoiceID 0, GetSaleData true and a
            // dealer code are sent exactly as given. Swapping two of the bool flags would still
            // serialize, so mistakes in their order go unnoticed.
            object[] results = this.Invoke("DealerReturnReceiveOpenSelectedCompressed", new object[] {
                        SaleOrderID,
                        GetCustomerInfo,
                        GetInvoiceData,
                        InvoiceID,
                        GetSaleData,
                        strDealerCode});
            // The return attribute marks the element as base64Binary, so the serializer decodes
            // its text into raw bytes. This method hands back those bytes without further
            // processing, and null if the response carried none.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnReceiveOpenSelectedCompressedAsync(int SaleOrderID, bool GetCustomerInfo, bool GetInvoiceData, int InvoiceID, bool GetSaleData, string strDealerCode) {
            // Forwards all six arguments in order and adds a null userState.
            this.DealerReturnReceiveOpenSelectedCompressedAsync(SaleOrderID, GetCustomerInfo, GetInvoiceData, InvoiceID, GetSaleData, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnReceiveOpenSelectedCompressedAsync(int SaleOrderID, bool GetCustomerInfo, bool GetInvoiceData, int InvoiceID, bool GetSaleData, string strDealerCode, object userState) {
            // Has its own cached delegate, separate from the uncompressed operation's.
            if ((this.DealerReturnReceiveOpenSelectedCompressedOperationCompleted == null)) {
                this.DealerReturnReceiveOpenSelectedCompressedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceiveOpenSelectedCompressedOperationCompleted);
            }
            // The array must stay identical in order to DealerReturnReceiveOpenSelectedCompressed,
            // because any drift sends different flags on the async path.
            this.InvokeAsync("DealerReturnReceiveOpenSelectedCompressed", new object[] {
                        SaleOrderID,
                        GetCustomerInfo,
                        GetInvoiceData,
                        InvoiceID,
                        GetSaleData,
                        strDealerCode}, this.DealerReturnReceiveOpenSelectedCompressedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the byte array variant; the handler receives the decoded bytes inside
        /// Results.
        /// </summary>
        private void OnDealerReturnReceiveOpenSelectedCompressedOperationCompleted(object arg) {
            if ((this.dealerReturnReceiveOpenSelectedCompressedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A handler must check Error and Cancelled before reading the byte array, since a
                // failed call returns no payload.
                this.dealerReturnReceiveOpenSelectedCompressedCompleted(this, new DealerReturnReceiveOpenSelectedCompressedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnReceiveHeaderAndDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnReceiveHeaderAndDetail(int DealerReturnReceiveID, string strDealerCode) {
            // Sends the receive id followed by the dealer code.
            object[] results = this.Invoke("ListDealerReturnReceiveHeaderAndDetail", new object[] {
                        DealerReturnReceiveID,
                        strDealerCode});
            // Returns the DataSet from the response, or null if it had none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnReceiveHeaderAndDetailAsync(int DealerReturnReceiveID, string strDealerCode) {
            // Forwards with a null userState.
            this.ListDealerReturnReceiveHeaderAndDetailAsync(DealerReturnReceiveID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnReceiveHeaderAndDetailAsync(int DealerReturnReceiveID, string strDealerCode, object userState) {
            // Lazily cached like the other callbacks.
            if ((this.ListDealerReturnReceiveHeaderAndDetailOperationCompleted == null)) {
                this.ListDealerReturnReceiveHeaderAndDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnReceiveHeaderAndDetailOperationCompleted);
            }
            // Uses the same two-value order as the blocking method.
            this.InvokeAsync("ListDealerReturnReceiveHeaderAndDetail", new object[] {
                        DealerReturnReceiveID,
                        strDealerCode}, this.ListDealerReturnReceiveHeaderAndDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Does nothing unless listDealerReturnReceiveHeaderAndDetailCompleted is set.
        /// </summary>
        private void OnListDealerReturnReceiveHeaderAndDetailOperationCompleted(object arg) {
            if ((this.listDealerReturnReceiveHeaderAndDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed event-args object receives the full Results array along with error and
                // cancel state.
                this.listDealerReturnReceiveHeaderAndDetailCompleted(this, new ListDealerReturnReceiveHeaderAndDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceiveSaveWithTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnReceiveSaveWithTransaction(System.Data.DataSet DSChanges, string strDealerCode) {
            // DSChanges is serialized whole as part of the request, row states included. Calling
            // AcceptChanges on it beforehand would mark every row unchanged before it is sent.
            object[] results = this.Invoke("DealerReturnReceiveSaveWithTransaction", new object[] {
                        DSChanges,
                        strDealerCode});
            // The returned DataSet is a new object built from the response, not DSChanges. Values
            // the service assigned reach the caller only through this return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnReceiveSaveWithTransactionAsync(System.Data.DataSet DSChanges, string strDealerCode) {
            // Forwards the DataSet reference and dealer code with a null userState.
            this.DealerReturnReceiveSaveWithTransactionAsync(DSChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnReceiveSaveWithTransactionAsync(System.Data.DataSet DSChanges, string strDealerCode, object userState) {
            // Cached on first use, then reused for each later save.
            if ((this.DealerReturnReceiveSaveWithTransactionOperationCompleted == null)) {
                this.DealerReturnReceiveSaveWithTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceiveSaveWithTransactionOperationCompleted);
            }
            // The DataSet is serialized when the request is sent, not here, so changing DSChanges
            // before the async call completes can alter what is sent.
            this.InvokeAsync("DealerReturnReceiveSaveWithTransaction", new object[] {
                        DSChanges,
                        strDealerCode}, this.DealerReturnReceiveSaveWithTransactionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Posted back through the captured context when the save request finishes.
        /// </summary>
        private void OnDealerReturnReceiveSaveWithTransactionOperationCompleted(object arg) {
            if ((this.dealerReturnReceiveSaveWithTransactionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // On a failed save, Error is set and Results carries no DataSet, so the handler
                // must check Error first.
                this.dealerReturnReceiveSaveWithTransactionCompleted(this, new DealerReturnReceiveSaveWithTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnStatus(string strDealerCode) {
            // Sends only the dealer code.
            object[] results = this.Invoke("ListDealerReturnStatus", new object[] {
                        strDealerCode});
            // Null passes through the cast unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnStatusAsync(string strDealerCode) {
            // Forwards with a null userState.
            this.ListDealerReturnStatusAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnStatusAsync(string strDealerCode, object userState) {
            // Created once per instance.
            if ((this.ListDealerReturnStatusOperationCompleted == null)) {
                this.ListDealerReturnStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnStatusOperationCompleted);
            }
            // Mirrors ListDealerReturnStatus.
            this.InvokeAsync("ListDealerReturnStatus", new object[] {
                        strDealerCode}, this.ListDealerReturnStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Skips all work when no handler is attached.
        /// </summary>
        private void OnListDealerReturnStatusOperationCompleted(object arg) {
            if ((this.listDealerReturnStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the completion data on unchanged.
                this.listDealerReturnStatusCompleted(this, new ListDealerReturnStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnItemSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnItemSearch(int iDealerID, int iDepartmentID, string sTrackableNumber, int iProductCategoryID, string sProductName, string sInvoiceNo, System.DateTime FromDate, System.DateTime ToDate, string strDespatchRef, string strDealerCode) {
            // Ten values in declared order, with each string placed between ints and dates.
            // DateTime is a value type, so both FromDate and ToDate are always sent; an unset one
            // goes out as DateTime.MinValue, not as an omitted filter.
            object[] results = this.Invoke("ListDealerReturnItemSearch", new object[] {
                        iDealerID,
                        iDepartmentID,
                        sTrackableNumber,
                        iProductCategoryID,
                        sProductName,
                        sInvoiceNo,
                        FromDate,
                        ToDate,
                        strDespatchRef,
                        strDealerCode});
            // Yields the DataSet from the response, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnItemSearchAsync(int iDealerID, int iDepartmentID, string sTrackableNumber, int iProductCategoryID, string sProductName, string sInvoiceNo, System.DateTime FromDate, System.DateTime ToDate, string strDespatchRef, string strDealerCode) {
            // Forwards all ten search arguments in order, plus a null userState.
            this.ListDealerReturnItemSearchAsync(iDealerID, iDepartmentID, sTrackableNumber, iProductCategoryID, sProductName, sInvoiceNo, FromDate, ToDate, strDespatchRef, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnItemSearchAsync(int iDealerID, int iDepartmentID, string sTrackableNumber, int iProductCategoryID, string sProductName, string sInvoiceNo, System.DateTime FromDate, System.DateTime ToDate, string strDespatchRef, string strDealerCode, object userState) {
            // The cached delegate is shared by every search started on this instance.
            if ((this.ListDealerReturnItemSearchOperationCompleted == null)) {
                this.ListDealerReturnItemSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnItemSearchOperationCompleted);
            }
            // Must list exactly the ten values of ListDealerReturnItemSearch in the same order; a
            // slip among the adjacent string parameters would not fail, but would send the wrong
            // filters.
            this.InvokeAsync("ListDealerReturnItemSearch", new object[] {
                        iDealerID,
                        iDepartmentID,
                        sTrackableNumber,
                        iProductCategoryID,
                        sProductName,
                        sInvoiceNo,
                        FromDate,
                        ToDate,
                        strDespatchRef,
                        strDealerCode}, this.ListDealerReturnItemSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached only after the search request completes, fails or is cancelled.
        /// </summary>
        private void OnListDealerReturnItemSearchOperationCompleted(object arg) {
            if ((this.listDealerReturnItemSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A cancelled or failed search still reaches the handler, with Cancelled or Error
                // set.
                this.listDealerReturnItemSearchCompleted(this, new ListDealerReturnItemSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerSimple", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerSimple(int iCustomerID, string strDealerCode) {
            // Sends iCustomerID and then the dealer code.
            object[] results = this.Invoke("ListDealerSimple", new object[] {
                        iCustomerID,
                        strDealerCode});
            // A missing DataSet becomes null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerSimpleAsync(int iCustomerID, string strDealerCode) {
            // Forwards with a null userState.
            this.ListDealerSimpleAsync(iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerSimpleAsync(int iCustomerID, string strDealerCode, object userState) {
            // Cached on first async call.
            if ((this.ListDealerSimpleOperationCompleted == null)) {
                this.ListDealerSimpleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerSimpleOperationCompleted);
            }
            // Same two-value order as the blocking ListDealerSimple.
            this.InvokeAsync("ListDealerSimple", new object[] {
                        iCustomerID,
                        strDealerCode}, this.ListDealerSimpleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Checks the handler field first, so unattended completions are dropped.
        /// </summary>
        private void OnListDealerSimpleOperationCompleted(object arg) {
            if ((this.listDealerSimpleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the results for the typed handler.
                this.listDealerSimpleCompleted(this, new ListDealerSimpleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerReturnDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerReturnDetail(int iDealerReturnID, int iDealerReturnDetailID, string strDealerCode) {
            // Return id, detail id, then the dealer code; for example, (3, 0, "D1") sends 3, 0 and
            // D1 as given.
            object[] results = this.Invoke("ListDealerReturnDetail", new object[] {
                        iDealerReturnID,
                        iDealerReturnDetailID,
                        strDealerCode});
            // Returns the response DataSet or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerReturnDetailAsync(int iDealerReturnID, int iDealerReturnDetailID, string strDealerCode) {
            // Forwards the three arguments with a null userState.
            this.ListDealerReturnDetailAsync(iDealerReturnID, iDealerReturnDetailID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerReturnDetailAsync(int iDealerReturnID, int iDealerReturnDetailID, string strDealerCode, object userState) {
            // Cached like every other completion callback.
            if ((this.ListDealerReturnDetailOperationCompleted == null)) {
                this.ListDealerReturnDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerReturnDetailOperationCompleted);
            }
            // Keeps the same order as ListDealerReturnDetail.
            this.InvokeAsync("ListDealerReturnDetail", new object[] {
                        iDealerReturnID,
                        iDealerReturnDetailID,
                        strDealerCode}, this.ListDealerReturnDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Posted through the captured context once the detail call ends.
        /// </summary>
        private void OnListDealerReturnDetailOperationCompleted(object arg) {
            if ((this.listDealerReturnDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled reach the handler together with Results, which should be
                // read only after both are checked.
                this.listDealerReturnDetailCompleted(this, new ListDealerReturnDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
