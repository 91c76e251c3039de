/*
 * Synchronous and asynchronous SOAP client methods for the cash-back, price, commission,
 * sale-order price and product-supplier operations of the remote wsMain service. Each synchronous
 * method packs its arguments into an object array in parameter order, sends it through Invoke
 * under its own method name, and either casts the first returned value to DataSet or hands it back
 * as object. The Async overloads without userState forward null to a fuller overload, which
 * creates a per-operation SendOrPostCallback on first use and calls InvokeAsync. On completion
 * that callback turns the InvokeCompletedEventArgs into the operation's own args type and raises
 * the matching Completed event of this class.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;

    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The SOAPAction and the request and response namespaces identify the operation to the
        /// service; with literal, wrapped style the arguments go inside one element named after the
        /// operation, each child named after its C# parameter, so renaming a parameter or the
        /// method changes the message the service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCashBackForSyncronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCashBackForSyncronizing(int ProductID, System.DateTime EffectiveDate, string strDealerCode) {
            // Invoke blocks until the reply arrives and finds this method's SOAP metadata by the
            // name string, so the string must equal the C# method name exactly and the array must
            // follow the parameter order; an error reply from the service is thrown as
            // SoapException.
            object[] results = this.Invoke("ProductCashBackForSyncronizing", new object[] {
                        ProductID,
                        EffectiveDate,
                        strDealerCode});
            // Slot 0 of the result array holds the operation's return value; a null result passes
            // through the cast as null, so callers check it before using the DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState, so the completion event args carry nothing that tells this call
        /// apart from other pending calls of the same operation.
        /// </summary>
        public void ProductCashBackForSyncronizingAsync(int ProductID, System.DateTime EffectiveDate, string strDealerCode) {
            this.ProductCashBackForSyncronizingAsync(ProductID, EffectiveDate, strDealerCode, null);
        }
        
        /// <summary>
        /// The userState given here comes back unchanged as UserState in the completion event args,
        /// and it is also the token that CancelAsync accepts to cancel this call.
        /// </summary>
        public void ProductCashBackForSyncronizingAsync(int ProductID, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            // The callback delegate is built on the first asynchronous call and kept in the field,
            // so later calls reuse the same instance.
            if ((this.ProductCashBackForSyncronizingOperationCompleted == null)) {
                this.ProductCashBackForSyncronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCashBackForSyncronizingOperationCompleted);
            }
            // InvokeAsync returns at once; when the reply or an error arrives, the stored callback
            // is posted to the synchronization context captured here, so with a UI context the
            // completion handler runs on the UI thread.
            this.InvokeAsync("ProductCashBackForSyncronizing", new object[] {
                        ProductID,
                        EffectiveDate,
                        strDealerCode}, this.ProductCashBackForSyncronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the InvokeCompletedEventArgs built by InvokeAsync; the parameter is typed
        /// object because SendOrPostCallback requires that signature, hence the cast inside.
        /// </summary>
        private void OnProductCashBackForSyncronizingOperationCompleted(object arg) {
            // With no handler attached at completion time, the result, any error and the cancelled
            // flag of this call are dropped without notice.
            if ((this.ProductCashBackForSyncronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation's own args
                // type, so a failed or cancelled call is reported through these args instead of
                // being thrown.
                this.ProductCashBackForSyncronizingCompleted(this, new ProductCashBackForSyncronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same binding layout as the other operations; ProductID and strDealerCode become child
        /// elements of the ProductCashBackList request element in the wsMain namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCashBackList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCashBackList(int ProductID, string strDealerCode) {
            // The arguments are sent in the order ProductID, strDealerCode, and the operation name
            // must stay identical to the C# method name for Invoke's metadata lookup.
            object[] results = this.Invoke("ProductCashBackList", new object[] {
                        ProductID,
                        strDealerCode});
            // The serializer rebuilds the DataSet from the schema and data in the reply, so its
            // tables and columns are whatever the service sent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that forwards with a null userState.
        /// </summary>
        public void ProductCashBackListAsync(int ProductID, string strDealerCode) {
            this.ProductCashBackListAsync(ProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// The userState given here is the one reported back to ProductCashBackListCompleted
        /// handlers.
        /// </summary>
        public void ProductCashBackListAsync(int ProductID, string strDealerCode, object userState) {
            // Creates the completion delegate once and reuses it for every later
            // ProductCashBackList call on this client instance.
            if ((this.ProductCashBackListOperationCompleted == null)) {
                this.ProductCashBackListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCashBackListOperationCompleted);
            }
            // Starts the request without blocking; the argument values are captured in the array
            // now, so later changes to the caller's variables do not affect this call.
            this.InvokeAsync("ProductCashBackList", new object[] {
                        ProductID,
                        strDealerCode}, this.ProductCashBackListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductCashBackList, run through the synchronization context
        /// that InvokeAsync captured.
        /// </summary>
        private void OnProductCashBackListOperationCompleted(object arg) {
            // A handler must be attached by the time the reply arrives, or this outcome is lost.
            if ((this.ProductCashBackListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with this client as sender and the raw results wrapped in
                // ProductCashBackListCompletedEventArgs.
                this.ProductCashBackListCompleted(this, new ProductCashBackListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Five arguments travel as the elements iproductID, dtEffectiveDate, bIsFuture,
        /// iCheckExistance and strDealerCode; bIsFuture and iCheckExistance are declared int, so
        /// they are sent as integers, not booleans.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCashBackSetUpList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCashBackSetUpList(int iproductID, System.DateTime dtEffectiveDate, int bIsFuture, int iCheckExistance, string strDealerCode) {
            // For example, ProductCashBackSetUpList(7, d, 1, 0, code) builds the array {7, d, 1,
            // 0, code}, which Invoke matches position by position to the parameters when it writes
            // the wrapped request.
            object[] results = this.Invoke("ProductCashBackSetUpList", new object[] {
                        iproductID,
                        dtEffectiveDate,
                        bIsFuture,
                        iCheckExistance,
                        strDealerCode});
            // The DataSet is returned as deserialized; no rows are filtered or checked on the
            // client side.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all five arguments with a null userState.
        /// </summary>
        public void ProductCashBackSetUpListAsync(int iproductID, System.DateTime dtEffectiveDate, int bIsFuture, int iCheckExistance, string strDealerCode) {
            this.ProductCashBackSetUpListAsync(iproductID, dtEffectiveDate, bIsFuture, iCheckExistance, strDealerCode, null);
        }
        
        /// <summary>
        /// The arguments and userState flow unchanged to InvokeAsync; dtEffectiveDate is written as
        /// an XML dateTime value when the request is serialized.
        /// </summary>
        public void ProductCashBackSetUpListAsync(int iproductID, System.DateTime dtEffectiveDate, int bIsFuture, int iCheckExistance, string strDealerCode, object userState) {
            // Lazy, one-time creation of the delegate that InvokeAsync posts on completion.
            if ((this.ProductCashBackSetUpListOperationCompleted == null)) {
                this.ProductCashBackSetUpListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCashBackSetUpListOperationCompleted);
            }
            // The array order must match the synchronous method's parameter order, because both
            // share the same SOAP metadata for ProductCashBackSetUpList.
            this.InvokeAsync("ProductCashBackSetUpList", new object[] {
                        iproductID,
                        dtEffectiveDate,
                        bIsFuture,
                        iCheckExistance,
                        strDealerCode}, this.ProductCashBackSetUpListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per completed ProductCashBackSetUpListAsync call, whether it succeeded, failed
        /// or was cancelled.
        /// </summary>
        private void OnProductCashBackSetUpListOperationCompleted(object arg) {
            // Without a subscriber the returned DataSet or error is discarded.
            if ((this.ProductCashBackSetUpListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object carries the same Results array Invoke would have returned, plus
                // the error, cancelled flag and caller's userState.
                this.ProductCashBackSetUpListCompleted(this, new ProductCashBackSetUpListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a DataSet argument; DataSet writes itself with its schema and a DiffGram, so row
        /// states and original values of the rows in dsChanges are sent along with the current
        /// values.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionCalculationForProductCommission" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object CommissionCalculationForProductCommission(System.Data.DataSet dsChanges, string strDealerCode) {
            // Only dsChanges and strDealerCode are sent, in that order, under the operation name
            // CommissionCalculationForProductCommission.
            object[] results = this.Invoke("CommissionCalculationForProductCommission", new object[] {
                        dsChanges,
                        strDealerCode});
            // The return type is object, so the cast adds nothing: the runtime type is whatever
            // the serializer produces from the reply, and callers inspect it before use.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CommissionCalculationForProductCommissionAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CommissionCalculationForProductCommissionAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form of CommissionCalculationForProductCommission; the userState passed
        /// here comes back to the completion handler.
        /// </summary>
        public void CommissionCalculationForProductCommissionAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delegate is created on first use and kept for reuse.
            if ((this.CommissionCalculationForProductCommissionOperationCompleted == null)) {
                this.CommissionCalculationForProductCommissionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionCalculationForProductCommissionOperationCompleted);
            }
            // Returns immediately; the reply or error is delivered only through
            // CommissionCalculationForProductCommissionCompleted.
            this.InvokeAsync("CommissionCalculationForProductCommission", new object[] {
                        dsChanges,
                        strDealerCode}, this.CommissionCalculationForProductCommissionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion data into
        /// CommissionCalculationForProductCommissionCompletedEventArgs.
        /// </summary>
        private void OnCommissionCalculationForProductCommissionOperationCompleted(object arg) {
            // Nothing is raised when no handler is attached.
            if ((this.CommissionCalculationForProductCommissionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The object result is passed through in Results without any conversion on the
                // client side.
                this.CommissionCalculationForProductCommissionCompleted(this, new CommissionCalculationForProductCommissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same DataSet-plus-dealer-code shape as CommissionCalculationForProductCommission; only
        /// the SOAPAction and the operation name differ.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCountrySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ProductPriceCountrySave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends dsChanges, DiffGram row states included, then strDealerCode.
            object[] results = this.Invoke("ProductPriceCountrySave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The untyped result is returned as it came from the serializer.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductPriceCountrySaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductPriceCountrySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous ProductPriceCountrySave; completion arrives through
        /// ProductPriceCountrySaveCompleted.
        /// </summary>
        public void ProductPriceCountrySaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // One delegate instance per client serves all ProductPriceCountrySave calls.
            if ((this.ProductPriceCountrySaveOperationCompleted == null)) {
                this.ProductPriceCountrySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCountrySaveOperationCompleted);
            }
            // Non-blocking start; the DataSet reference in the array is the caller's own object.
            this.InvokeAsync("ProductPriceCountrySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductPriceCountrySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductPriceCountrySave.
        /// </summary>
        private void OnProductPriceCountrySaveOperationCompleted(object arg) {
            // An unobserved save error is lost when nobody has subscribed.
            if ((this.ProductPriceCountrySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands Results, Error, Cancelled and UserState to the typed args and raises the
                // event.
                this.ProductPriceCountrySaveCompleted(this, new ProductPriceCountrySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same client-side shape as ProductPriceCountrySave; nothing in the client sets an
        /// effective date, so the only difference on the wire is the SOAPAction and the operation
        /// element name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCountrySaveEffectiveFromNow", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ProductPriceCountrySaveEffectiveFromNow(System.Data.DataSet dsChanges, string strDealerCode) {
            // The name string selects this operation's metadata; reusing the
            // ProductPriceCountrySave name here would send the request to that operation instead.
            object[] results = this.Invoke("ProductPriceCountrySaveEffectiveFromNow", new object[] {
                        dsChanges,
                        strDealerCode});
            // Untyped return value, passed back unchanged.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductPriceCountrySaveEffectiveFromNowAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductPriceCountrySaveEffectiveFromNowAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; the result reaches ProductPriceCountrySaveEffectiveFromNowCompleted
        /// handlers.
        /// </summary>
        public void ProductPriceCountrySaveEffectiveFromNowAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Delegate built on first use, then reused.
            if ((this.ProductPriceCountrySaveEffectiveFromNowOperationCompleted == null)) {
                this.ProductPriceCountrySaveEffectiveFromNowOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCountrySaveEffectiveFromNowOperationCompleted);
            }
            // Starts the call without waiting for the service.
            this.InvokeAsync("ProductPriceCountrySaveEffectiveFromNow", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductPriceCountrySaveEffectiveFromNowOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the EffectiveFromNow save finishes, fails or is cancelled.
        /// </summary>
        private void OnProductPriceCountrySaveEffectiveFromNowOperationCompleted(object arg) {
            // Skips raising when there is no subscriber.
            if ((this.ProductPriceCountrySaveEffectiveFromNowCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data in
                // ProductPriceCountrySaveEffectiveFromNowCompletedEventArgs.
                this.ProductPriceCountrySaveEffectiveFromNowCompleted(this, new ProductPriceCountrySaveEffectiveFromNowCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes three decimal values, an int and the dealer code as separate elements; decimals
        /// are written as XML decimal text, with no rounding done by the client.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDetailPriceUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object SaleOrderDetailPriceUpdate(decimal SellingPrice, decimal TotalTax, decimal DiscountAmount, int SaleOrderDetailID, string strDealerCode) {
            // For example, SaleOrderDetailPriceUpdate(19.99m, 2.5m, 0m, 15, code) sends {19.99,
            // 2.5, 0, 15, code}; the three decimals share one type, so mixing up their order at a
            // call site still compiles but sends each value under the wrong element.
            object[] results = this.Invoke("SaleOrderDetailPriceUpdate", new object[] {
                        SellingPrice,
                        TotalTax,
                        DiscountAmount,
                        SaleOrderDetailID,
                        strDealerCode});
            // Untyped return value from the service.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaleOrderDetailPriceUpdateAsync(decimal SellingPrice, decimal TotalTax, decimal DiscountAmount, int SaleOrderDetailID, string strDealerCode) {
            this.SaleOrderDetailPriceUpdateAsync(SellingPrice, TotalTax, DiscountAmount, SaleOrderDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; the decimals and ID are captured in the array when the call starts.
        /// </summary>
        public void SaleOrderDetailPriceUpdateAsync(decimal SellingPrice, decimal TotalTax, decimal DiscountAmount, int SaleOrderDetailID, string strDealerCode, object userState) {
            // Delegate created once per client.
            if ((this.SaleOrderDetailPriceUpdateOperationCompleted == null)) {
                this.SaleOrderDetailPriceUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDetailPriceUpdateOperationCompleted);
            }
            // Same argument order as the synchronous method, which both forms need because they
            // share one set of SOAP metadata.
            this.InvokeAsync("SaleOrderDetailPriceUpdate", new object[] {
                        SellingPrice,
                        TotalTax,
                        DiscountAmount,
                        SaleOrderDetailID,
                        strDealerCode}, this.SaleOrderDetailPriceUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for SaleOrderDetailPriceUpdate.
        /// </summary>
        private void OnSaleOrderDetailPriceUpdateOperationCompleted(object arg) {
            // No handler means the outcome is dropped.
            if ((this.SaleOrderDetailPriceUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises SaleOrderDetailPriceUpdateCompleted with the wrapped results.
                this.SaleOrderDetailPriceUpdateCompleted(this, new SaleOrderDetailPriceUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same DataSet-plus-dealer-code message shape as ProductPriceCountrySave, under its own
        /// SOAPAction.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCountrySaveBySyncronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ProductPriceCountrySaveBySyncronizing(System.Data.DataSet dsChanges, string strDealerCode) {
            // Operation name and argument order must match the method signature exactly.
            object[] results = this.Invoke("ProductPriceCountrySaveBySyncronizing", new object[] {
                        dsChanges,
                        strDealerCode});
            // Untyped return value.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductPriceCountrySaveBySyncronizingAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductPriceCountrySaveBySyncronizingAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; completion is reported through
        /// ProductPriceCountrySaveBySyncronizingCompleted.
        /// </summary>
        public void ProductPriceCountrySaveBySyncronizingAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Created on the first async call, then reused.
            if ((this.ProductPriceCountrySaveBySyncronizingOperationCompleted == null)) {
                this.ProductPriceCountrySaveBySyncronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCountrySaveBySyncronizingOperationCompleted);
            }
            // Starts the call; this method returns before the service has processed the DataSet.
            this.InvokeAsync("ProductPriceCountrySaveBySyncronizing", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductPriceCountrySaveBySyncronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion data for this operation.
        /// </summary>
        private void OnProductPriceCountrySaveBySyncronizingOperationCompleted(object arg) {
            // Dropped if nobody subscribed.
            if ((this.ProductPriceCountrySaveBySyncronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with this client as sender.
                this.ProductPriceCountrySaveBySyncronizingCompleted(this, new ProductPriceCountrySaveBySyncronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Cash-back counterpart of ProductPriceCountrySave, with the same DataSet-plus-dealer-code
        /// message shape.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCashBackSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ProductCashBackSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends dsChanges then strDealerCode under the ProductCashBackSave operation.
            object[] results = this.Invoke("ProductCashBackSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The result is returned untyped.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductCashBackSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductCashBackSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous ProductCashBackSave; the userState comes back in the completion args.
        /// </summary>
        public void ProductCashBackSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazy creation of the shared completion delegate.
            if ((this.ProductCashBackSaveOperationCompleted == null)) {
                this.ProductCashBackSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCashBackSaveOperationCompleted);
            }
            // Non-blocking start of the save.
            this.InvokeAsync("ProductCashBackSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductCashBackSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductCashBackSave.
        /// </summary>
        private void OnProductCashBackSaveOperationCompleted(object arg) {
            // Without a handler, a save error goes unseen.
            if ((this.ProductCashBackSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the results in ProductCashBackSaveCompletedEventArgs and raises the event.
                this.ProductCashBackSaveCompleted(this, new ProductCashBackSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same message shape as ProductCashBackSave, under the BySyncronizing action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCashBackSaveBySyncronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ProductCashBackSaveBySyncronizing(System.Data.DataSet dsChanges, string strDealerCode) {
            // The name string must keep exactly the spelling of the C# method for Invoke to find
            // its metadata.
            object[] results = this.Invoke("ProductCashBackSaveBySyncronizing", new object[] {
                        dsChanges,
                        strDealerCode});
            // Untyped return value.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductCashBackSaveBySyncronizingAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ProductCashBackSaveBySyncronizingAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; completion goes to ProductCashBackSaveBySyncronizingCompleted.
        /// </summary>
        public void ProductCashBackSaveBySyncronizingAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Delegate created on first use.
            if ((this.ProductCashBackSaveBySyncronizingOperationCompleted == null)) {
                this.ProductCashBackSaveBySyncronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCashBackSaveBySyncronizingOperationCompleted);
            }
            // Returns before the reply arrives.
            this.InvokeAsync("ProductCashBackSaveBySyncronizing", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductCashBackSaveBySyncronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the call finishes, fails or is cancelled.
        /// </summary>
        private void OnProductCashBackSaveBySyncronizingOperationCompleted(object arg) {
            // Skips raising when no handler is attached.
            if ((this.ProductCashBackSaveBySyncronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the four completion values into the typed args.
                this.ProductCashBackSaveBySyncronizingCompleted(this, new ProductCashBackSaveBySyncronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SearchingDealerCode and strDealerCode are separate string elements; swapping them at a
        /// call site compiles but sends each value under the other's name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierListForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierListForSynchronizing(int iProductID, string SearchingDealerCode, string strDealerCode) {
            // Order is iProductID, SearchingDealerCode, strDealerCode, matching the wrapped
            // element order.
            object[] results = this.Invoke("ProductSupplierListForSynchronizing", new object[] {
                        iProductID,
                        SearchingDealerCode,
                        strDealerCode});
            // The returned DataSet is cast from slot 0 of the results.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductSupplierListForSynchronizingAsync(int iProductID, string SearchingDealerCode, string strDealerCode) {
            this.ProductSupplierListForSynchronizingAsync(iProductID, SearchingDealerCode, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; the two dealer-code strings keep the same positions as in the
        /// synchronous call.
        /// </summary>
        public void ProductSupplierListForSynchronizingAsync(int iProductID, string SearchingDealerCode, string strDealerCode, object userState) {
            // One delegate per client instance.
            if ((this.ProductSupplierListForSynchronizingOperationCompleted == null)) {
                this.ProductSupplierListForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierListForSynchronizingOperationCompleted);
            }
            // Starts the request without blocking.
            this.InvokeAsync("ProductSupplierListForSynchronizing", new object[] {
                        iProductID,
                        SearchingDealerCode,
                        strDealerCode}, this.ProductSupplierListForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductSupplierListForSynchronizing.
        /// </summary>
        private void OnProductSupplierListForSynchronizingOperationCompleted(object arg) {
            // No subscriber means the list is discarded.
            if ((this.ProductSupplierListForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with the wrapped results.
                this.ProductSupplierListForSynchronizingCompleted(this, new ProductSupplierListForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Two arguments, iProductID and strDealerCode, sent as wrapped elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierList(int iProductID, string strDealerCode) {
            // Name and order must match the method signature.
            object[] results = this.Invoke("ProductSupplierList", new object[] {
                        iProductID,
                        strDealerCode});
            // Returns the deserialized DataSet, or null if the result was null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductSupplierListAsync(int iProductID, string strDealerCode) {
            this.ProductSupplierListAsync(iProductID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous ProductSupplierList.
        /// </summary>
        public void ProductSupplierListAsync(int iProductID, string strDealerCode, object userState) {
            // Delegate created once, reused afterwards.
            if ((this.ProductSupplierListOperationCompleted == null)) {
                this.ProductSupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierListOperationCompleted);
            }
            // Returns immediately; the result arrives through ProductSupplierListCompleted.
            this.InvokeAsync("ProductSupplierList", new object[] {
                        iProductID,
                        strDealerCode}, this.ProductSupplierListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductSupplierList.
        /// </summary>
        private void OnProductSupplierListOperationCompleted(object arg) {
            // Outcome dropped when nobody listens.
            if ((this.ProductSupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps and raises.
                this.ProductSupplierListCompleted(this, new ProductSupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// iProductID and iSupplierID are both int, so passing them in the wrong order compiles but
        /// sends each under the other's element name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierListAlt", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierListAlt(int iProductID, int iSupplierID, string strDealerCode) {
            // Sent in the order iProductID, iSupplierID, strDealerCode.
            object[] results = this.Invoke("ProductSupplierListAlt", new object[] {
                        iProductID,
                        iSupplierID,
                        strDealerCode});
            // Deserialized DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductSupplierListAltAsync(int iProductID, int iSupplierID, string strDealerCode) {
            this.ProductSupplierListAltAsync(iProductID, iSupplierID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous ProductSupplierListAlt; userState is returned in the completion args.
        /// </summary>
        public void ProductSupplierListAltAsync(int iProductID, int iSupplierID, string strDealerCode, object userState) {
            // Created on the first async call.
            if ((this.ProductSupplierListAltOperationCompleted == null)) {
                this.ProductSupplierListAltOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierListAltOperationCompleted);
            }
            // Non-blocking start.
            this.InvokeAsync("ProductSupplierListAlt", new object[] {
                        iProductID,
                        iSupplierID,
                        strDealerCode}, this.ProductSupplierListAltOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductSupplierListAlt.
        /// </summary>
        private void OnProductSupplierListAltOperationCompleted(object arg) {
            // Skipped without subscribers.
            if ((this.ProductSupplierListAltCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises ProductSupplierListAltCompleted with the wrapped results.
                this.ProductSupplierListAltCompleted(this, new ProductSupplierListAltCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Seven elements: four int filters, a bool, a product-name string and the dealer code,
        /// each named after its parameter.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierSearch(int ProductID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string ProductName, string strDealerCode) {
            // For example, ProductSupplierSearch(5, 2, 0, 0, true, "x", code) sends the elements
            // in exactly that order: ProductID 5, SupplierID 2, DepartmentID 0, ProductCategoryID
            // 0, Active true, ProductName "x", then the dealer code.
            object[] results = this.Invoke("ProductSupplierSearch", new object[] {
                        ProductID,
                        SupplierID,
                        DepartmentID,
                        ProductCategoryID,
                        Active,
                        ProductName,
                        strDealerCode});
            // Returns the search results as the deserialized DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all seven arguments with a null userState.
        /// </summary>
        public void ProductSupplierSearchAsync(int ProductID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string ProductName, string strDealerCode) {
            this.ProductSupplierSearchAsync(ProductID, SupplierID, DepartmentID, ProductCategoryID, Active, ProductName, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous search; results arrive through ProductSupplierSearchCompleted.
        /// </summary>
        public void ProductSupplierSearchAsync(int ProductID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string ProductName, string strDealerCode, object userState) {
            // Delegate created once per client.
            if ((this.ProductSupplierSearchOperationCompleted == null)) {
                this.ProductSupplierSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierSearchOperationCompleted);
            }
            // Same argument order as the synchronous search.
            this.InvokeAsync("ProductSupplierSearch", new object[] {
                        ProductID,
                        SupplierID,
                        DepartmentID,
                        ProductCategoryID,
                        Active,
                        ProductName,
                        strDealerCode}, this.ProductSupplierSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for ProductSupplierSearch.
        /// </summary>
        private void OnProductSupplierSearchOperationCompleted(object arg) {
            // Results are dropped when no handler is attached.
            if ((this.ProductSupplierSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data and raises the event.
                this.ProductSupplierSearchCompleted(this, new ProductSupplierSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Similar to ProductSupplierSearch, but the first int is CountryID and there is no
        /// product-name element, so calls written for one do not carry over to the other by
        /// position.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductwithProductSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductwithProductSupplier(int CountryID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string strDealerCode) {
            // Sent in the order CountryID, SupplierID, DepartmentID, ProductCategoryID, Active,
            // strDealerCode.
            object[] results = this.Invoke("ListProductwithProductSupplier", new object[] {
                        CountryID,
                        SupplierID,
                        DepartmentID,
                        ProductCategoryID,
                        Active,
                        strDealerCode});
            // Returns the deserialized DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all six arguments to the overload that also takes userState, passing null.
        /// </summary>
        public void ListProductwithProductSupplierAsync(int CountryID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string strDealerCode) {
            this.ListProductwithProductSupplierAsync(CountryID, SupplierID, DepartmentID, ProductCategoryID, Active, strDealerCode, null);
        }
    }
}
