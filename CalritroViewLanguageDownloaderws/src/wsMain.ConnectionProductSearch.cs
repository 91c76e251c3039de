/*
 * Client-side SOAP calls that send product searches, connection-product searches and
 * fulfillment-site product listings to the remote wsMain service, and return either raw bytes or
 * DataSets. Each operation has three parts. A blocking method packs its parameters, in declaration
 * order, into an object array for Invoke and casts the first entry of the reply. A pair of async
 * methods forwards to an overload that lazily caches a SendOrPostCallback field and calls
 * InvokeAsync. A private On...OperationCompleted handler then unwraps InvokeCompletedEventArgs and
 * raises the matching public event. The operation name string passed to Invoke or InvokeAsync must
 * agree with the attributes and name of the synchronous method it belongs to.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Cached completion delegate for the ProductSearchChannelByte2 async call. It stays null
        /// until the first call to the full ProductSearchChannelByte2Async overload creates it, and
        /// that same delegate is then handed to every later InvokeAsync for this operation.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelByte2OperationCompleted;
        
        /// <summary>
        /// Lazily built callback for ProductSearchChannelByConnectionTypeByte. It routes each
        /// finished async request to OnProductSearchChannelByConnectionTypeByteOperationCompleted,
        /// so results come out on the typed event instead of the untyped framework callback.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelByConnectionTypeByteOperationCompleted;
        
        /// <summary>
        /// Callback cache for ListProductsInFulfillemtSite. Its target turns the generic completion
        /// record into the typed ListProductsInFulfillemtSiteCompleted event.
        /// </summary>
        private System.Threading.SendOrPostCallback ListProductsInFulfillemtSiteOperationCompleted;
        
        /// <summary>
        /// Callback cache for ProductSupplierSearchAlt. It is created on first use by the overload
        /// that takes userState and is reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSupplierSearchAltOperationCompleted;
        
        /// <summary>
        /// Callback cache for ConnectionProductSearch. It is kept per operation so that each async
        /// result is raised on the event belonging to that operation.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionProductSearchOperationCompleted;
        
        /// <summary>
        /// Callback cache for ConnectionProductSearchByConnectionType. It is filled on the first
        /// async request and never reset here.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionProductSearchByConnectionTypeOperationCompleted;
        
        /// <summary>
        /// Callback cache for ProductSearchSale. It follows the same null-until-first-use rule as
        /// the other fields above.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchSaleOperationCompleted;
        
        /// <summary>
        /// Callback cache for ProductSearchByBarcode. The full ProductSearchByBarcodeAsync overload
        /// fills it before starting a request.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchByBarcodeOperationCompleted;
        
        /// <remarks/>
        public event ProductSearchChannelByte2CompletedEventHandler ProductSearchChannelByte2Completed;
        
        /// <remarks/>
        public event ProductSearchChannelByConnectionTypeByteCompletedEventHandler ProductSearchChannelByConnectionTypeByteCompleted;
        
        /// <remarks/>
        public event ListProductsInFulfillemtSiteCompletedEventHandler ListProductsInFulfillemtSiteCompleted;
        
        /// <remarks/>
        public event ProductSupplierSearchAltCompletedEventHandler ProductSupplierSearchAltCompleted;
        
        /// <remarks/>
        public event ConnectionProductSearchCompletedEventHandler ConnectionProductSearchCompleted;
        
        /// <remarks/>
        public event ConnectionProductSearchByConnectionTypeCompletedEventHandler ConnectionProductSearchByConnectionTypeCompleted;
        
        /// <remarks/>
        public event ProductSearchSaleCompletedEventHandler ProductSearchSaleCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelByteWithFulfillmentSiteID" +
            "", RequestElementName="ProductSearchChannelByteWithFulfillmentSiteID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchChannelByteWithFulfillmentSiteIDResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchChannelByteWithFulfillmentSiteIDResult", DataType="base64Binary")]
        [System.Web.Services.WebMethodAttribute(MessageName="ProductSearchChannelByte2")]
        public byte[] ProductSearchChannelByte(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID
                , int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            // Blocking call. Invoke serializes the 37 values as child elements of the
            // ProductSearchChannelByteWithFulfillmentSiteID wrapper, posts them with the SOAP
            // action from the attribute and waits for the reply. The name passed here is
            // ProductSearchChannelByte2, which matches the MessageName in the WebMethodAttribute
            // and not the C# method name, so renaming either one alone breaks the lookup. Values
            // are matched to parameters by position, so the array must follow the parameter list
            // exactly. A SOAP fault from the service comes out of Invoke as an exception.
            object[] results = this.Invoke("ProductSearchChannelByte2", new object[] {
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
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode});
            // The ProductSearchChannelByteWithFulfillmentSiteIDResult element is declared as
            // base64Binary, so the serializer has already decoded it and results[0] holds plain
            // bytes. A null entry passes through the cast as null, so callers must allow for that
            // as well as for an empty array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchChannelByte2Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            // Convenience overload. It forwards every argument unchanged and supplies null as
            // userState, so the completion arguments carry null back. Concurrent requests started
            // this way cannot be told apart by their state object.
            this.ProductSearchChannelByte2Async(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, FulfillmentSiteID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchChannelByte2Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, object userState) {
            // The callback is created once and then reused. This guard keeps a new delegate from
            // being allocated on every async call for this operation.
            if ((this.ProductSearchChannelByte2OperationCompleted == null)) {
                // The delegate points at OnProductSearchChannelByte2OperationCompleted, which the
                // framework calls when the request ends, whether it succeeded, failed or was
                // cancelled.
                this.ProductSearchChannelByte2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelByte2OperationCompleted);
            }
            // Starts the request without blocking. It sends the same 37 values in the same order
            // as the synchronous call, together with the cached callback and userState. userState
            // is handed back unchanged in the completion arguments and can be given to CancelAsync
            // to stop this particular call. The completion is posted through the synchronization
            // context captured when InvokeAsync starts, so a call begun on a UI thread completes
            // on that thread.
            this.InvokeAsync("ProductSearchChannelByte2", new object[] {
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
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode}, this.ProductSearchChannelByte2OperationCompleted, userState);
        }
        
        /// <summary>
        /// Bridge between the framework's untyped callback and the public typed event. It runs once
        /// for each finished async request of this operation.
        /// </summary>
        private void OnProductSearchChannelByte2OperationCompleted(object arg) {
            // When nothing is subscribed, the result is dropped silently, including any error.
            // Handlers must therefore be attached before the call starts for the outcome to be
            // seen.
            if ((this.ProductSearchChannelByte2Completed != null)) {
                // The argument built by InvokeAsync is an InvokeCompletedEventArgs carrying the
                // result array, any exception, the cancel flag and the caller's user state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is the same object array that Invoke would return, with the byte array
                // at index 0. The typed args wrap it together with Error and Cancelled, so a
                // handler needs to check those two before reading the result.
                this.ProductSearchChannelByte2Completed(this, new ProductSearchChannelByte2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelByConnectionTypeByte" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProductSearchChannelByConnectionTypeByte(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID) {
            // Sends the same 37 values as ProductSearchChannelByte, with ConnectionTypeID added as
            // the 38th. The attribute gives no RequestElementName, so the wrapper element takes
            // the method's own name. That is why the C# name and the string passed to Invoke are
            // both ProductSearchChannelByConnectionTypeByte and must stay equal.
            object[] results = this.Invoke("ProductSearchChannelByConnectionTypeByte", new object[] {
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
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode,
                        ConnectionTypeID});
            // The result element takes its default name from the method and is marked
            // base64Binary. The bytes therefore arrive already decoded, and the only step left is
            // the cast, which lets null through unchanged.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchChannelByConnectionTypeByteAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID) {
            // Forwards with a null userState. All 38 values pass straight through, with
            // ConnectionTypeID last.
            this.ProductSearchChannelByConnectionTypeByteAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, FulfillmentSiteID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, ConnectionTypeID, null);
        }
        
        /// <remarks/>
        public void ProductSearchChannelByConnectionTypeByteAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, object userState) {
            // One-time creation of the callback, using the same guard as the other async entry
            // points.
            if ((this.ProductSearchChannelByConnectionTypeByteOperationCompleted == null)) {
                // Binds completion of this operation to
                // OnProductSearchChannelByConnectionTypeByteOperationCompleted.
                this.ProductSearchChannelByConnectionTypeByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelByConnectionTypeByteOperationCompleted);
            }
            // The array must follow the synchronous method's parameter order, because InvokeAsync
            // serializes it against that method's description. Dropping or reordering one entry
            // shifts every later value into the wrong element, and since many of them are ints the
            // compiler will not notice.
            this.InvokeAsync("ProductSearchChannelByConnectionTypeByte", new object[] {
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
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode,
                        ConnectionTypeID}, this.ProductSearchChannelByConnectionTypeByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the async request finishes and republishes the outcome on
        /// ProductSearchChannelByConnectionTypeByteCompleted.
        /// </summary>
        private void OnProductSearchChannelByConnectionTypeByteOperationCompleted(object arg) {
            // With no subscriber, nobody receives the bytes or the exception.
            if ((this.ProductSearchChannelByConnectionTypeByteCompleted != null)) {
                // Unwraps the framework's completion record to reach the results, error, cancel
                // flag and user state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the raw result array, so the byte array sits at index 0,
                // just as it does in the synchronous path.
                this.ProductSearchChannelByConnectionTypeByteCompleted(this, new ProductSearchChannelByConnectionTypeByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductsInFulfillemtSite", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductsInFulfillemtSite(int FulfillmentSiteID, string DealerCode) {
            // Sends only two values: the fulfillment site identifier and the dealer code. The
            // string must match the operation named in the SOAP action character for character,
            // spelling included, because both identify the same service operation.
            object[] results = this.Invoke("ListProductsInFulfillemtSite", new object[] {
                        FulfillmentSiteID,
                        DealerCode});
            // The DataSet is rebuilt from the schema and rows the response carries. A null result
            // comes back as null rather than as an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListProductsInFulfillemtSiteAsync(int FulfillmentSiteID, string DealerCode) {
            // Same request, with null as userState.
            this.ListProductsInFulfillemtSiteAsync(FulfillmentSiteID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ListProductsInFulfillemtSiteAsync(int FulfillmentSiteID, string DealerCode, object userState) {
            // Builds the callback only on the first async request for this operation.
            if ((this.ListProductsInFulfillemtSiteOperationCompleted == null)) {
                // Ties completion to OnListProductsInFulfillemtSiteOperationCompleted.
                this.ListProductsInFulfillemtSiteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductsInFulfillemtSiteOperationCompleted);
            }
            // Non-blocking form of the same two-value request. The DataSet arrives later through
            // ListProductsInFulfillemtSiteCompleted instead of as a return value.
            this.InvokeAsync("ListProductsInFulfillemtSite", new object[] {
                        FulfillmentSiteID,
                        DealerCode}, this.ListProductsInFulfillemtSiteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts a finished request into the ListProductsInFulfillemtSiteCompleted event.
        /// </summary>
        private void OnListProductsInFulfillemtSiteOperationCompleted(object arg) {
            // Without a handler the DataSet, or the exception, is discarded.
            if ((this.ListProductsInFulfillemtSiteCompleted != null)) {
                // Casts the framework's argument to reach Results, Error, Cancelled and UserState.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the whole result array on, so the DataSet stays at index 0 for the typed
                // args to expose.
                this.ListProductsInFulfillemtSiteCompleted(this, new ListProductsInFulfillemtSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSupplierSearchAlt", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSupplierSearchAlt(int ProductID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string ProductName, string strDealerCode, string SupplierProductCode, string SiteID) {
            // Sends nine values in declaration order. SiteID goes out as a string while the other
            // identifiers go as integers and Active goes as a boolean, each written with its own
            // XML schema type.
            object[] results = this.Invoke("ProductSupplierSearchAlt", new object[] {
                        ProductID,
                        SupplierID,
                        DepartmentID,
                        ProductCategoryID,
                        Active,
                        ProductName,
                        strDealerCode,
                        SupplierProductCode,
                        SiteID});
            // The first entry of the reply is the DataSet returned by the service. A null entry
            // casts to null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSupplierSearchAltAsync(int ProductID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string ProductName, string strDealerCode, string SupplierProductCode, string SiteID) {
            // Convenience form that passes null as userState.
            this.ProductSupplierSearchAltAsync(ProductID, SupplierID, DepartmentID, ProductCategoryID, Active, ProductName, strDealerCode, SupplierProductCode, SiteID, null);
        }
        
        /// <remarks/>
        public void ProductSupplierSearchAltAsync(int ProductID, int SupplierID, int DepartmentID, int ProductCategoryID, bool Active, string ProductName, string strDealerCode, string SupplierProductCode, string SiteID, object userState) {
            // Lazy, one-time creation of the completion callback.
            if ((this.ProductSupplierSearchAltOperationCompleted == null)) {
                // Completion goes to OnProductSupplierSearchAltOperationCompleted.
                this.ProductSupplierSearchAltOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSupplierSearchAltOperationCompleted);
            }
            // Sends the same nine values in the same order as ProductSupplierSearchAlt.
            // ProductName, strDealerCode, SupplierProductCode and SiteID are all strings, so
            // swapping any two of them would compile without complaint.
            this.InvokeAsync("ProductSupplierSearchAlt", new object[] {
                        ProductID,
                        SupplierID,
                        DepartmentID,
                        ProductCategoryID,
                        Active,
                        ProductName,
                        strDealerCode,
                        SupplierProductCode,
                        SiteID}, this.ProductSupplierSearchAltOperationCompleted, userState);
        }
        
        /// <summary>
        /// Republishes the outcome of ProductSupplierSearchAlt on its typed event.
        /// </summary>
        private void OnProductSupplierSearchAltOperationCompleted(object arg) {
            // If nothing is subscribed, the outcome is lost.
            if ((this.ProductSupplierSearchAltCompleted != null)) {
                // Casts to the framework's completion record.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The result array, error, cancel flag and state are copied into the typed args in
                // that order.
                this.ProductSupplierSearchAltCompleted(this, new ProductSupplierSearchAltCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionProductSearch(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId) {
            // Sends twelve values. Duration is sent as text, iisActive as a boolean and
            // productCategoryId last. This order must stay in step with
            // ConnectionProductSearchAsync.
            object[] results = this.Invoke("ConnectionProductSearch", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        iShowTariff,
                        iNetworkID,
                        iServiceProviderID,
                        strDealerCode,
                        iisActive,
                        ProductName,
                        ProductCode,
                        Duration,
                        productCategoryId});
            // Returns the DataSet at index 0 of the reply, or null when the service sends none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionProductSearchAsync(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId) {
            // Forwards with a null userState.
            this.ConnectionProductSearchAsync(iCountryID, iSiteID, iProductID, iShowTariff, iNetworkID, iServiceProviderID, strDealerCode, iisActive, ProductName, ProductCode, Duration, productCategoryId, null);
        }
        
        /// <remarks/>
        public void ConnectionProductSearchAsync(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, object userState) {
            // Creates the callback once and reuses it for later requests.
            if ((this.ConnectionProductSearchOperationCompleted == null)) {
                // Completion goes to OnConnectionProductSearchOperationCompleted.
                this.ConnectionProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionProductSearchOperationCompleted);
            }
            // Asynchronous form of the same twelve-value request. The result comes back through
            // ConnectionProductSearchCompleted on the synchronization context captured here.
            this.InvokeAsync("ConnectionProductSearch", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        iShowTariff,
                        iNetworkID,
                        iServiceProviderID,
                        strDealerCode,
                        iisActive,
                        ProductName,
                        ProductCode,
                        Duration,
                        productCategoryId}, this.ConnectionProductSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionProductSearchCompleted once the async request ends.
        /// </summary>
        private void OnConnectionProductSearchOperationCompleted(object arg) {
            // A missing handler means the outcome is not delivered anywhere.
            if ((this.ConnectionProductSearchCompleted != null)) {
                // Unwraps the framework's completion record.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the full result array, with the DataSet at index 0.
                this.ConnectionProductSearchCompleted(this, new ConnectionProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionProductSearchByConnectionType" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionProductSearchByConnectionType(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, int ConnectionTypeID) {
            // Sends the same twelve values as ConnectionProductSearch, with ConnectionTypeID added
            // as the thirteenth. These are two separate service operations, so the string here
            // must name this operation and not the shorter one.
            object[] results = this.Invoke("ConnectionProductSearchByConnectionType", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        iShowTariff,
                        iNetworkID,
                        iServiceProviderID,
                        strDealerCode,
                        iisActive,
                        ProductName,
                        ProductCode,
                        Duration,
                        productCategoryId,
                        ConnectionTypeID});
            // Returns the DataSet the service sent, or null when there is none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionProductSearchByConnectionTypeAsync(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, int ConnectionTypeID) {
            // Forwards all thirteen values and a null userState.
            this.ConnectionProductSearchByConnectionTypeAsync(iCountryID, iSiteID, iProductID, iShowTariff, iNetworkID, iServiceProviderID, strDealerCode, iisActive, ProductName, ProductCode, Duration, productCategoryId, ConnectionTypeID, null);
        }
        
        /// <remarks/>
        public void ConnectionProductSearchByConnectionTypeAsync(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, int ConnectionTypeID, object userState) {
            // Builds the callback only when it is still null.
            if ((this.ConnectionProductSearchByConnectionTypeOperationCompleted == null)) {
                // Completion goes to OnConnectionProductSearchByConnectionTypeOperationCompleted.
                this.ConnectionProductSearchByConnectionTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionProductSearchByConnectionTypeOperationCompleted);
            }
            // Sends the thirteen values in the synchronous order, with ConnectionTypeID last.
            this.InvokeAsync("ConnectionProductSearchByConnectionType", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        iShowTariff,
                        iNetworkID,
                        iServiceProviderID,
                        strDealerCode,
                        iisActive,
                        ProductName,
                        ProductCode,
                        Duration,
                        productCategoryId,
                        ConnectionTypeID}, this.ConnectionProductSearchByConnectionTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionProductSearchByConnectionTypeCompleted for each finished request.
        /// </summary>
        private void OnConnectionProductSearchByConnectionTypeOperationCompleted(object arg) {
            // Unsubscribed results are dropped.
            if ((this.ConnectionProductSearchByConnectionTypeCompleted != null)) {
                // Casts to the framework's completion record.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed args from the raw results, error, cancel flag and state.
                this.ConnectionProductSearchByConnectionTypeCompleted(this, new ConnectionProductSearchByConnectionTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchSale(string sProductCode, string sBarcode, int iCountryID, int iSiteID, string strDealerCode) {
            // Sends five values with the product code before the barcode. Both are strings, so
            // passing them in swapped order would compile and silently search on the wrong field.
            object[] results = this.Invoke("ProductSearchSale", new object[] {
                        sProductCode,
                        sBarcode,
                        iCountryID,
                        iSiteID,
                        strDealerCode});
            // Returns the DataSet at index 0, or null when the service returns none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchSaleAsync(string sProductCode, string sBarcode, int iCountryID, int iSiteID, string strDealerCode) {
            // Forwards with null as userState.
            this.ProductSearchSaleAsync(sProductCode, sBarcode, iCountryID, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchSaleAsync(string sProductCode, string sBarcode, int iCountryID, int iSiteID, string strDealerCode, object userState) {
            // One-time creation of the completion callback.
            if ((this.ProductSearchSaleOperationCompleted == null)) {
                // Completion goes to OnProductSearchSaleOperationCompleted.
                this.ProductSearchSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchSaleOperationCompleted);
            }
            // Sends the same five values in the same order as the blocking call.
            this.InvokeAsync("ProductSearchSale", new object[] {
                        sProductCode,
                        sBarcode,
                        iCountryID,
                        iSiteID,
                        strDealerCode}, this.ProductSearchSaleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSearchSaleCompleted when the async request ends.
        /// </summary>
        private void OnProductSearchSaleOperationCompleted(object arg) {
            // Without a subscriber, neither the DataSet nor the error is seen.
            if ((this.ProductSearchSaleCompleted != null)) {
                // Unwraps the framework's completion record.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw results, error, cancel flag and user state in the typed args.
                this.ProductSearchSaleCompleted(this, new ProductSearchSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchByBarcode", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchByBarcode(string sBarcode, int iCountryID, int iSiteID, string strDealerCode) {
            // Sends four values. The barcode comes first here, whereas ProductSearchSale puts it
            // after the product code, so the two argument lists cannot be swapped for each other.
            object[] results = this.Invoke("ProductSearchByBarcode", new object[] {
                        sBarcode,
                        iCountryID,
                        iSiteID,
                        strDealerCode});
            // Returns the DataSet at index 0 of the reply, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchByBarcodeAsync(string sBarcode, int iCountryID, int iSiteID, string strDealerCode) {
            // Forwards with a null userState.
            this.ProductSearchByBarcodeAsync(sBarcode, iCountryID, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchByBarcodeAsync(string sBarcode, int iCountryID, int iSiteID, string strDealerCode, object userState) {
            // Creates the callback only on the first async request for this operation.
            if ((this.ProductSearchByBarcodeOperationCompleted == null)) {
                // Completion is bound to OnProductSearchByBarcodeOperationCompleted.
                this.ProductSearchByBarcodeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchByBarcodeOperationCompleted);
            }
            // Starts the four-value request without blocking. userState comes back unchanged in
            // the completion arguments and can be used with CancelAsync to stop this call.
            this.InvokeAsync("ProductSearchByBarcode", new object[] {
                        sBarcode,
                        iCountryID,
                        iSiteID,
                        strDealerCode}, this.ProductSearchByBarcodeOperationCompleted, userState);
        }
    }
}
