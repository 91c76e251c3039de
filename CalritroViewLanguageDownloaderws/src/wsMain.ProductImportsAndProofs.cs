#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each SendOrPostCallback field stays null until its operation's first asynchronous call,
        /// then holds one delegate that is reused for every later call of that operation on this
        /// client instance.
        /// </summary>
        private System.Threading.SendOrPostCallback SupplierConfigurationListOperationCompleted;
        
        /// <summary>
        /// Caches the completion delegate for ConnectionImportMapList so repeated asynchronous
        /// calls do not allocate a new delegate each time.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionImportMapListOperationCompleted;
        
        private System.Threading.SendOrPostCallback MapEventTypeListOperationCompleted;
        
        /// <summary>
        /// The product import fields cover three operations: listing by status, saving and
        /// selecting a single import, each with its own cached completion delegate.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductImportListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductImportSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback SelectProductImportOperationCompleted;

        /// <summary>
        /// The proof-related delegates start here; each pairs with exactly one public Completed
        /// event declared below, and mixing up a field with the wrong On...Completed method would
        /// raise the wrong event.
        /// </summary>
        private System.Threading.SendOrPostCallback ProofCategoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofCategorySaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofNotificationsOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofNotificationsDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofReviewStatusListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofQualityListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProofReviewPendingListOperationCompleted;
        
        /// <summary>
        /// Completion delegate for the status update call, whose synchronous form returns a bool
        /// rather than a DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback ProofReviewStatusUpdateOperationCompleted;

        /// <summary>
        /// Same lazy caching rule as the fields above, for the credit check save operation.
        /// </summary>
        private System.Threading.SendOrPostCallback SaveCreditCheckOperationCompleted;
        
        /// <remarks/>
        public event SupplierConfigurationListCompletedEventHandler SupplierConfigurationListCompleted;
        
        /// <remarks/>
        public event ConnectionImportMapListCompletedEventHandler ConnectionImportMapListCompleted;
        
        /// <remarks/>
        public event MapEventTypeListCompletedEventHandler MapEventTypeListCompleted;
        
        /// <remarks/>
        public event ProductImportListCompletedEventHandler ProductImportListCompleted;
        
        /// <remarks/>
        public event ProductImportSaveCompletedEventHandler ProductImportSaveCompleted;
        
        /// <remarks/>
        public event SelectProductImportCompletedEventHandler SelectProductImportCompleted;

        /// <remarks/>
        public event ProofCategoryListCompletedEventHandler ProofCategoryListCompleted;
        
        /// <remarks/>
        public event ProofCategorySaveCompletedEventHandler ProofCategorySaveCompleted;
        
        /// <remarks/>
        public event ProofNotificationsCompletedEventHandler ProofNotificationsCompleted;
        
        /// <remarks/>
        public event ProofNotificationsDetailsCompletedEventHandler ProofNotificationsDetailsCompleted;
        
        /// <remarks/>
        public event ProofReviewStatusListCompletedEventHandler ProofReviewStatusListCompleted;
        
        /// <remarks/>
        public event ProofQualityListCompletedEventHandler ProofQualityListCompleted;
        
        /// <remarks/>
        public event ProofReviewPendingListCompletedEventHandler ProofReviewPendingListCompleted;
        
        /// <remarks/>
        public event ProofReviewStatusUpdateCompletedEventHandler ProofReviewStatusUpdateCompleted;

        /// <remarks/>
        public event SaveCreditCheckCompletedEventHandler SaveCreditCheckCompleted;
        
        /// <remarks/>
        public void SupplierConfigurationListAsync(int SupplierId, int ConfigId, string strDealerCode) {
            // Convenience overload that passes a null user state, so the completion event arrives
            // with UserState null and cannot be told apart from other calls started the same way.
            this.SupplierConfigurationListAsync(SupplierId, ConfigId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierConfigurationListAsync(int SupplierId, int ConfigId, string strDealerCode, object userState) {
            // Creates the delegate only on first use; after that the field is non-null and this
            // branch is skipped, so later calls reuse the same callback bound to this instance.
            if ((this.SupplierConfigurationListOperationCompleted == null)) {
                this.SupplierConfigurationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierConfigurationListOperationCompleted);
            }
            // InvokeAsync starts the SOAP request in the background and returns immediately; the
            // operation name must match a method of this class that carries the SOAP attribute,
            // because the protocol looks up serialization metadata by that name, and the array
            // order must match its parameters.
            this.InvokeAsync("SupplierConfigurationList", new object[] {
                        SupplierId,
                        ConfigId,
                        strDealerCode}, this.SupplierConfigurationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous request finishes, posted through the synchronization context
        /// captured when the call started, so in a UI application it normally runs on the thread
        /// that made the call.
        /// </summary>
        private void OnSupplierConfigurationListOperationCompleted(object arg) {
            // With no subscriber the outcome, including any error, is discarded without notice;
            // callers that need results must attach a handler before starting the call.
            if ((this.SupplierConfigurationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw results array, any exception, the cancellation flag and the caller's
                // user state are forwarded unchanged; errors surface through Error rather than
                // being thrown here.
                this.SupplierConfigurationListCompleted(this, new SupplierConfigurationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionImportMapList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ConnectionImportMapList(string strDealerCode) {
            // Invoke blocks until the response arrives; a SOAP fault or transport failure is
            // thrown as an exception from this call instead of returning a value.
            object[] results = this.Invoke("ConnectionImportMapList", new object[] {
                        strDealerCode});
            // The first element of the results array is the operation's return value; out or ref
            // values would follow it, but this operation has none.
            return ((DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards with a null user state, so this form is for callers that have only one
        /// outstanding import map request or that do not need to match replies to requests.
        /// </summary>
        public void ConnectionImportMapListAsync(string strDealerCode) {
            this.ConnectionImportMapListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionImportMapListAsync(string strDealerCode, object userState) {
            // First asynchronous call allocates the callback; subsequent calls find the field
            // already set.
            if ((this.ConnectionImportMapListOperationCompleted == null)) {
                this.ConnectionImportMapListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionImportMapListOperationCompleted);
            }
            // Only the dealer code is sent; because the parameter style is Wrapped, it travels as
            // a child element of a wrapper element named after the operation, and its element name
            // comes from the C# parameter name, so renaming the parameter changes the message.
            this.InvokeAsync("ConnectionImportMapList", new object[] {
                        strDealerCode}, this.ConnectionImportMapListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the untyped completion argument into the import map specific event arguments
        /// before notifying listeners.
        /// </summary>
        private void OnConnectionImportMapListOperationCompleted(object arg) {
            if ((this.ConnectionImportMapListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler receives this client as sender, so a handler shared by several
                // client instances can tell which one completed.
                this.ConnectionImportMapListCompleted(this, new ConnectionImportMapListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MapEventTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet MapEventTypeList(string strDealerCode) {
            // Blocks the calling thread for the whole round trip; use the Async form below from a
            // UI thread to keep it responsive.
            object[] results = this.Invoke("MapEventTypeList", new object[] {
                        strDealerCode});
            // The cast yields null when the reply's return element is empty, so callers should
            // check before reading tables.
            return ((DataSet)(results[0]));
        }
        /// <remarks/>
        public void MapEventTypeListAsync(string strDealerCode) {
            // Passes a null user state through to the full overload.
            this.MapEventTypeListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void MapEventTypeListAsync(string strDealerCode, object userState) {
            // The null check means only the first call pays for creating the delegate.
            if ((this.MapEventTypeListOperationCompleted == null)) {
                this.MapEventTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMapEventTypeListOperationCompleted);
            }
            // The callback passed here is the cached field, which ties the completion back to
            // OnMapEventTypeListOperationCompleted.
            this.InvokeAsync("MapEventTypeList", new object[] {
                        strDealerCode}, this.MapEventTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The argument is always an InvokeCompletedEventArgs supplied by the protocol base class,
        /// which is why the direct cast is used.
        /// </summary>
        private void OnMapEventTypeListOperationCompleted(object arg) {
            if ((this.MapEventTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers read the DataSet from the typed event argument; if Error is set,
                // reading the result is not meaningful.
                this.MapEventTypeListCompleted(this, new MapEventTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductImportList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProductImportList(int iProductStatusID, string strDealerCode) {
            // The status identifier goes first and the dealer code second; the server binds
            // wrapped parameters by element name, so the names and types here must match the
            // service's definition.
            object[] results = this.Invoke("ProductImportList", new object[] {
                        iProductStatusID,
                        strDealerCode});
            // The returned DataSet is built from the XML in the response, including its embedded
            // schema.
            return ((DataSet)(results[0]));
        }
        /// <remarks/>
        public void ProductImportListAsync(int iProductStatusID, string strDealerCode) {
            // Defaults the user state to null.
            this.ProductImportListAsync(iProductStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductImportListAsync(int iProductStatusID, string strDealerCode, object userState) {
            // Lazily binds the completion callback for the product import list.
            if ((this.ProductImportListOperationCompleted == null)) {
                this.ProductImportListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductImportListOperationCompleted);
            }
            // Same argument order as the blocking form, so both paths send an identical request
            // body.
            this.InvokeAsync("ProductImportList", new object[] {
                        iProductStatusID,
                        strDealerCode}, this.ProductImportListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Dispatches the product import list result to any attached handler.
        /// </summary>
        private void OnProductImportListOperationCompleted(object arg) {
            if ((this.ProductImportListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductImportListCompleted(this, new ProductImportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductImportSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductImportSave(DataSet dsProductImport, bool boolIsNewProductEntry, string strDealerCode) {
            // A DataSet argument is serialized with its schema and as a diffgram, so row states
            // such as added, modified and deleted travel to the server; calling AcceptChanges
            // before saving would mark every row unchanged in the request.
            object[] results = this.Invoke("ProductImportSave", new object[] {
                        dsProductImport,
                        boolIsNewProductEntry,
                        strDealerCode});
            // The reply is unboxed to bool; a missing or null return element would make this cast
            // throw instead of yielding false.
            return ((bool)(results[0]));
        }
        /// <remarks/>
        public void ProductImportSaveAsync(DataSet dsProductImport, bool boolIsNewProductEntry, string strDealerCode) {
            // Delegates to the user-state overload with null.
            this.ProductImportSaveAsync(dsProductImport, boolIsNewProductEntry, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductImportSaveAsync(DataSet dsProductImport, bool boolIsNewProductEntry, string strDealerCode, object userState) {
            // Creates the save completion delegate once per client instance.
            if ((this.ProductImportSaveOperationCompleted == null)) {
                this.ProductImportSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductImportSaveOperationCompleted);
            }
            // The DataSet passed here is serialized when the request is written; changing it from
            // another thread while the call is in flight can alter what is sent.
            this.InvokeAsync("ProductImportSave", new object[] {
                        dsProductImport,
                        boolIsNewProductEntry,
                        strDealerCode}, this.ProductImportSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the save outcome, whose result is a boxed bool inside the results array.
        /// </summary>
        private void OnProductImportSaveOperationCompleted(object arg) {
            if ((this.ProductImportSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event argument carries the same four values for every operation; only the
                // type of the wrapped result differs.
                this.ProductImportSaveCompleted(this, new ProductImportSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelectProductImport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SelectProductImport(int iProductImportID, string strDealerCode) {
            // Sends the import identifier and dealer code; the reply holds the data for that one
            // import as a DataSet.
            object[] results = this.Invoke("SelectProductImport", new object[] {
                        iProductImportID,
                        strDealerCode});
            // No check is made on the reply before the cast, so a non-DataSet return element would
            // fail here with an InvalidCastException.
            return ((DataSet)(results[0]));
        }
        /// <remarks/>
        public void SelectProductImportAsync(int iProductImportID, string strDealerCode) {
            // Null user state overload for selecting a single product import.
            this.SelectProductImportAsync(iProductImportID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SelectProductImportAsync(int iProductImportID, string strDealerCode, object userState) {
            // Binds the selection completion callback on first use.
            if ((this.SelectProductImportOperationCompleted == null)) {
                this.SelectProductImportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelectProductImportOperationCompleted);
            }
            // Starts the background request; this method returns before any reply is received.
            this.InvokeAsync("SelectProductImport", new object[] {
                        iProductImportID,
                        strDealerCode}, this.SelectProductImportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SelectProductImportCompleted only when someone has subscribed.
        /// </summary>
        private void OnSelectProductImportOperationCompleted(object arg) {
            if ((this.SelectProductImportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelectProductImportCompleted(this, new SelectProductImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofCategoryList(int ProofCategoryID, string strDealerCode)
        {
            // The category identifier is sent as an int; the service decides how an identifier
            // that matches no category is treated.
            object[] results = this.Invoke("ProofCategoryList", new object[] {
                        ProofCategoryID,
                        strDealerCode});
            // Returns the first result as the category DataSet.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofCategoryListAsync(int ProofCategoryID, string strDealerCode)
        {
            // Passes null as user state, leaving cancellation by state unavailable for this call.
            this.ProofCategoryListAsync(ProofCategoryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofCategoryListAsync(int ProofCategoryID, string strDealerCode, object userState)
        {
            // Field check guards against creating a new delegate on every call.
            if ((this.ProofCategoryListOperationCompleted == null))
            {
                this.ProofCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofCategoryListOperationCompleted);
            }
            // The wrapped request carries the category identifier and dealer code as separate
            // elements.
            this.InvokeAsync("ProofCategoryList", new object[] {
                        ProofCategoryID,
                        strDealerCode}, this.ProofCategoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the category list request.
        /// </summary>
        private void OnProofCategoryListOperationCompleted(object arg)
        {
            if ((this.ProofCategoryListCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Typed arguments let handlers read the category result without casting the raw
                // results array themselves.
                this.ProofCategoryListCompleted(this, new ProofCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofCategorySave(DataSet dsChanges, string strDealerCode)
        {
            // Unlike the product import save, this operation returns a DataSet rather than a bool,
            // so the server's reply data comes back in that DataSet.
            object[] results = this.Invoke("ProofCategorySave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The returned DataSet is a new object deserialized from the reply, distinct from the
            // dsChanges argument passed in.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofCategorySaveAsync(DataSet dsChanges, string strDealerCode)
        {
            // Forwards to the state-taking overload with null.
            this.ProofCategorySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofCategorySaveAsync(DataSet dsChanges, string strDealerCode, object userState)
        {
            // Lazily creates the callback for category saves.
            if ((this.ProofCategorySaveOperationCompleted == null))
            {
                this.ProofCategorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofCategorySaveOperationCompleted);
            }
            // The changes DataSet is serialized at send time with its row states, the same as for
            // the synchronous save.
            this.InvokeAsync("ProofCategorySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProofCategorySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProofCategorySaveCompleted with the deserialized reply or the error.
        /// </summary>
        private void OnProofCategorySaveOperationCompleted(object arg)
        {
            if ((this.ProofCategorySaveCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProofCategorySaveCompleted(this, new ProofCategorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofNotifications", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofNotifications(int SiteID, System.DateTime dtDateFrom, System.DateTime dtDateTo, bool OnlyConnectionsWithoutProof, int NotificationType, int EmployeeID, int ApplicationID, string strDealerCode)
        {
            // Eight values are sent in this exact order; the two DateTime values are written as
            // XML dateTime text, and their Kind affects whether an offset is included.
            object[] results = this.Invoke("ProofNotifications", new object[] {
                        SiteID,
                        dtDateFrom,
                        dtDateTo,
                        OnlyConnectionsWithoutProof,
                        NotificationType,
                        EmployeeID,
                        ApplicationID,
                        strDealerCode});
            // Casts the first result to the notifications DataSet.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofNotificationsAsync(int SiteID, System.DateTime dtDateFrom, System.DateTime dtDateTo, bool OnlyConnectionsWithoutProof, int NotificationType, int EmployeeID, int ApplicationID, string strDealerCode)
        {
            // The overload without user state supplies null and otherwise forwards every filter
            // value unchanged.
            this.ProofNotificationsAsync(SiteID, dtDateFrom, dtDateTo, OnlyConnectionsWithoutProof, NotificationType, EmployeeID, ApplicationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofNotificationsAsync(int SiteID, System.DateTime dtDateFrom, System.DateTime dtDateTo, bool OnlyConnectionsWithoutProof, int NotificationType, int EmployeeID, int ApplicationID, string strDealerCode, object userState)
        {
            // Creates the notifications completion delegate only when the field is still null.
            if ((this.ProofNotificationsOperationCompleted == null))
            {
                this.ProofNotificationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofNotificationsOperationCompleted);
            }
            // The asynchronous request must list the filters in the same order as the blocking one
            // so both describe the same query.
            this.InvokeAsync("ProofNotifications", new object[] {
                        SiteID,
                        dtDateFrom,
                        dtDateTo,
                        OnlyConnectionsWithoutProof,
                        NotificationType,
                        EmployeeID,
                        ApplicationID,
                        strDealerCode}, this.ProofNotificationsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the notifications query.
        /// </summary>
        private void OnProofNotificationsOperationCompleted(object arg)
        {
            if ((this.ProofNotificationsCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Errors from the background request appear in the event's Error property rather
                // than as an exception on the calling thread.
                this.ProofNotificationsCompleted(this, new ProofNotificationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofNotificationsDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofNotificationsDetails(int SiteID, System.DateTime dtDateFrom, System.DateTime dtDateTo, bool OnlyConnectionsWithoutProof, string strDealerCode)
        {
            // Sends five of the eight notification filters: the notification type, employee and
            // application values of ProofNotifications are not part of this request.
            object[] results = this.Invoke("ProofNotificationsDetails", new object[] {
                        SiteID,
                        dtDateFrom,
                        dtDateTo,
                        OnlyConnectionsWithoutProof,
                        strDealerCode});
            // Returns the detail rows as a DataSet taken from the first result.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofNotificationsDetailsAsync(int SiteID, System.DateTime dtDateFrom, System.DateTime dtDateTo, bool OnlyConnectionsWithoutProof, string strDealerCode)
        {
            // Null user state forwarding overload.
            this.ProofNotificationsDetailsAsync(SiteID, dtDateFrom, dtDateTo, OnlyConnectionsWithoutProof, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofNotificationsDetailsAsync(int SiteID, System.DateTime dtDateFrom, System.DateTime dtDateTo, bool OnlyConnectionsWithoutProof, string strDealerCode, object userState)
        {
            // One-time creation of the details completion delegate.
            if ((this.ProofNotificationsDetailsOperationCompleted == null))
            {
                this.ProofNotificationsDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofNotificationsDetailsOperationCompleted);
            }
            // Argument order mirrors the blocking ProofNotificationsDetails call.
            this.InvokeAsync("ProofNotificationsDetails", new object[] {
                        SiteID,
                        dtDateFrom,
                        dtDateTo,
                        OnlyConnectionsWithoutProof,
                        strDealerCode}, this.ProofNotificationsDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Routes the details result to ProofNotificationsDetailsCompleted subscribers.
        /// </summary>
        private void OnProofNotificationsDetailsOperationCompleted(object arg)
        {
            if ((this.ProofNotificationsDetailsCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw completion data in the details-specific argument type.
                this.ProofNotificationsDetailsCompleted(this, new ProofNotificationsDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofReviewStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofReviewStatusList(string strDealerCode)
        {
            // Only the dealer code is sent; the reply DataSet lists the review statuses from which
            // the status identifiers passed to ProofReviewStatusUpdate and ProofReviewPendingList
            // can be chosen.
            object[] results = this.Invoke("ProofReviewStatusList", new object[] {
                        strDealerCode});
            // First result cast to DataSet.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofReviewStatusListAsync(string strDealerCode)
        {
            // Null user state variant.
            this.ProofReviewStatusListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofReviewStatusListAsync(string strDealerCode, object userState)
        {
            // Lazily binds OnProofReviewStatusListOperationCompleted.
            if ((this.ProofReviewStatusListOperationCompleted == null))
            {
                this.ProofReviewStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofReviewStatusListOperationCompleted);
            }
            // Starts the status list request without waiting for it.
            this.InvokeAsync("ProofReviewStatusList", new object[] {
                        strDealerCode}, this.ProofReviewStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the captured synchronization context once the status list reply or error
        /// is available.
        /// </summary>
        private void OnProofReviewStatusListOperationCompleted(object arg)
        {
            if ((this.ProofReviewStatusListCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the cancellation flag through so handlers can ignore calls that were
                // cancelled.
                this.ProofReviewStatusListCompleted(this, new ProofReviewStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofQualityList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofQualityList(string strDealerCode)
        {
            // Fetches the proof quality list, whose identifiers are the kind
            // ProofReviewStatusUpdate takes as iProofQualityID.
            object[] results = this.Invoke("ProofQualityList", new object[] {
                        strDealerCode});
            // Reply is cast to DataSet from the first result.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofQualityListAsync(string strDealerCode)
        {
            // Forwards with null user state.
            this.ProofQualityListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofQualityListAsync(string strDealerCode, object userState)
        {
            // Creates the quality list completion delegate once.
            if ((this.ProofQualityListOperationCompleted == null))
            {
                this.ProofQualityListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofQualityListOperationCompleted);
            }
            // Sends the single dealer code argument asynchronously.
            this.InvokeAsync("ProofQualityList", new object[] {
                        strDealerCode}, this.ProofQualityListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the quality list.
        /// </summary>
        private void OnProofQualityListOperationCompleted(object arg)
        {
            if ((this.ProofQualityListCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive the quality list result through the typed argument.
                this.ProofQualityListCompleted(this, new ProofQualityListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofReviewPendingList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProofReviewPendingList(int iSiteID, int iEmployeeID, int iReviewStatusID, System.DateTime dtSaleFromDate, System.DateTime dtSaleToDate, int iChannelID, bool bShowOnlyInAdequate, string strDealerCode)
        {
            // The return attribute maps the reply element as base64Binary, so the serializer
            // decodes its text into bytes; each four base64 characters yield up to three bytes,
            // and the meaning of those bytes is left to the caller.
            object[] results = this.Invoke("ProofReviewPendingList", new object[] {
                        iSiteID,
                        iEmployeeID,
                        iReviewStatusID,
                        dtSaleFromDate,
                        dtSaleToDate,
                        iChannelID,
                        bShowOnlyInAdequate,
                        strDealerCode});
            // The decoded byte array is returned as is, with no further parsing by this client.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProofReviewPendingListAsync(int iSiteID, int iEmployeeID, int iReviewStatusID, System.DateTime dtSaleFromDate, System.DateTime dtSaleToDate, int iChannelID, bool bShowOnlyInAdequate, string strDealerCode)
        {
            // Supplies null user state and forwards all eight filter values.
            this.ProofReviewPendingListAsync(iSiteID, iEmployeeID, iReviewStatusID, dtSaleFromDate, dtSaleToDate, iChannelID, bShowOnlyInAdequate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofReviewPendingListAsync(int iSiteID, int iEmployeeID, int iReviewStatusID, System.DateTime dtSaleFromDate, System.DateTime dtSaleToDate, int iChannelID, bool bShowOnlyInAdequate, string strDealerCode, object userState)
        {
            // First asynchronous pending-list call creates the callback.
            if ((this.ProofReviewPendingListOperationCompleted == null))
            {
                this.ProofReviewPendingListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofReviewPendingListOperationCompleted);
            }
            // The same eight values in the same order as the blocking call; the boolean filter is
            // sent as an XML boolean element.
            this.InvokeAsync("ProofReviewPendingList", new object[] {
                        iSiteID,
                        iEmployeeID,
                        iReviewStatusID,
                        dtSaleFromDate,
                        dtSaleToDate,
                        iChannelID,
                        bShowOnlyInAdequate,
                        strDealerCode}, this.ProofReviewPendingListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the pending review list, whose result is a byte array rather than a
        /// DataSet.
        /// </summary>
        private void OnProofReviewPendingListOperationCompleted(object arg)
        {
            if ((this.ProofReviewPendingListCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data so handlers can read the byte array result through the
                // typed argument.
                this.ProofReviewPendingListCompleted(this, new ProofReviewPendingListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofReviewStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProofReviewStatusUpdate(int iConnectionID, int iProofReviewStatusID, int iProofQualityID, string sProofComment, System.DateTime dtUpdatedDate, int iUpdatedEmployeeID, bool bManager, string strDealerCode)
        {
            // Sends the connection, new review status, quality, comment, update time, updating
            // employee and manager flag in one request; a null comment is still passed to the
            // serializer as part of the argument array.
            object[] results = this.Invoke("ProofReviewStatusUpdate", new object[] {
                        iConnectionID,
                        iProofReviewStatusID,
                        iProofQualityID,
                        sProofComment,
                        dtUpdatedDate,
                        iUpdatedEmployeeID,
                        bManager,
                        strDealerCode});
            // Unboxes the first result to bool; if it is missing the cast throws rather than
            // returning false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProofReviewStatusUpdateAsync(int iConnectionID, int iProofReviewStatusID, int iProofQualityID, string sProofComment, System.DateTime dtUpdatedDate, int iUpdatedEmployeeID, bool bManager, string strDealerCode)
        {
            // Null user state overload for status updates.
            this.ProofReviewStatusUpdateAsync(iConnectionID, iProofReviewStatusID, iProofQualityID, sProofComment, dtUpdatedDate, iUpdatedEmployeeID, bManager, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofReviewStatusUpdateAsync(int iConnectionID, int iProofReviewStatusID, int iProofQualityID, string sProofComment, System.DateTime dtUpdatedDate, int iUpdatedEmployeeID, bool bManager, string strDealerCode, object userState)
        {
            // Lazily creates the status update completion delegate.
            if ((this.ProofReviewStatusUpdateOperationCompleted == null))
            {
                this.ProofReviewStatusUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofReviewStatusUpdateOperationCompleted);
            }
            // Starts the update request; the caller learns the outcome only through
            // ProofReviewStatusUpdateCompleted.
            this.InvokeAsync("ProofReviewStatusUpdate", new object[] {
                        iConnectionID,
                        iProofReviewStatusID,
                        iProofQualityID,
                        sProofComment,
                        dtUpdatedDate,
                        iUpdatedEmployeeID,
                        bManager,
                        strDealerCode}, this.ProofReviewStatusUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the completion of a status update.
        /// </summary>
        private void OnProofReviewStatusUpdateOperationCompleted(object arg)
        {
            if ((this.ProofReviewStatusUpdateCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bool outcome travels inside the raw results array of the typed event
                // argument.
                this.ProofReviewStatusUpdateCompleted(this, new ProofReviewStatusUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCreditCheck", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SaveCreditCheck(DataSet dsChanges, string strDealerCode)
        {
            // Sends the changes DataSet and dealer code; like other DataSet arguments it is
            // serialized with schema and row states.
            object[] results = this.Invoke("SaveCreditCheck", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns the reply DataSet from the first result; it is separate from the dsChanges
            // argument.
            return ((DataSet)(results[0]));
        }

        /// <remarks/>
        public void SaveCreditCheckAsync(DataSet dsChanges, string strDealerCode)
        {
            // Forwards with a null user state.
            this.SaveCreditCheckAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void SaveCreditCheckAsync(DataSet dsChanges, string strDealerCode, object userState)
        {
            // Creates the credit check completion delegate on the first asynchronous call.
            if ((this.SaveCreditCheckOperationCompleted == null))
            {
                this.SaveCreditCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCreditCheckOperationCompleted);
            }
            // Queues the credit check save in the background and returns immediately.
            this.InvokeAsync("SaveCreditCheck", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveCreditCheckOperationCompleted, userState);
        }

        /// <summary>
        /// Last completion handler in this class, following the same pattern as the others.
        /// </summary>
        private void OnSaveCreditCheckOperationCompleted(object arg)
        {
            if ((this.SaveCreditCheckCompleted != null))
            {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards results, error, cancellation and user state to SaveCreditCheckCompleted
                // handlers.
                this.SaveCreditCheckCompleted(this, new SaveCreditCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
