/*
 * Sends product search and product synchronisation requests to a SOAP service, either as blocking
 * calls or as event-based asynchronous calls. Each blocking method puts its arguments into an
 * object array in declared order, passes it to the base class Invoke under a local operation name,
 * and casts the first result entry to a DataSet or a byte array. Each asynchronous pair funnels
 * into one overload that creates a per-operation SendOrPostCallback on first use and starts
 * InvokeAsync. When the request finishes, a private handler turns the base class's completion
 * arguments into the matching public Completed event. The callback fields and events belong to the
 * proxy instance, so every call made through the same instance shares them.
 */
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
        /// Cached completion callback for the eleven-argument ProductSynchronisingSearchAsync. It
        /// stays null until the first asynchronous call creates it, and every later call on this
        /// proxy reuses it.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSynchronisingSearchOperationCompleted;
        /// <summary>
        /// Callback for ProductSearchForProductSetup1Async. Like the field above, it is created
        /// once and bound to its own private completion handler.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchForProductSetup1OperationCompleted;
        /// <summary>
        /// Callback for ProductSynchronisingSearch1Async. It is separate from the
        /// ProductSynchronisingSearch field because the two operations use different invoke names
        /// and raise different events.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSynchronisingSearch1OperationCompleted;
        /// <summary>
        /// Callback for ProductSynchronisingSearchForServiceAsync. It is assigned on the first
        /// asynchronous call of that operation.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSynchronisingSearchForServiceOperationCompleted;
        /// <summary>
        /// Callback for ProductSearchRetailAsync, whose operation returns a DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchRetailOperationCompleted;
        /// <summary>
        /// Callback for ProductSearchRetail2Async, the DataSet variant whose argument list also
        /// carries a product type ID.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchRetail2OperationCompleted;
        /// <summary>
        /// Callback for ProductSearchRetailByteAsync, whose operation returns a base64 payload
        /// decoded into a byte array.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchRetailByteOperationCompleted;
        /// <summary>
        /// Callback for ProductSearchRetailByte2Async, the byte-returning variant that also carries
        /// the product type ID.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchRetailByte2OperationCompleted;
        
        /// <remarks/>
        public event ProductSynchronisingSearchCompletedEventHandler ProductSynchronisingSearchCompleted;

        /// <remarks/>
        public event ProductSearchForProductSetup1CompletedEventHandler ProductSearchForProductSetup1Completed;

        /// <remarks/>
        public event ProductSynchronisingSearch1CompletedEventHandler ProductSynchronisingSearch1Completed;

        /// <remarks/>
        public event ProductSynchronisingSearchForServiceCompletedEventHandler ProductSynchronisingSearchForServiceCompleted;

        /// <remarks/>
        public event ProductSearchRetailCompletedEventHandler ProductSearchRetailCompleted;

        /// <remarks/>
        public event ProductSearchRetail2CompletedEventHandler ProductSearchRetail2Completed;

        /// <remarks/>
        public event ProductSearchRetailByteCompletedEventHandler ProductSearchRetailByteCompleted;

        /// <remarks/>
        public event ProductSearchRetailByte2CompletedEventHandler ProductSearchRetailByte2Completed;
        
        /// <remarks/>
        public void ProductSynchronisingSearchAsync(string sNameORProductCode, string sSupplierIDList, int iProductClassID, int iProductTypeID, int iManufacturerID, bool bActiveOnly, System.DateTime ModifiedDate, string SearchingDealerCode, int iDeptID, int iCatID, string strDealerCode) {
            // Convenience overload that forwards every argument unchanged and passes null as
            // userState. The completion event therefore arrives with a null UserState, and the
            // caller cannot use it to tell overlapping calls apart.
            this.ProductSynchronisingSearchAsync(sNameORProductCode, sSupplierIDList, iProductClassID, iProductTypeID, iManufacturerID, bActiveOnly, ModifiedDate, SearchingDealerCode, iDeptID, iCatID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSynchronisingSearchAsync(string sNameORProductCode, string sSupplierIDList, int iProductClassID, int iProductTypeID, int iManufacturerID, bool bActiveOnly, System.DateTime ModifiedDate, string SearchingDealerCode, int iDeptID, int iCatID, string strDealerCode, object userState) {
            // The callback is built on the first asynchronous call and kept in the field, so later
            // calls reuse the same delegate instead of allocating a new one.
            if ((this.ProductSynchronisingSearchOperationCompleted == null)) {
                // Wraps the private handler below, which converts the generic completion arguments
                // from the base class into this operation's typed event.
                this.ProductSynchronisingSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSynchronisingSearchOperationCompleted);
            }
            // Starts the request and returns at once; the base class later invokes the callback
            // with InvokeCompletedEventArgs. The name "ProductSynchronisingSearch" selects the
            // client method whose parameters these eleven values are serialized against, so their
            // order must match that signature exactly. It differs from
            // "ProductSynchronisingSearch1", the name used by the ten-argument search further
            // down.
            this.InvokeAsync("ProductSynchronisingSearch", new object[] {
                        sNameORProductCode,
                        sSupplierIDList,
                        iProductClassID,
                        iProductTypeID,
                        iManufacturerID,
                        bActiveOnly,
                        ModifiedDate,
                        SearchingDealerCode,
                        iDeptID,
                        iCatID,
                        strDealerCode}, this.ProductSynchronisingSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler shared by every ProductSynchronisingSearchAsync call on this proxy.
        /// Its argument is the object InvokeAsync passes to the callback.
        /// </summary>
        private void OnProductSynchronisingSearchOperationCompleted(object arg) {
            // If nothing subscribes, the result is dropped without notice, and so is any error. To
            // see the outcome, a caller must attach to the event before the request completes.
            if ((this.ProductSynchronisingSearchCompleted != null)) {
                // The cast assumes arg is the InvokeCompletedEventArgs supplied by InvokeAsync;
                // any other object would throw InvalidCastException here.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies Results, Error, Cancelled and UserState into the typed event arguments
                // unchanged and passes the proxy itself as sender.
                this.ProductSynchronisingSearchCompleted(this, new ProductSynchronisingSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="ProductSearchForProductSetup1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchForProductSetupTangibleO" +
            "nly", RequestElementName="ProductSearchForProductSetupTangibleOnly", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchForProductSetupTangibleOnlyResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchForProductSetupTangibleOnlyResult")]
        public System.Data.DataSet ProductSearchForProductSetup(string SearchString, int SupplierID, string AccountCode, bool IsActive, int ProductCategoryID, int DepartmentID, int ManufactureID, bool bShowAll, int SiteID, bool bOnlyTangible, string strDealerCode) {
            // Blocks the calling thread until the service answers. The local name
            // "ProductSearchForProductSetup1" matches this method's MessageName, while the SOAP
            // action and request element sent on the wire are
            // ProductSearchForProductSetupTangibleOnly, so that is the operation the server
            // receives. The eleven values are serialized positionally against this method's
            // parameters.
            object[] results = this.Invoke("ProductSearchForProductSetup1", new object[] {
                        SearchString,
                        SupplierID,
                        AccountCode,
                        IsActive,
                        ProductCategoryID,
                        DepartmentID,
                        ManufactureID,
                        bShowAll,
                        SiteID,
                        bOnlyTangible,
                        strDealerCode});
            // The wrapped response carries the DataSet in the
            // ProductSearchForProductSetupTangibleOnlyResult element, which becomes the first
            // entry of results. A SOAP fault makes Invoke throw before this line runs.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchForProductSetup1Async(string SearchString, int SupplierID, string AccountCode, bool IsActive, int ProductCategoryID, int DepartmentID, int ManufactureID, bool bShowAll, int SiteID, bool bOnlyTangible, string strDealerCode) {
            // Forwards all eleven arguments and passes null as userState, so handlers of
            // ProductSearchForProductSetup1Completed receive a null UserState.
            this.ProductSearchForProductSetup1Async(SearchString, SupplierID, AccountCode, IsActive, ProductCategoryID, DepartmentID, ManufactureID, bShowAll, SiteID, bOnlyTangible, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchForProductSetup1Async(string SearchString, int SupplierID, string AccountCode, bool IsActive, int ProductCategoryID, int DepartmentID, int ManufactureID, bool bShowAll, int SiteID, bool bOnlyTangible, string strDealerCode, object userState) {
            // Creates this operation's callback once per proxy instance, on the first asynchronous
            // call.
            if ((this.ProductSearchForProductSetup1OperationCompleted == null)) {
                // Binds the handler that raises ProductSearchForProductSetup1Completed.
                this.ProductSearchForProductSetup1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchForProductSetup1OperationCompleted);
            }
            // Uses the same local name as the blocking ProductSearchForProductSetup, so both paths
            // send the TangibleOnly request with the same argument order. The userState comes back
            // in the completion arguments and can also be passed to CancelAsync to cancel this
            // call.
            this.InvokeAsync("ProductSearchForProductSetup1", new object[] {
                        SearchString,
                        SupplierID,
                        AccountCode,
                        IsActive,
                        ProductCategoryID,
                        DepartmentID,
                        ManufactureID,
                        bShowAll,
                        SiteID,
                        bOnlyTangible,
                        strDealerCode}, this.ProductSearchForProductSetup1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSearchForProductSetup1Completed when a subscriber exists and otherwise
        /// discards the outcome.
        /// </summary>
        private void OnProductSearchForProductSetup1OperationCompleted(object arg) {
            if ((this.ProductSearchForProductSetup1Completed != null)) {
                // Unpacks the generic completion arguments that the base class passed through the
                // callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // An error or a cancellation is not thrown here. It travels inside the event
                // arguments, and the handler must inspect it.
                this.ProductSearchForProductSetup1Completed(this, new ProductSearchForProductSetup1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="ProductSynchronisingSearch1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSynchronisingSearch", RequestElementName="ProductSynchronisingSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSynchronisingSearchResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSynchronisingSearchResult")]
        public System.Data.DataSet ProductSynchronisingSearch(string sName, string sProductCode, string sSupplierIDList, int iProductClassID, int iProductTypeID, int iManufacturerID, bool bActiveOnly, System.DateTime ModifiedDate, string SearchingDealerCode, string strDealerCode) {
            // Despite the C# name, the wire action and request element are
            // ProductSynchronisingSearch. The local name "ProductSynchronisingSearch1" comes from
            // this method's MessageName and keeps it distinct from the eleven-argument
            // asynchronous operation. Here name and product code go out as separate values, sName
            // first and then sProductCode.
            object[] results = this.Invoke("ProductSynchronisingSearch1", new object[] {
                        sName,
                        sProductCode,
                        sSupplierIDList,
                        iProductClassID,
                        iProductTypeID,
                        iManufacturerID,
                        bActiveOnly,
                        ModifiedDate,
                        SearchingDealerCode,
                        strDealerCode});
            // Returns the DataSet deserialized from the ProductSynchronisingSearchResult element,
            // the first entry of results.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSynchronisingSearch1Async(string sName, string sProductCode, string sSupplierIDList, int iProductClassID, int iProductTypeID, int iManufacturerID, bool bActiveOnly, System.DateTime ModifiedDate, string SearchingDealerCode, string strDealerCode) {
            // Forwards the ten search arguments unchanged, with a null userState.
            this.ProductSynchronisingSearch1Async(sName, sProductCode, sSupplierIDList, iProductClassID, iProductTypeID, iManufacturerID, bActiveOnly, ModifiedDate, SearchingDealerCode, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSynchronisingSearch1Async(string sName, string sProductCode, string sSupplierIDList, int iProductClassID, int iProductTypeID, int iManufacturerID, bool bActiveOnly, System.DateTime ModifiedDate, string SearchingDealerCode, string strDealerCode, object userState) {
            // The first asynchronous call of this operation creates the callback, and later calls
            // reuse it.
            if ((this.ProductSynchronisingSearch1OperationCompleted == null)) {
                // Points at OnProductSynchronisingSearch1OperationCompleted rather than at the
                // eleven-argument search's handler, so each operation raises its own event.
                this.ProductSynchronisingSearch1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSynchronisingSearch1OperationCompleted);
            }
            // The ten values must stay in the order of the blocking ProductSynchronisingSearch
            // signature, because "ProductSynchronisingSearch1" resolves to that method for
            // serialization. If two values are swapped, each is sent under the other's element.
            this.InvokeAsync("ProductSynchronisingSearch1", new object[] {
                        sName,
                        sProductCode,
                        sSupplierIDList,
                        iProductClassID,
                        iProductTypeID,
                        iManufacturerID,
                        bActiveOnly,
                        ModifiedDate,
                        SearchingDealerCode,
                        strDealerCode}, this.ProductSynchronisingSearch1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for ProductSynchronisingSearch1Async completions, invoked once per finished
        /// request.
        /// </summary>
        private void OnProductSynchronisingSearch1OperationCompleted(object arg) {
            // When nothing subscribes, the response is discarded and no exception surfaces.
            if ((this.ProductSynchronisingSearch1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Uses ProductSynchronisingSearch1CompletedEventArgs, a type separate from the one
                // raised by the eleven-argument search.
                this.ProductSynchronisingSearch1Completed(this, new ProductSynchronisingSearch1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSynchronisingSearchForService", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSynchronisingSearchForService(string ProductIDs, string dealerCode, System.DateTime mDate, string strDealerCode) {
            // Carries no WebMethodAttribute, so the local operation name is the method name
            // itself. The request sends four values, with ProductIDs as one string and mDate
            // serialized as an XML dateTime.
            object[] results = this.Invoke("ProductSynchronisingSearchForService", new object[] {
                        ProductIDs,
                        dealerCode,
                        mDate,
                        strDealerCode});
            // The first entry of results is the returned DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSynchronisingSearchForServiceAsync(string ProductIDs, string dealerCode, System.DateTime mDate, string strDealerCode) {
            // Forwards the four arguments and passes null as userState.
            this.ProductSynchronisingSearchForServiceAsync(ProductIDs, dealerCode, mDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSynchronisingSearchForServiceAsync(string ProductIDs, string dealerCode, System.DateTime mDate, string strDealerCode, object userState) {
            // Builds the callback on first use only, so repeated calls share one delegate.
            if ((this.ProductSynchronisingSearchForServiceOperationCompleted == null)) {
                // Binds the handler that raises ProductSynchronisingSearchForServiceCompleted.
                this.ProductSynchronisingSearchForServiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSynchronisingSearchForServiceOperationCompleted);
            }
            // Sends the four values in the same order as the blocking
            // ProductSynchronisingSearchForService, since the shared name selects that signature
            // for serialization.
            this.InvokeAsync("ProductSynchronisingSearchForService", new object[] {
                        ProductIDs,
                        dealerCode,
                        mDate,
                        strDealerCode}, this.ProductSynchronisingSearchForServiceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ProductSynchronisingSearchForServiceAsync.
        /// </summary>
        private void OnProductSynchronisingSearchForServiceOperationCompleted(object arg) {
            // The outcome is dropped when no handler is attached.
            if ((this.ProductSynchronisingSearchForServiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through for the subscriber to check before it
                // reads any result.
                this.ProductSynchronisingSearchForServiceCompleted(this, new ProductSynchronisingSearchForServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchRetail(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Sends the seventeen retail search values in declared order. bActive is an int here,
            // not a bool, so it goes out as an integer. Positions matter: ProductSearchRetailByte
            // sends the same seventeen values in the same slots, while ProductSearchRetail2
            // inserts iProductTypeID as the ninth value.
            object[] results = this.Invoke("ProductSearchRetail", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode});
            // Casts the first result entry to a DataSet; a different type there would throw
            // InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchRetailAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Forwards all seventeen arguments with a null userState.
            this.ProductSearchRetailAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchRetailAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode, object userState) {
            // Creates the retail search callback the first time this overload runs.
            if ((this.ProductSearchRetailOperationCompleted == null)) {
                // Binds OnProductSearchRetailOperationCompleted, which raises
                // ProductSearchRetailCompleted.
                this.ProductSearchRetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchRetailOperationCompleted);
            }
            // The argument order mirrors the blocking ProductSearchRetail exactly, because
            // "ProductSearchRetail" resolves to that method's parameter list.
            this.InvokeAsync("ProductSearchRetail", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode}, this.ProductSearchRetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished ProductSearchRetailAsync request.
        /// </summary>
        private void OnProductSearchRetailOperationCompleted(object arg) {
            // Without a subscriber, the result and any error are discarded.
            if ((this.ProductSearchRetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome in ProductSearchRetailCompletedEventArgs, with the proxy as
                // sender.
                this.ProductSearchRetailCompleted(this, new ProductSearchRetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchRetail2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchRetail2(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, int iProductTypeID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Same request as ProductSearchRetail, plus iProductTypeID right after
            // iProductCategoryID, for eighteen values in all. For example, sBarcode moves from the
            // ninth position to the tenth, and strDealerCode from the seventeenth to the
            // eighteenth.
            object[] results = this.Invoke("ProductSearchRetail2", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        iProductTypeID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode});
            // Returns the DataSet from the first result entry.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchRetail2Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, int iProductTypeID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Forwards all eighteen arguments with a null userState.
            this.ProductSearchRetail2Async(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, iProductTypeID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchRetail2Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, int iProductTypeID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode, object userState) {
            // Lazily creates the ProductSearchRetail2 callback.
            if ((this.ProductSearchRetail2OperationCompleted == null)) {
                // Binds the handler that raises ProductSearchRetail2Completed.
                this.ProductSearchRetail2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchRetail2OperationCompleted);
            }
            // Keeps iProductTypeID in ninth place to match the blocking ProductSearchRetail2
            // signature that this name resolves to.
            this.InvokeAsync("ProductSearchRetail2", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        iProductTypeID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode}, this.ProductSearchRetail2OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ProductSearchRetail2Async.
        /// </summary>
        private void OnProductSearchRetail2OperationCompleted(object arg) {
            // No event is raised and nothing is thrown when there is no subscriber.
            if ((this.ProductSearchRetail2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes results, error, cancellation flag and user state to
                // ProductSearchRetail2CompletedEventArgs.
                this.ProductSearchRetail2Completed(this, new ProductSearchRetail2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchRetailByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProductSearchRetailByte(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Same seventeen values and order as ProductSearchRetail. The response element is
            // declared base64Binary, though, so XmlSerializer decodes it into a byte array instead
            // of building a DataSet.
            object[] results = this.Invoke("ProductSearchRetailByte", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode});
            // Returns the decoded bytes as received; this method does not interpret them.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchRetailByteAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Forwards the seventeen arguments with a null userState.
            this.ProductSearchRetailByteAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchRetailByteAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode, object userState) {
            // Creates the byte search callback on the first asynchronous call.
            if ((this.ProductSearchRetailByteOperationCompleted == null)) {
                // Binds OnProductSearchRetailByteOperationCompleted.
                this.ProductSearchRetailByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchRetailByteOperationCompleted);
            }
            // Uses the same name and order as the blocking ProductSearchRetailByte, so the
            // asynchronous result is decoded the same way.
            this.InvokeAsync("ProductSearchRetailByte", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode}, this.ProductSearchRetailByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for ProductSearchRetailByteAsync completions.
        /// </summary>
        private void OnProductSearchRetailByteOperationCompleted(object arg) {
            // The decoded bytes are discarded if no handler is attached.
            if ((this.ProductSearchRetailByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the raw results array to ProductSearchRetailByteCompletedEventArgs, which
                // takes care of reading the byte result.
                this.ProductSearchRetailByteCompleted(this, new ProductSearchRetailByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchRetailByte2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProductSearchRetailByte2(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, int iProductTypeID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Byte-returning counterpart of ProductSearchRetail2: eighteen values with
            // iProductTypeID ninth, and a response decoded from base64.
            object[] results = this.Invoke("ProductSearchRetailByte2", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        iProductTypeID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode});
            // Casts the first result entry to a byte array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchRetailByte2Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, int iProductTypeID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode) {
            // Forwards all eighteen arguments with a null userState.
            this.ProductSearchRetailByte2Async(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, iProductTypeID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchRetailByte2Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, int iProductTypeID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, string strDealerCode, object userState) {
            // Builds this operation's callback once and keeps it in the field.
            if ((this.ProductSearchRetailByte2OperationCompleted == null)) {
                // Binds the handler that raises ProductSearchRetailByte2Completed.
                this.ProductSearchRetailByte2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchRetailByte2OperationCompleted);
            }
            // The order must match the blocking ProductSearchRetailByte2, whose signature this
            // name selects for serialization.
            this.InvokeAsync("ProductSearchRetailByte2", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        iProductTypeID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        strDealerCode}, this.ProductSearchRetailByte2OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ProductSearchRetailByte2Async.
        /// </summary>
        private void OnProductSearchRetailByte2OperationCompleted(object arg) {
            // Skips raising the event when it has no subscribers.
            if ((this.ProductSearchRetailByte2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and cancellation arrive in the event arguments, not as exceptions.
                this.ProductSearchRetailByte2Completed(this, new ProductSearchRetailByte2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelForNetDelaers", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProductSearchChannelForNetDelaers(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            // The largest request in this class, with thirty-seven values. The first sixteen match
            // ProductSearchRetail slot for slot. The rest add search type, channel, stock site,
            // connection, network, pricing, customer, trackable number and date filters, and end
            // with DealerCode. Both the string sManufacturer and the int ManufacturerID are sent.
            object[] results = this.Invoke("ProductSearchChannelForNetDelaers", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        SearchType,
                        ChannelID,
                        StockSiteID,
                        ConnectionDuration,
                        ManufacturerID,
                        NetworkID,
                        ServiceProviderID,
                        ProductID,
                        PriceTypeID,
                        ConnectionDefinitionID,
                        IsSharerTariff,
                        TariffType,
                        CustomerID,
                        TrackableNumber,
                        BusinessTypeID,
                        SaleDate,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode});
            // Returns the base64-decoded response bytes from the first result entry without
            // interpreting them.
            return ((byte[])(results[0]));
        }
    }
}
