#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Runs when an asynchronous schedule save finishes; the arg is the
        /// InvokeCompletedEventArgs that InvokeAsync passes to its callback. If nobody has
        /// subscribed to ProductDownLoadScheduleSaveCompleted, the outcome is discarded silently,
        /// and that includes any error.
        /// </summary>
        private void OnProductDownLoadScheduleSaveOperationCompleted(object arg) {
            if ((this.ProductDownLoadScheduleSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw Results array is passed on unopened, and the typed event args read the
                // result from it. Error, Cancelled and UserState are copied across so the
                // subscriber can tell which call finished and whether it failed.
                this.ProductDownLoadScheduleSaveCompleted(this, new ProductDownLoadScheduleSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal, wrapped style: the request body is one element named after the
        /// operation, with a child element for each parameter named exactly as the parameter.
        /// Renaming a parameter, EmpoyeeID included as spelled, changes the XML the server
        /// receives, so the names must match the service description.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductDownLoadScheduleSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductDownLoadScheduleSearch(int ProductDownLoadScheduleID, int EmpoyeeID, int DepartmentID, int categoryID, System.DateTime ScheduleDateFrom, System.DateTime ScheduleDateto, string ProductCodeORName, bool bDownLoadingCompleted, string strDealerCode) {
            // Invoke blocks until the response arrives and matches the object array to this
            // method's parameters by position, so the array order must follow the signature. A
            // SOAP fault is thrown to the caller as a SoapException and a transport failure as a
            // WebException. The DateTime values are written as xs:dateTime, with the offset
            // depending on each value's Kind. bDownLoadingCompleted is always sent as true or
            // false, because a bool cannot be left out.
            object[] results = this.Invoke("ProductDownLoadScheduleSearch", new object[] {
                        ProductDownLoadScheduleID,
                        EmpoyeeID,
                        DepartmentID,
                        categoryID,
                        ScheduleDateFrom,
                        ScheduleDateto,
                        ProductCodeORName,
                        bDownLoadingCompleted,
                        strDealerCode});
            // results[0] holds the deserialized return value. A response with no result element
            // leaves it null, so callers should check it before reading Tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that passes a null userState. Use the overload that takes userState
        /// when several searches may be running at once and the handler must tell them apart.
        /// </summary>
        public void ProductDownLoadScheduleSearchAsync(int ProductDownLoadScheduleID, int EmpoyeeID, int DepartmentID, int categoryID, System.DateTime ScheduleDateFrom, System.DateTime ScheduleDateto, string ProductCodeORName, bool bDownLoadingCompleted, string strDealerCode) {
            this.ProductDownLoadScheduleSearchAsync(ProductDownLoadScheduleID, EmpoyeeID, DepartmentID, categoryID, ScheduleDateFrom, ScheduleDateto, ProductCodeORName, bDownLoadingCompleted, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns as soon as the request is queued; the DataSet arrives only through
        /// ProductDownLoadScheduleSearchCompleted.
        /// </summary>
        public void ProductDownLoadScheduleSearchAsync(int ProductDownLoadScheduleID, int EmpoyeeID, int DepartmentID, int categoryID, System.DateTime ScheduleDateFrom, System.DateTime ScheduleDateto, string ProductCodeORName, bool bDownLoadingCompleted, string strDealerCode, object userState) {
            // The delegate is created on first use and kept in the field, so every later search
            // reuses one callback. InvokeAsync is always given this field, so it must be set
            // before the call below.
            if ((this.ProductDownLoadScheduleSearchOperationCompleted == null)) {
                this.ProductDownLoadScheduleSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductDownLoadScheduleSearchOperationCompleted);
            }
            // Same positional argument order as the blocking Invoke. The callback is posted
            // through the synchronization context that is current when the call starts, so in a
            // Windows Forms or WPF app the Completed event is raised on the UI thread.
            this.InvokeAsync("ProductDownLoadScheduleSearch", new object[] {
                        ProductDownLoadScheduleID,
                        EmpoyeeID,
                        DepartmentID,
                        categoryID,
                        ScheduleDateFrom,
                        ScheduleDateto,
                        ProductCodeORName,
                        bDownLoadingCompleted,
                        strDealerCode}, this.ProductDownLoadScheduleSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Same unwrapping as the save handler, but it raises
        /// ProductDownLoadScheduleSearchCompleted with its own event args type, so subscribers to
        /// one operation never receive another operation's results.
        /// </summary>
        private void OnProductDownLoadScheduleSearchOperationCompleted(object arg) {
            if ((this.ProductDownLoadScheduleSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductDownLoadScheduleSearchCompleted(this, new ProductDownLoadScheduleSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Delete declares no return value, so the response carries nothing to read. Success shows
        /// only as Invoke returning without throwing.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductDownLoadScheduleDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ProductDownLoadScheduleDelete(int iProductDownLoadScheduleID, string strDealerCode) {
            // The result array from Invoke is ignored, since this operation returns nothing.
            this.Invoke("ProductDownLoadScheduleDelete", new object[] {
                        iProductDownLoadScheduleID,
                        strDealerCode});
        }
        
        /// <summary>
        /// Null userState variant; concurrent deletes started this way cannot be told apart in the
        /// Completed handler.
        /// </summary>
        public void ProductDownLoadScheduleDeleteAsync(int iProductDownLoadScheduleID, string strDealerCode) {
            this.ProductDownLoadScheduleDeleteAsync(iProductDownLoadScheduleID, strDealerCode, null);
        }
        
        /// <summary>
        /// Fire-and-forget from the caller's view: the only sign of a server failure is the Error
        /// property in the Completed event.
        /// </summary>
        public void ProductDownLoadScheduleDeleteAsync(int iProductDownLoadScheduleID, string strDealerCode, object userState) {
            // Lazily creates and caches the delete callback, the same pattern every Async method
            // here follows.
            if ((this.ProductDownLoadScheduleDeleteOperationCompleted == null)) {
                this.ProductDownLoadScheduleDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductDownLoadScheduleDeleteOperationCompleted);
            }
            this.InvokeAsync("ProductDownLoadScheduleDelete", new object[] {
                        iProductDownLoadScheduleID,
                        strDealerCode}, this.ProductDownLoadScheduleDeleteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for deletes; it discards Results because the operation has nothing to
        /// return.
        /// </summary>
        private void OnProductDownLoadScheduleDeleteOperationCompleted(object arg) {
            if ((this.ProductDownLoadScheduleDeleteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Plain AsyncCompletedEventArgs is used because there is no result to expose.
                // Subscribers must check Error, which is set when the server faulted or the
                // request failed.
                this.ProductDownLoadScheduleDeleteCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The DataSet is sent as XML with its schema and rows. The reply is deserialized into a
        /// new DataSet, so DS itself is not updated, and the caller must use the returned object to
        /// see what the server sent back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SynchronisingSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SynchronisingSave(System.Data.DataSet DS, string strDealerCode) {
            // DS and strDealerCode are placed in signature order. A large DataSet makes a large
            // request, and the blocking call is bounded by the Timeout property inherited from the
            // protocol base class.
            object[] results = this.Invoke("SynchronisingSave", new object[] {
                        DS,
                        strDealerCode});
            // The cast assumes the service declares a DataSet return; a null result stays null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the save with no userState, so the handler cannot match it to a particular DS.
        /// </summary>
        public void SynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode) {
            this.SynchronisingSaveAsync(DS, strDealerCode, null);
        }
        
        /// <summary>
        /// The same DS reference is held in the argument array until the request is serialized, so
        /// changing DS right after this call returns can affect what is sent.
        /// </summary>
        public void SynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode, object userState) {
            // First use creates the save callback; later saves reuse it.
            if ((this.SynchronisingSaveOperationCompleted == null)) {
                this.SynchronisingSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSynchronisingSaveOperationCompleted);
            }
            // Queues the SOAP call and returns; the server's DataSet comes back through
            // SynchronisingSaveCompleted.
            this.InvokeAsync("SynchronisingSave", new object[] {
                        DS,
                        strDealerCode}, this.SynchronisingSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SynchronisingSaveCompleted only when there is a subscriber; otherwise the
        /// returned DataSet is lost.
        /// </summary>
        private void OnSynchronisingSaveOperationCompleted(object arg) {
            if ((this.SynchronisingSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SynchronisingSaveCompleted(this, new SynchronisingSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes two integer IDs and the dealer code. Both ints are always sent, so 0 reaches the
        /// server as 0, and the server decides what it means.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SynchronisedSupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SynchronisedSupplierList(int iSupplierSynchronisingID, int iSynchronisingID, string strDealerCode) {
            // The order iSupplierSynchronisingID, iSynchronisingID, strDealerCode must match the
            // parameter list, because Invoke binds by position.
            object[] results = this.Invoke("SynchronisedSupplierList", new object[] {
                        iSupplierSynchronisingID,
                        iSynchronisingID,
                        strDealerCode});
            // Returns the deserialized DataSet, or null when the response holds none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload; it forwards to the full overload below.
        /// </summary>
        public void SynchronisedSupplierListAsync(int iSupplierSynchronisingID, int iSynchronisingID, string strDealerCode) {
            this.SynchronisedSupplierListAsync(iSupplierSynchronisingID, iSynchronisingID, strDealerCode, null);
        }
        
        /// <summary>
        /// Reuses one cached callback for every supplier list request.
        /// </summary>
        public void SynchronisedSupplierListAsync(int iSupplierSynchronisingID, int iSynchronisingID, string strDealerCode, object userState) {
            if ((this.SynchronisedSupplierListOperationCompleted == null)) {
                this.SynchronisedSupplierListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSynchronisedSupplierListOperationCompleted);
            }
            // The argument array is built in the same order as the blocking version; a mismatch
            // here would send values under the wrong element names.
            this.InvokeAsync("SynchronisedSupplierList", new object[] {
                        iSupplierSynchronisingID,
                        iSynchronisingID,
                        strDealerCode}, this.SynchronisedSupplierListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the result in SynchronisedSupplierListCompletedEventArgs, whose Result reads from
        /// the Results array.
        /// </summary>
        private void OnSynchronisedSupplierListOperationCompleted(object arg) {
            if ((this.SynchronisedSupplierListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SynchronisedSupplierListCompleted(this, new SynchronisedSupplierListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same shape as the supplier list: a specific connection definition synchronising ID plus
        /// the overall synchronising ID and dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SynchronisedConnectionDefinitionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SynchronisedConnectionDefinitionList(int iConnectionDefinitionSynchronisingID, int iSynchronisingID, string strDealerCode) {
            // Blocks the calling thread for the full round trip; call it from a worker thread or
            // use the Async form to keep a UI responsive.
            object[] results = this.Invoke("SynchronisedConnectionDefinitionList", new object[] {
                        iConnectionDefinitionSynchronisingID,
                        iSynchronisingID,
                        strDealerCode});
            // Null is returned as null, not as an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SynchronisedConnectionDefinitionListAsync(int iConnectionDefinitionSynchronisingID, int iSynchronisingID, string strDealerCode) {
            this.SynchronisedConnectionDefinitionListAsync(iConnectionDefinitionSynchronisingID, iSynchronisingID, strDealerCode, null);
        }
        
        /// <summary>
        /// Sets up the callback lazily, then queues the request; nothing is returned to the caller
        /// directly.
        /// </summary>
        public void SynchronisedConnectionDefinitionListAsync(int iConnectionDefinitionSynchronisingID, int iSynchronisingID, string strDealerCode, object userState) {
            if ((this.SynchronisedConnectionDefinitionListOperationCompleted == null)) {
                this.SynchronisedConnectionDefinitionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSynchronisedConnectionDefinitionListOperationCompleted);
            }
            // Argument order follows the blocking method exactly.
            this.InvokeAsync("SynchronisedConnectionDefinitionList", new object[] {
                        iConnectionDefinitionSynchronisingID,
                        iSynchronisingID,
                        strDealerCode}, this.SynchronisedConnectionDefinitionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion is dropped if SynchronisedConnectionDefinitionListCompleted has no handler
        /// attached when the response arrives.
        /// </summary>
        private void OnSynchronisedConnectionDefinitionListOperationCompleted(object arg) {
            if ((this.SynchronisedConnectionDefinitionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SynchronisedConnectionDefinitionListCompleted(this, new SynchronisedConnectionDefinitionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Product variant of the synchronised list calls, with the same two-ID and dealer-code
        /// parameter pattern.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SynchronisedProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SynchronisedProductList(int iProductSynchronisingID, int iSynchronisingID, string strDealerCode) {
            // Invoke throws on a fault, so a caller that needs a partial result must catch the
            // exception itself.
            object[] results = this.Invoke("SynchronisedProductList", new object[] {
                        iProductSynchronisingID,
                        iSynchronisingID,
                        strDealerCode});
            // The returned DataSet is a fresh object built from the response XML.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload for product lists.
        /// </summary>
        public void SynchronisedProductListAsync(int iProductSynchronisingID, int iSynchronisingID, string strDealerCode) {
            this.SynchronisedProductListAsync(iProductSynchronisingID, iSynchronisingID, strDealerCode, null);
        }
        
        /// <summary>
        /// Like the other Async methods, this returns immediately; results come only through
        /// SynchronisedProductListCompleted.
        /// </summary>
        public void SynchronisedProductListAsync(int iProductSynchronisingID, int iSynchronisingID, string strDealerCode, object userState) {
            if ((this.SynchronisedProductListOperationCompleted == null)) {
                this.SynchronisedProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSynchronisedProductListOperationCompleted);
            }
            // Array order matches the blocking call so both forms send the same wire message.
            this.InvokeAsync("SynchronisedProductList", new object[] {
                        iProductSynchronisingID,
                        iSynchronisingID,
                        strDealerCode}, this.SynchronisedProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Copies Error and Cancelled across, so a subscriber must check them before reading the
        /// result.
        /// </summary>
        private void OnSynchronisedProductListOperationCompleted(object arg) {
            if ((this.SynchronisedProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SynchronisedProductListCompleted(this, new SynchronisedProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Supplier counterpart of SynchronisingSave: it sends a DataSet and receives a new DataSet
        /// in reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSynchronisingSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSynchronisingSave(System.Data.DataSet DS, string strDealerCode) {
            // DS is serialized at call time; the reply is separate from DS.
            object[] results = this.Invoke("SupplierSynchronisingSave", new object[] {
                        DS,
                        strDealerCode});
            // A missing result element gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SupplierSynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode) {
            this.SupplierSynchronisingSaveAsync(DS, strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy callback and queued call as the other save operations.
        /// </summary>
        public void SupplierSynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode, object userState) {
            if ((this.SupplierSynchronisingSaveOperationCompleted == null)) {
                this.SupplierSynchronisingSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSynchronisingSaveOperationCompleted);
            }
            // Order DS, strDealerCode matches the signature.
            this.InvokeAsync("SupplierSynchronisingSave", new object[] {
                        DS,
                        strDealerCode}, this.SupplierSynchronisingSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SupplierSynchronisingSaveCompleted with the server's reply in the typed event
        /// args.
        /// </summary>
        private void OnSupplierSynchronisingSaveOperationCompleted(object arg) {
            if ((this.SupplierSynchronisingSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierSynchronisingSaveCompleted(this, new SupplierSynchronisingSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Connection definition save; same request and reply shape as the other synchronising
        /// saves.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionSynchronisingSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionSynchronisingSave(System.Data.DataSet DS, string strDealerCode) {
            // A fault or network error is thrown here; nothing is retried.
            object[] results = this.Invoke("ConnectionDefinitionSynchronisingSave", new object[] {
                        DS,
                        strDealerCode});
            // Returns the reply DataSet, not the DS argument.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload without userState.
        /// </summary>
        public void ConnectionDefinitionSynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode) {
            this.ConnectionDefinitionSynchronisingSaveAsync(DS, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback field is filled once and shared by every connection definition save.
        /// </summary>
        public void ConnectionDefinitionSynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode, object userState) {
            if ((this.ConnectionDefinitionSynchronisingSaveOperationCompleted == null)) {
                this.ConnectionDefinitionSynchronisingSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionSynchronisingSaveOperationCompleted);
            }
            // Queues the request with the cached callback and the caller's userState.
            this.InvokeAsync("ConnectionDefinitionSynchronisingSave", new object[] {
                        DS,
                        strDealerCode}, this.ConnectionDefinitionSynchronisingSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for connection definition saves; it does nothing when no one listens.
        /// </summary>
        private void OnConnectionDefinitionSynchronisingSaveOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionSynchronisingSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionDefinitionSynchronisingSaveCompleted(this, new ConnectionDefinitionSynchronisingSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Product synchronising save; it sends a DataSet with the dealer code and returns the
        /// server's DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSynchronisingSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSynchronisingSave(System.Data.DataSet DS, string strDealerCode) {
            // Blocking round trip bounded by the client's Timeout.
            object[] results = this.Invoke("ProductSynchronisingSave", new object[] {
                        DS,
                        strDealerCode});
            // Null stays null after the cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the full overload with a null userState.
        /// </summary>
        public void ProductSynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode) {
            this.ProductSynchronisingSaveAsync(DS, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the product save callback on first use, then queues the call.
        /// </summary>
        public void ProductSynchronisingSaveAsync(System.Data.DataSet DS, string strDealerCode, object userState) {
            if ((this.ProductSynchronisingSaveOperationCompleted == null)) {
                this.ProductSynchronisingSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSynchronisingSaveOperationCompleted);
            }
            // DS goes first and strDealerCode second, matching the wrapped parameter elements.
            this.InvokeAsync("ProductSynchronisingSave", new object[] {
                        DS,
                        strDealerCode}, this.ProductSynchronisingSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSynchronisingSaveCompleted with Results and status copied from the invoke
        /// args.
        /// </summary>
        private void OnProductSynchronisingSaveOperationCompleted(object arg) {
            if ((this.ProductSynchronisingSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSynchronisingSaveCompleted(this, new ProductSynchronisingSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Here strDealerCode comes first and strTableName second, unlike the other methods where
        /// the dealer code is last. Both are strings, so swapping them would still compile but
        /// would send each value under the other's element name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DbVersion", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DbVersion(string strDealerCode, string strTableName) {
            // The array keeps the dealer-code-first order of this signature.
            object[] results = this.Invoke("DbVersion", new object[] {
                        strDealerCode,
                        strTableName});
            // Returns whatever version data the server sends, as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void DbVersionAsync(string strDealerCode, string strTableName) {
            this.DbVersionAsync(strDealerCode, strTableName, null);
        }
        
        /// <summary>
        /// Useful for checking a table's version without blocking; the answer arrives through
        /// DbVersionCompleted.
        /// </summary>
        public void DbVersionAsync(string strDealerCode, string strTableName, object userState) {
            if ((this.DbVersionOperationCompleted == null)) {
                this.DbVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDbVersionOperationCompleted);
            }
            // Same dealer-code-first order as the blocking call.
            this.InvokeAsync("DbVersion", new object[] {
                        strDealerCode,
                        strTableName}, this.DbVersionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DbVersionCompleted only when a handler is attached.
        /// </summary>
        private void OnDbVersionOperationCompleted(object arg) {
            if ((this.DbVersionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DbVersionCompleted(this, new DbVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code, sent as a single wrapped parameter element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CountryProductTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CountryProductTypeList(string strDealerCode) {
            // One-element argument array.
            object[] results = this.Invoke("CountryProductTypeList", new object[] {
                        strDealerCode});
            // Null when the response has no result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CountryProductTypeListAsync(string strDealerCode) {
            this.CountryProductTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily caches the callback, then queues the request.
        /// </summary>
        public void CountryProductTypeListAsync(string strDealerCode, object userState) {
            if ((this.CountryProductTypeListOperationCompleted == null)) {
                this.CountryProductTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCountryProductTypeListOperationCompleted);
            }
            this.InvokeAsync("CountryProductTypeList", new object[] {
                        strDealerCode}, this.CountryProductTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the reply in CountryProductTypeListCompletedEventArgs for subscribers.
        /// </summary>
        private void OnCountryProductTypeListOperationCompleted(object arg) {
            if ((this.CountryProductTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CountryProductTypeListCompleted(this, new CountryProductTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ProductID and PriceTypeID are plain ints and are always sent; the server decides how it
        /// treats 0.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCountryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceCountryList(int ProductID, int PriceTypeID, string strDealerCode) {
            // Values are placed by position: ProductID, PriceTypeID, strDealerCode.
            object[] results = this.Invoke("ProductPriceCountryList", new object[] {
                        ProductID,
                        PriceTypeID,
                        strDealerCode});
            // The returned DataSet is newly deserialized.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void ProductPriceCountryListAsync(int ProductID, int PriceTypeID, string strDealerCode) {
            this.ProductPriceCountryListAsync(ProductID, PriceTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns at once; the country price list arrives through
        /// ProductPriceCountryListCompleted.
        /// </summary>
        public void ProductPriceCountryListAsync(int ProductID, int PriceTypeID, string strDealerCode, object userState) {
            if ((this.ProductPriceCountryListOperationCompleted == null)) {
                this.ProductPriceCountryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCountryListOperationCompleted);
            }
            // Same order as the blocking method.
            this.InvokeAsync("ProductPriceCountryList", new object[] {
                        ProductID,
                        PriceTypeID,
                        strDealerCode}, this.ProductPriceCountryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The result is dropped when no handler is attached.
        /// </summary>
        private void OnProductPriceCountryListOperationCompleted(object arg) {
            if ((this.ProductPriceCountryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceCountryListCompleted(this, new ProductPriceCountryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Latest comes before EffectiveDate here, the reverse of
        /// ProductPriceCountryForSynchronizing. The compiler catches a swap in a call, but the
        /// object arrays below must follow this order by hand.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCountryListForSetup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceCountryListForSetup(int ProductID, bool Latest, System.DateTime EffectiveDate, string strDealerCode) {
            // ProductID, Latest, EffectiveDate, strDealerCode, in signature order.
            object[] results = this.Invoke("ProductPriceCountryListForSetup", new object[] {
                        ProductID,
                        Latest,
                        EffectiveDate,
                        strDealerCode});
            // Null stays null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductPriceCountryListForSetupAsync(int ProductID, bool Latest, System.DateTime EffectiveDate, string strDealerCode) {
            this.ProductPriceCountryListForSetupAsync(ProductID, Latest, EffectiveDate, strDealerCode, null);
        }
        
        /// <summary>
        /// The cached callback is shared by every setup price list request.
        /// </summary>
        public void ProductPriceCountryListForSetupAsync(int ProductID, bool Latest, System.DateTime EffectiveDate, string strDealerCode, object userState) {
            if ((this.ProductPriceCountryListForSetupOperationCompleted == null)) {
                this.ProductPriceCountryListForSetupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCountryListForSetupOperationCompleted);
            }
            // Same Latest-then-EffectiveDate order as the blocking form.
            this.InvokeAsync("ProductPriceCountryListForSetup", new object[] {
                        ProductID,
                        Latest,
                        EffectiveDate,
                        strDealerCode}, this.ProductPriceCountryListForSetupOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductPriceCountryListForSetupCompleted with the typed event args.
        /// </summary>
        private void OnProductPriceCountryListForSetupOperationCompleted(object arg) {
            if ((this.ProductPriceCountryListForSetupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceCountryListForSetupCompleted(this, new ProductPriceCountryListForSetupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// EffectiveDate comes before Latest here, so code copied from
        /// ProductPriceCountryListForSetup must have its argument arrays reordered to match.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCountryForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceCountryForSynchronizing(int ProductID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // EffectiveDate is written as xs:dateTime according to its Kind, and Latest is always
            // sent as true or false.
            object[] results = this.Invoke("ProductPriceCountryForSynchronizing", new object[] {
                        ProductID,
                        EffectiveDate,
                        Latest,
                        strDealerCode});
            // Returns the deserialized DataSet, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void ProductPriceCountryForSynchronizingAsync(int ProductID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            this.ProductPriceCountryForSynchronizingAsync(ProductID, EffectiveDate, Latest, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback on first use and queues the request without blocking.
        /// </summary>
        public void ProductPriceCountryForSynchronizingAsync(int ProductID, System.DateTime EffectiveDate, bool Latest, string strDealerCode, object userState) {
            if ((this.ProductPriceCountryForSynchronizingOperationCompleted == null)) {
                this.ProductPriceCountryForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCountryForSynchronizingOperationCompleted);
            }
            // Array order EffectiveDate then Latest must match both this signature and the
            // blocking call.
            this.InvokeAsync("ProductPriceCountryForSynchronizing", new object[] {
                        ProductID,
                        EffectiveDate,
                        Latest,
                        strDealerCode}, this.ProductPriceCountryForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Last completion handler. Like the others, it runs through the synchronization context
        /// captured when the call started, and it drops the outcome when
        /// ProductPriceCountryForSynchronizingCompleted has no subscriber.
        /// </summary>
        private void OnProductPriceCountryForSynchronizingOperationCompleted(object arg) {
            if ((this.ProductPriceCountryForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceCountryForSynchronizingCompleted(this, new ProductPriceCountryForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
