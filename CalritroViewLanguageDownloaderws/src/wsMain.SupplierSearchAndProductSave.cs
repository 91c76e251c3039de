#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Runs when an asynchronous SupplierSetupSaveWithTransection call finishes. The base class
        /// hands over the outcome as a plain object, so it is cast to InvokeCompletedEventArgs and
        /// its four parts are copied into the operation-specific event args that subscribers
        /// receive.
        /// </summary>
        private void OnSupplierSetupSaveWithTransectionOperationCompleted(object arg) {
            // With no subscriber the completed result, including any error, is dropped without
            // notice; nothing is thrown back to the code that started the call.
            if ((this.SupplierSetupSaveWithTransectionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled travel alongside Results so a handler can tell a failed or
                // cancelled call from a successful one. UserState is the object given to the Async
                // call, which lets one handler match each reply to its request.
                this.SupplierSetupSaveWithTransectionCompleted(this, new SupplierSetupSaveWithTransectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierContactWithAddressSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierContactWithAddressSave(System.Data.DataSet dsChanges, int SupplierId, string strDealerCode) {
            // The operation name string must equal this method's own name, because Invoke uses it
            // to find the method and read its SoapDocumentMethodAttribute. Renaming one without
            // the other breaks the call. In the wrapped, literal style each array element is
            // written as a child element named after the matching parameter, in parameter order. A
            // DataSet argument is written with its schema and diffgram, so row states such as
            // added, modified and deleted reach the server.
            object[] results = this.Invoke("SupplierContactWithAddressSave", new object[] {
                        dsChanges,
                        SupplierId,
                        strDealerCode});
            // The reply is unwrapped into an array whose first element is the return value. A SOAP
            // fault never reaches this line, because Invoke raises it as an exception instead.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierContactWithAddressSaveAsync(System.Data.DataSet dsChanges, int SupplierId, string strDealerCode) {
            // Forwarding null as userState means the completion event cannot tell this call apart
            // from other calls started the same way.
            this.SupplierContactWithAddressSaveAsync(dsChanges, SupplierId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierContactWithAddressSaveAsync(System.Data.DataSet dsChanges, int SupplierId, string strDealerCode, object userState) {
            // The delegate is built on first use and kept in a field, so later calls reuse one
            // instance instead of allocating a new callback for each request.
            if ((this.SupplierContactWithAddressSaveOperationCompleted == null)) {
                this.SupplierContactWithAddressSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierContactWithAddressSaveOperationCompleted);
            }
            // InvokeAsync returns before the server replies. The callback is later posted through
            // the synchronization context captured here, so a call started on a UI thread has its
            // Completed event raised back on that thread. The base class tracks pending calls by
            // userState, so overlapping calls on the same proxy need distinct values.
            this.InvokeAsync("SupplierContactWithAddressSave", new object[] {
                        dsChanges,
                        SupplierId,
                        strDealerCode}, this.SupplierContactWithAddressSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Follows the same completion pattern as the other handlers and produces
        /// SupplierContactWithAddressSaveCompletedEventArgs from the base class's generic
        /// completion data.
        /// </summary>
        private void OnSupplierContactWithAddressSaveOperationCompleted(object arg) {
            if ((this.SupplierContactWithAddressSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender passed to subscribers is this proxy, so one handler attached to
                // several proxies can tell which one finished.
                this.SupplierContactWithAddressSaveCompleted(this, new SupplierContactWithAddressSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSearch(string sName, string sReference, string sAccountCode, int bActive, int iSupplierTypeID, int iSupplierCategoryID, int iCountryID, string sTown, string sPostCode, string sProductCode, string sProductName, int ProductCategoryID, int DepartmentID, string strDealerCode) {
            // Fourteen values are sent in exactly the order of the parameter list. None of them is
            // optional, so every filter needs a value on each call. bActive is typed as int rather
            // than bool, so the caller supplies whatever numeric value the service accepts; this
            // method passes it on unchanged.
            object[] results = this.Invoke("SupplierSearch", new object[] {
                        sName,
                        sReference,
                        sAccountCode,
                        bActive,
                        iSupplierTypeID,
                        iSupplierCategoryID,
                        iCountryID,
                        sTown,
                        sPostCode,
                        sProductCode,
                        sProductName,
                        ProductCategoryID,
                        DepartmentID,
                        strDealerCode});
            // If the first element is null, the method returns a null DataSet rather than
            // throwing, because a cast of null to a reference type succeeds; callers should check
            // before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierSearchAsync(string sName, string sReference, string sAccountCode, int bActive, int iSupplierTypeID, int iSupplierCategoryID, int iCountryID, string sTown, string sPostCode, string sProductCode, string sProductName, int ProductCategoryID, int DepartmentID, string strDealerCode) {
            // Repeats the full fourteen-argument list in the same order and appends a null
            // userState.
            this.SupplierSearchAsync(sName, sReference, sAccountCode, bActive, iSupplierTypeID, iSupplierCategoryID, iCountryID, sTown, sPostCode, sProductCode, sProductName, ProductCategoryID, DepartmentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierSearchAsync(string sName, string sReference, string sAccountCode, int bActive, int iSupplierTypeID, int iSupplierCategoryID, int iCountryID, string sTown, string sPostCode, string sProductCode, string sProductName, int ProductCategoryID, int DepartmentID, string strDealerCode, object userState) {
            // This callback field belongs to SupplierSearch alone, so each operation keeps its own
            // delegate and completion handler.
            if ((this.SupplierSearchOperationCompleted == null)) {
                this.SupplierSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSearchOperationCompleted);
            }
            // This array must list its values in the same order as the one in SupplierSearch,
            // because both are matched by position to the same parameter list and sent as the same
            // wrapped request.
            this.InvokeAsync("SupplierSearch", new object[] {
                        sName,
                        sReference,
                        sAccountCode,
                        bActive,
                        iSupplierTypeID,
                        iSupplierCategoryID,
                        iCountryID,
                        sTown,
                        sPostCode,
                        sProductCode,
                        sProductName,
                        ProductCategoryID,
                        DepartmentID,
                        strDealerCode}, this.SupplierSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called through the captured context once the search reply has been read; it forwards the
        /// DataSet inside SupplierSearchCompletedEventArgs.
        /// </summary>
        private void OnSupplierSearchOperationCompleted(object arg) {
            if ((this.SupplierSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers read the DataSet from the event args, not from a return value,
                // because the Async methods return void.
                this.SupplierSearchCompleted(this, new SupplierSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSearchForSetup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSearchForSetup(string SearchString, int bActive, int iSupplierTypeID, int ProductCategoryID, int DepartmentID, string strDealerCode) {
            // Sends one SearchString where SupplierSearch sends separate name, reference and code
            // filters, followed by the active flag, type, category and department values and the
            // dealer code. The order follows the parameter list.
            object[] results = this.Invoke("SupplierSearchForSetup", new object[] {
                        SearchString,
                        bActive,
                        iSupplierTypeID,
                        ProductCategoryID,
                        DepartmentID,
                        strDealerCode});
            // The result is unwrapped the same way as in the other DataSet operations, and a null
            // element gives a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierSearchForSetupAsync(string SearchString, int bActive, int iSupplierTypeID, int ProductCategoryID, int DepartmentID, string strDealerCode) {
            // The six filter values pass through unchanged; only a null userState is added.
            this.SupplierSearchForSetupAsync(SearchString, bActive, iSupplierTypeID, ProductCategoryID, DepartmentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierSearchForSetupAsync(string SearchString, int bActive, int iSupplierTypeID, int ProductCategoryID, int DepartmentID, string strDealerCode, object userState) {
            // The check keeps one delegate per proxy for this operation across repeated searches.
            if ((this.SupplierSearchForSetupOperationCompleted == null)) {
                this.SupplierSearchForSetupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSearchForSetupOperationCompleted);
            }
            // The completion field built above is passed so that the base class routes this reply
            // to OnSupplierSearchForSetupOperationCompleted and not to any other operation's
            // handler.
            this.InvokeAsync("SupplierSearchForSetup", new object[] {
                        SearchString,
                        bActive,
                        iSupplierTypeID,
                        ProductCategoryID,
                        DepartmentID,
                        strDealerCode}, this.SupplierSearchForSetupOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the setup-search reply in SupplierSearchForSetupCompletedEventArgs and raises the
        /// event only when a handler is attached.
        /// </summary>
        private void OnSupplierSearchForSetupOperationCompleted(object arg) {
            if ((this.SupplierSearchForSetupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierSearchForSetupCompleted(this, new SupplierSearchForSetupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierTypeList(int iID, string strDealerCode) {
            // Two primitive values make up the whole request, sent as wrapped elements named iID
            // and strDealerCode after the parameters. Renaming either parameter changes the
            // element name the service receives.
            object[] results = this.Invoke("SupplierTypeList", new object[] {
                        iID,
                        strDealerCode});
            // Whatever tables the service places in the reply come back in this DataSet unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierTypeListAsync(int iID, string strDealerCode) {
            // Starts the type-list call with a null userState. Callers that must tell overlapping
            // type-list requests apart use the three-argument overload.
            this.SupplierTypeListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierTypeListAsync(int iID, string strDealerCode, object userState) {
            // The delegate is created once here and reused by every later asynchronous type-list
            // call on this instance.
            if ((this.SupplierTypeListOperationCompleted == null)) {
                this.SupplierTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierTypeListOperationCompleted);
            }
            // Returns as soon as the request is started; the outcome arrives only through
            // SupplierTypeListCompleted.
            this.InvokeAsync("SupplierTypeList", new object[] {
                        iID,
                        strDealerCode}, this.SupplierTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion data for a type-list call into
        /// SupplierTypeListCompletedEventArgs.
        /// </summary>
        private void OnSupplierTypeListOperationCompleted(object arg) {
            if ((this.SupplierTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierTypeListCompleted(this, new SupplierTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierSiteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierSiteList(int intSupplierID, string strDealerCode) {
            // intSupplierID and strDealerCode are sent in that order as the only two request
            // elements.
            object[] results = this.Invoke("SupplierSiteList", new object[] {
                        intSupplierID,
                        strDealerCode});
            // The site list comes back as a DataSet cast from the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierSiteListAsync(int intSupplierID, string strDealerCode) {
            // Uses a null userState, the same as every other short Async overload here.
            this.SupplierSiteListAsync(intSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierSiteListAsync(int intSupplierID, string strDealerCode, object userState) {
            // The callback field is assigned only while it is still null, so the first
            // asynchronous site-list call decides the handler used by all later ones.
            if ((this.SupplierSiteListOperationCompleted == null)) {
                this.SupplierSiteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierSiteListOperationCompleted);
            }
            // The request is queued with the shared callback, and userState is stored with it so
            // it can be returned in the event args.
            this.InvokeAsync("SupplierSiteList", new object[] {
                        intSupplierID,
                        strDealerCode}, this.SupplierSiteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SupplierSiteListCompleted with the reply, or discards the reply when nobody is
        /// subscribed.
        /// </summary>
        private void OnSupplierSiteListOperationCompleted(object arg) {
            if ((this.SupplierSiteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierSiteListCompleted(this, new SupplierSiteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierTypeSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierTypeSave(System.Data.DataSet ds, string strDealerCode) {
            // The whole DataSet is sent and a DataSet comes back. The returned object is rebuilt
            // from the reply XML, so it is a different instance from ds. Results must be read from
            // the return value; ds itself is not updated by this call.
            object[] results = this.Invoke("SupplierTypeSave", new object[] {
                        ds,
                        strDealerCode});
            // The saved data returned by the service is cast from the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierTypeSaveAsync(System.Data.DataSet ds, string strDealerCode) {
            // Forwards the DataSet and dealer code with a null userState.
            this.SupplierTypeSaveAsync(ds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierTypeSaveAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // Lazily creates this operation's callback field on first use.
            if ((this.SupplierTypeSaveOperationCompleted == null)) {
                this.SupplierTypeSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierTypeSaveOperationCompleted);
            }
            // The DataSet is serialized when the request is sent, so changing ds after this call
            // starts may or may not affect what is sent; callers should leave it alone until the
            // event fires.
            this.InvokeAsync("SupplierTypeSave", new object[] {
                        ds,
                        strDealerCode}, this.SupplierTypeSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the type-save reply in SupplierTypeSaveCompletedEventArgs for subscribers.
        /// </summary>
        private void OnSupplierTypeSaveOperationCompleted(object arg) {
            if ((this.SupplierTypeSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierTypeSaveCompleted(this, new SupplierTypeSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierAddressList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierAddressList(int iID, string strDealerCode) {
            // The address list is requested by a single iID plus the dealer code.
            object[] results = this.Invoke("SupplierAddressList", new object[] {
                        iID,
                        strDealerCode});
            // A null reply element gives a null DataSet here, as in the other list operations.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SupplierAddressListAsync(int iID, string strDealerCode) {
            // Short overload of the address-list call with no userState.
            this.SupplierAddressListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierAddressListAsync(int iID, string strDealerCode, object userState) {
            // The same once-only delegate creation as elsewhere, kept in the address-list field.
            if ((this.SupplierAddressListOperationCompleted == null)) {
                this.SupplierAddressListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierAddressListOperationCompleted);
            }
            // Non-blocking; the DataSet is delivered later through SupplierAddressListCompleted.
            this.InvokeAsync("SupplierAddressList", new object[] {
                        iID,
                        strDealerCode}, this.SupplierAddressListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridges the base class completion for an address-list call to its public event.
        /// </summary>
        private void OnSupplierAddressListOperationCompleted(object arg) {
            if ((this.SupplierAddressListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierAddressListCompleted(this, new SupplierAddressListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AttributeListForProductType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AttributeListForProductType(int ProductTypeID, string strDealerCode) {
            // ProductTypeID is sent first and strDealerCode second, following the parameter order.
            object[] results = this.Invoke("AttributeListForProductType", new object[] {
                        ProductTypeID,
                        strDealerCode});
            // Returns the attribute list as the DataSet from the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AttributeListForProductTypeAsync(int ProductTypeID, string strDealerCode) {
            // Passes the product type and dealer code on with a null userState.
            this.AttributeListForProductTypeAsync(ProductTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AttributeListForProductTypeAsync(int ProductTypeID, string strDealerCode, object userState) {
            // This operation's callback field is created only on its first asynchronous call.
            if ((this.AttributeListForProductTypeOperationCompleted == null)) {
                this.AttributeListForProductTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAttributeListForProductTypeOperationCompleted);
            }
            // Starts the attribute-list request and returns at once.
            this.InvokeAsync("AttributeListForProductType", new object[] {
                        ProductTypeID,
                        strDealerCode}, this.AttributeListForProductTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AttributeListForProductTypeCompleted with the deserialized results and the
        /// caller's userState.
        /// </summary>
        private void OnAttributeListForProductTypeOperationCompleted(object arg) {
            if ((this.AttributeListForProductTypeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AttributeListForProductTypeCompleted(this, new AttributeListForProductTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The server's reply is returned as a new DataSet; this method does not merge the
            // returned rows back into dsChanges, so any keys or values the service assigns are
            // seen only in the return value.
            object[] results = this.Invoke("ProductSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The saved product data is cast from the first element of the reply array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards to the full overload with null userState.
            this.ProductSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazily creates the product-save callback on the first asynchronous save.
            if ((this.ProductSaveOperationCompleted == null)) {
                this.ProductSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSaveOperationCompleted);
            }
            // The DataSet and dealer code are queued in parameter order with the shared callback.
            this.InvokeAsync("ProductSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the product-save completion in ProductSaveCompletedEventArgs.
        /// </summary>
        private void OnProductSaveOperationCompleted(object arg) {
            if ((this.ProductSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSaveCompleted(this, new ProductSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductListForAddOn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductListForAddOn(int ProductID, System.DateTime EffectiveDate, int CountryID, int iSiteID, string strDealerCode) {
            // EffectiveDate is written as an XML dateTime, and its DateTimeKind decides whether a
            // time-zone offset is included: Local values carry the machine offset, Utc values end
            // in Z, and Unspecified values carry no offset. The same clock time can therefore
            // reach the service differently depending on how it was created.
            object[] results = this.Invoke("ProductListForAddOn", new object[] {
                        ProductID,
                        EffectiveDate,
                        CountryID,
                        iSiteID,
                        strDealerCode});
            // The add-on product list comes back as a DataSet from the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListForAddOnAsync(int ProductID, System.DateTime EffectiveDate, int CountryID, int iSiteID, string strDealerCode) {
            // All five lookup values are forwarded unchanged with a null userState.
            this.ProductListForAddOnAsync(ProductID, EffectiveDate, CountryID, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListForAddOnAsync(int ProductID, System.DateTime EffectiveDate, int CountryID, int iSiteID, string strDealerCode, object userState) {
            // The callback is created once and then reused for every add-on list call on this
            // proxy.
            if ((this.ProductListForAddOnOperationCompleted == null)) {
                this.ProductListForAddOnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListForAddOnOperationCompleted);
            }
            // The array repeats the order ProductID, EffectiveDate, CountryID, iSiteID,
            // strDealerCode, matching the parameters by position.
            this.InvokeAsync("ProductListForAddOn", new object[] {
                        ProductID,
                        EffectiveDate,
                        CountryID,
                        iSiteID,
                        strDealerCode}, this.ProductListForAddOnOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the add-on list through ProductListForAddOnCompletedEventArgs when a handler is
        /// attached.
        /// </summary>
        private void OnProductListForAddOnOperationCompleted(object arg) {
            if ((this.ProductListForAddOnCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductListForAddOnCompleted(this, new ProductListForAddOnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSaveFromAddOn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSaveFromAddOn(System.Data.DataSet dsChanges, int iSiteID, string strDealerCode) {
            // iSiteID sits between the DataSet and the dealer code; because elements are matched
            // to parameters by index, any new parameter must be added at the same position in
            // every array for this operation.
            object[] results = this.Invoke("ProductSaveFromAddOn", new object[] {
                        dsChanges,
                        iSiteID,
                        strDealerCode});
            // Returns the DataSet rebuilt from the reply, separate from dsChanges.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSaveFromAddOnAsync(System.Data.DataSet dsChanges, int iSiteID, string strDealerCode) {
            // Forwards all three arguments and adds a null userState.
            this.ProductSaveFromAddOnAsync(dsChanges, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSaveFromAddOnAsync(System.Data.DataSet dsChanges, int iSiteID, string strDealerCode, object userState) {
            // First use of the asynchronous add-on save creates its callback field.
            if ((this.ProductSaveFromAddOnOperationCompleted == null)) {
                this.ProductSaveFromAddOnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSaveFromAddOnOperationCompleted);
            }
            // Returns immediately; the saved data arrives through ProductSaveFromAddOnCompleted.
            this.InvokeAsync("ProductSaveFromAddOn", new object[] {
                        dsChanges,
                        iSiteID,
                        strDealerCode}, this.ProductSaveFromAddOnOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the add-on save reply and raises the event only when one is subscribed.
        /// </summary>
        private void OnProductSaveFromAddOnOperationCompleted(object arg) {
            if ((this.ProductSaveFromAddOnCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSaveFromAddOnCompleted(this, new ProductSaveFromAddOnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductsSaveByCategory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ProductsSaveByCategory(int iProductCategoryID, int iReplenishingFormulaID, int iUpdatedEmployeeID, System.DateTime dtUpdatedDate, string strDealerCode) {
            // Unlike most operations here the reply is an int, not a DataSet. The employee ID and
            // dtUpdatedDate are sent as given, so the caller supplies the update timestamp and its
            // DateTimeKind.
            object[] results = this.Invoke("ProductsSaveByCategory", new object[] {
                        iProductCategoryID,
                        iReplenishingFormulaID,
                        iUpdatedEmployeeID,
                        dtUpdatedDate,
                        strDealerCode});
            // This cast unboxes, so the first element must be a boxed int. Unlike the DataSet
            // casts, a null element would throw NullReferenceException instead of returning a
            // value.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void ProductsSaveByCategoryAsync(int iProductCategoryID, int iReplenishingFormulaID, int iUpdatedEmployeeID, System.DateTime dtUpdatedDate, string strDealerCode) {
            // Passes the category, formula, employee and date on with a null userState.
            this.ProductsSaveByCategoryAsync(iProductCategoryID, iReplenishingFormulaID, iUpdatedEmployeeID, dtUpdatedDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductsSaveByCategoryAsync(int iProductCategoryID, int iReplenishingFormulaID, int iUpdatedEmployeeID, System.DateTime dtUpdatedDate, string strDealerCode, object userState) {
            // Creates the bulk-save callback only when it is still null.
            if ((this.ProductsSaveByCategoryOperationCompleted == null)) {
                this.ProductsSaveByCategoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductsSaveByCategoryOperationCompleted);
            }
            // The int result is delivered later through ProductsSaveByCategoryCompleted rather
            // than returned here.
            this.InvokeAsync("ProductsSaveByCategory", new object[] {
                        iProductCategoryID,
                        iReplenishingFormulaID,
                        iUpdatedEmployeeID,
                        dtUpdatedDate,
                        strDealerCode}, this.ProductsSaveByCategoryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the bulk-save completion, including its int result, in
        /// ProductsSaveByCategoryCompletedEventArgs.
        /// </summary>
        private void OnProductsSaveByCategoryOperationCompleted(object arg) {
            if ((this.ProductsSaveByCategoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductsSaveByCategoryCompleted(this, new ProductsSaveByCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductAttributeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductAttributeList(int iProductID, string strDealerCode) {
            // iProductID and strDealerCode are the only request elements for the attribute list.
            object[] results = this.Invoke("ProductAttributeList", new object[] {
                        iProductID,
                        strDealerCode});
            // The product's attributes come back as the DataSet in the first reply element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductAttributeListAsync(int iProductID, string strDealerCode) {
            // Short overload that forwards with a null userState.
            this.ProductAttributeListAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductAttributeListAsync(int iProductID, string strDealerCode, object userState) {
            // The attribute-list callback is built once per proxy instance.
            if ((this.ProductAttributeListOperationCompleted == null)) {
                this.ProductAttributeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductAttributeListOperationCompleted);
            }
            // Starts the request with the shared callback and the caller's userState.
            this.InvokeAsync("ProductAttributeList", new object[] {
                        iProductID,
                        strDealerCode}, this.ProductAttributeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductAttributeListCompleted with the attribute DataSet.
        /// </summary>
        private void OnProductAttributeListOperationCompleted(object arg) {
            if ((this.ProductAttributeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductAttributeListCompleted(this, new ProductAttributeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/productdelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool productdelete(System.Data.DataSet dsChanges, string strDealerCode) {
            // The operation string repeats the lower-case method name exactly, because Invoke
            // locates the method metadata by this name.
            object[] results = this.Invoke("productdelete", new object[] {
                        dsChanges,
                        strDealerCode});
            // The delete outcome is a bool unboxed from the first element. A SOAP fault still
            // arrives as an exception from Invoke, not as false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void productdeleteAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards the changes and dealer code with a null userState.
            this.productdeleteAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void productdeleteAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delete callback field is created on first asynchronous use and then reused.
            if ((this.productdeleteOperationCompleted == null)) {
                this.productdeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnproductdeleteOperationCompleted);
            }
            // Returns at once; the bool outcome is available only in productdeleteCompleted.
            this.InvokeAsync("productdelete", new object[] {
                        dsChanges,
                        strDealerCode}, this.productdeleteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the delete reply in productdeleteCompletedEventArgs, keeping the lower-case naming
        /// of the operation.
        /// </summary>
        private void OnproductdeleteOperationCompleted(object arg) {
            if ((this.productdeleteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.productdeleteCompleted(this, new productdeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCommissionCountryforSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCommissionCountryforSynchronizing(int ProductSupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // Latest is a bool sent as its own wrapped element after EffectiveDate, whose
            // DateTimeKind affects the written value in the same way as the other date parameters.
            object[] results = this.Invoke("ProductCommissionCountryforSynchronizing", new object[] {
                        ProductSupplierID,
                        EffectiveDate,
                        Latest,
                        strDealerCode});
            // As in the other DataSet calls, the result is cast from the first element of the
            // reply array, and a null element gives a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}

#pragma warning restore 1591
