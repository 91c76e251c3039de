/*
 * Calls product-search operations of the wsMain SOAP service, each returning its result as a
 * base64 element decoded into a byte array, in blocking and event-based asynchronous forms. A
 * blocking method packs its arguments into an object array in signature order, hands it to Invoke
 * under the operation's message name, and casts the single result entry to byte[]. An async pair
 * forwards a null userState to an overload that creates a SendOrPostCallback bound to a private
 * On...OperationCompleted method the first time it is needed, then starts InvokeAsync. When the
 * reply arrives, that method wraps the InvokeCompletedEventArgs values in an operation-specific
 * event-args object and calls the matching handler delegate field, if one is set. The only state
 * is one callback field and one handler field per asynchronous operation, four of each, and
 * warning CS1591 about missing XML documentation on public members is switched off for this code
 * and restored at the end.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion callback for ProductSearchChannelByConnectionType async calls; it stays null
        /// until the userState overload first runs, then that one delegate is reused for every
        /// later call on this proxy instance.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelByConnectionTypeOperationCompleted;
        
        /// <summary>
        /// Completion callback for ProductSearchWithFCColumn1 async calls, created on first use by
        /// the userState overload and reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchWithFCColumn1OperationCompleted;
        
        /// <summary>
        /// Completion callback for ProductSearchChannelForNetDelaers1 async calls, created on first
        /// use by the userState overload and reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelForNetDelaers1OperationCompleted;
        
        /// <summary>
        /// Completion callback for ProductSearchChannelByte1 async calls, created on first use by
        /// the userState overload and reused afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelByte1OperationCompleted;
        
        /// <summary>
        /// Handler that receives the outcome of ProductSearchChannelByConnectionType async calls;
        /// while it is null the completion method does nothing, so the results and any error of a
        /// finished call are silently dropped.
        /// </summary>
        private ProductSearchChannelByConnectionTypeCompletedEventHandler productSearchChannelByConnectionTypeCompleted;
        
        /// <summary>
        /// Handler for finished ProductSearchWithFCColumn1 async calls; when null, their results
        /// and errors are discarded.
        /// </summary>
        private ProductSearchWithFCColumn1CompletedEventHandler productSearchWithFCColumn1Completed;
        
        /// <summary>
        /// Handler for finished ProductSearchChannelForNetDelaers1 async calls; when null, their
        /// results and errors are discarded.
        /// </summary>
        private ProductSearchChannelForNetDelaers1CompletedEventHandler productSearchChannelForNetDelaers1Completed;
        
        /// <summary>
        /// Handler for finished ProductSearchChannelByte1 async calls; when null, their results and
        /// errors are discarded.
        /// </summary>
        private ProductSearchChannelByte1CompletedEventHandler productSearchChannelByte1Completed;
        
        /// <summary>
        /// Shorthand that starts the call with a null userState; all 38 search arguments pass
        /// through unchanged and in the same order.
        /// </summary>
        public void ProductSearchChannelByConnectionTypeAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID) {
            this.ProductSearchChannelByConnectionTypeAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, FulfillmentSiteID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, ConnectionTypeID, null);
        }
        
        /// <summary>
        /// Starts the operation without blocking and returns once the request is queued; the
        /// outcome arrives later through OnProductSearchChannelByConnectionTypeOperationCompleted.
        /// userState comes back in the completion args so a caller with several calls in flight can
        /// tell them apart, and it is the key the base class's CancelAsync uses to pick a call.
        /// </summary>
        public void ProductSearchChannelByConnectionTypeAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, object userState) {
            // Build the callback only once, so repeated calls share one delegate instead of
            // allocating a new one each time.
            if ((this.ProductSearchChannelByConnectionTypeOperationCompleted == null)) {
                this.ProductSearchChannelByConnectionTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelByConnectionTypeOperationCompleted);
            }
            // InvokeAsync uses this name to find the operation's SOAP metadata on the proxy. The
            // values are serialized by position, so the array must follow the operation's
            // parameter order exactly: swapping DateFrom and DateTo here would send each date in
            // the other's element without any error.
            this.InvokeAsync("ProductSearchChannelByConnectionType", new object[] {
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
                        ConnectionTypeID}, this.ProductSearchChannelByConnectionTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when InvokeAsync finishes, posted through the synchronization context that was
        /// current when the call started (for example a UI thread), so the handler may touch
        /// objects owned by that context.
        /// </summary>
        private void OnProductSearchChannelByConnectionTypeOperationCompleted(object arg) {
            // Without a handler the completion is ignored; nothing is queued for later delivery.
            if ((this.productSearchChannelByConnectionTypeCompleted != null)) {
                // SendOrPostCallback is typed on object, so the InvokeCompletedEventArgs that the
                // framework supplies must be cast back here.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are forwarded unchanged. A failed or
                // cancelled call also reaches this point, with Error or Cancelled set instead of
                // usable results.
                this.productSearchChannelByConnectionTypeCompleted(this, new ProductSearchChannelByConnectionTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// The SOAPAction and the request and response wrapper elements use the
        /// ...WithFulfillmentSiteID names, while callers see the C# name ProductSearchWithFCColumn
        /// and Invoke locates the method by its MessageName ProductSearchWithFCColumn1. Editing any
        /// of these strings changes what goes on the wire or breaks that lookup. Literal use with
        /// wrapped parameters makes each argument a child element of the request wrapper, and the
        /// base64Binary return attribute turns the result element into bytes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchWithFCColumnWithFulfillmen" +
            "tSiteID", RequestElementName="ProductSearchWithFCColumnWithFulfillmentSiteID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchWithFCColumnWithFulfillmentSiteIDResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ProductSearchWithFCColumn1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchWithFCColumnWithFulfillmentSiteIDResult", DataType="base64Binary")]
        public byte[] ProductSearchWithFCColumn(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, decimal ExchangeRate, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            // Blocks the calling thread until the response arrives or the request times out; a
            // SOAP fault from the service is thrown as an exception from this call, so nothing is
            // returned then. After BusinessTypeID the order is SaleDate, ExchangeRate,
            // FulfillmentSiteID.
            object[] results = this.Invoke("ProductSearchWithFCColumn1", new object[] {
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
                        ExchangeRate,
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode});
            // The wrapped response carries one result element, so results holds a single entry; a
            // null entry casts to a null array, which callers must allow for.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Shorthand for the asynchronous form with a null userState; the 39 arguments pass
        /// straight through.
        /// </summary>
        public void ProductSearchWithFCColumn1Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, decimal ExchangeRate, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            this.ProductSearchWithFCColumn1Async(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, SaleDate, ExchangeRate, FulfillmentSiteID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, null);
        }
        
        /// <summary>
        /// Takes the same arguments in the same order as ProductSearchWithFCColumn but returns at
        /// once. The response values reach productSearchWithFCColumn1Completed through the Results
        /// array that OnProductSearchWithFCColumn1OperationCompleted passes on.
        /// </summary>
        public void ProductSearchWithFCColumn1Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, decimal ExchangeRate, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, object userState) {
            // Create the completion callback on the first async call only and reuse it afterwards.
            if ((this.ProductSearchWithFCColumn1OperationCompleted == null)) {
                this.ProductSearchWithFCColumn1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchWithFCColumn1OperationCompleted);
            }
            // The message name matches the blocking call's, so both send the same
            // ...WithFulfillmentSiteID request that the attributes on ProductSearchWithFCColumn
            // define.
            this.InvokeAsync("ProductSearchWithFCColumn1", new object[] {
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
                        ExchangeRate,
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode}, this.ProductSearchWithFCColumn1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for ProductSearchWithFCColumn1: casts the framework's args and hands
        /// them on, but only when a handler is set.
        /// </summary>
        private void OnProductSearchWithFCColumn1OperationCompleted(object arg) {
            if ((this.productSearchWithFCColumn1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed on, so the handler sees failures here rather than
                // as a thrown exception.
                this.productSearchWithFCColumn1Completed(this, new ProductSearchWithFCColumn1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Maps ProductSearchChannelForNetDelaers to the
        /// ProductSearchChannelForNetDelaersWithFulfillmentSiteID SOAPAction and wrapper elements
        /// under the message name ProductSearchChannelForNetDelaers1, which is the name Invoke and
        /// InvokeAsync pass.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelForNetDelaersWith" +
            "FulfillmentSiteID", RequestElementName="ProductSearchChannelForNetDelaersWithFulfillmentSiteID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchChannelForNetDelaersWithFulfillmentSiteIDResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ProductSearchChannelForNetDelaers1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchChannelForNetDelaersWithFulfillmentSiteIDResult", DataType="base64Binary")]
        public byte[] ProductSearchChannelForNetDelaers(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, int FulfillmentSiteID, decimal ExchangeRate, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            // In this operation FulfillmentSiteID comes before ExchangeRate, the reverse of
            // ProductSearchWithFCColumn. Because an int converts silently to decimal, a call
            // written for one method still compiles against the other: arguments meant as site 7
            // and rate 1 here would mean rate 7 and site 1 there.
            object[] results = this.Invoke("ProductSearchChannelForNetDelaers1", new object[] {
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
                        FulfillmentSiteID,
                        ExchangeRate,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode});
            // One result element is expected; its base64 content is returned as bytes, and a null
            // entry gives a null array.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Shorthand for the asynchronous form with a null userState; argument order is the same as
        /// the blocking method's, FulfillmentSiteID before ExchangeRate.
        /// </summary>
        public void ProductSearchChannelForNetDelaers1Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, int FulfillmentSiteID, decimal ExchangeRate, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            this.ProductSearchChannelForNetDelaers1Async(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, SaleDate, FulfillmentSiteID, ExchangeRate, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form of ProductSearchChannelForNetDelaers; the response reaches
        /// productSearchChannelForNetDelaers1Completed through
        /// OnProductSearchChannelForNetDelaers1OperationCompleted, together with the supplied
        /// userState.
        /// </summary>
        public void ProductSearchChannelForNetDelaers1Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, System.DateTime SaleDate, int FulfillmentSiteID, decimal ExchangeRate, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, object userState) {
            // Create the callback once on first use; later calls reuse it.
            if ((this.ProductSearchChannelForNetDelaers1OperationCompleted == null)) {
                this.ProductSearchChannelForNetDelaers1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelForNetDelaers1OperationCompleted);
            }
            // Uses the same message name and argument order as the blocking call, so both produce
            // the same request.
            this.InvokeAsync("ProductSearchChannelForNetDelaers1", new object[] {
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
                        FulfillmentSiteID,
                        ExchangeRate,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode}, this.ProductSearchChannelForNetDelaers1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for ProductSearchChannelForNetDelaers1; nothing happens when no handler
        /// is set.
        /// </summary>
        private void OnProductSearchChannelForNetDelaers1OperationCompleted(object arg) {
            if ((this.productSearchChannelForNetDelaers1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the four completion values into the operation-specific args object
                // without inspecting them.
                this.productSearchChannelForNetDelaers1Completed(this, new ProductSearchChannelForNetDelaers1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Here the C# name, SOAPAction and wrapper elements all use ProductSearchChannelByte; only
        /// the message name ProductSearchChannelByte1 differs, and that is the name Invoke and
        /// InvokeAsync use for lookup.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelByte", RequestElementName="ProductSearchChannelByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchChannelByteResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ProductSearchChannelByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchChannelByteResult", DataType="base64Binary")]
        public byte[] ProductSearchChannelByte(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            // Sends 36 arguments. Unlike the other two blocking searches it has no SaleDate,
            // ExchangeRate or FulfillmentSiteID, and IsPurchasedByCustomer directly follows
            // BusinessTypeID.
            object[] results = this.Invoke("ProductSearchChannelByte1", new object[] {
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
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode});
            // Returns the single base64-decoded result entry; a null entry yields a null array.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Shorthand for the asynchronous form with a null userState; the 36 arguments pass through
        /// in order.
        /// </summary>
        public void ProductSearchChannelByte1Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode) {
            this.ProductSearchChannelByte1Async(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form of ProductSearchChannelByte; the response reaches
        /// productSearchChannelByte1Completed through
        /// OnProductSearchChannelByte1OperationCompleted.
        /// </summary>
        public void ProductSearchChannelByte1Async(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, object userState) {
            // Create the callback on the first async call and reuse it for later ones.
            if ((this.ProductSearchChannelByte1OperationCompleted == null)) {
                this.ProductSearchChannelByte1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelByte1OperationCompleted);
            }
            // Same message name and argument order as the blocking ProductSearchChannelByte, so
            // both send an identical request.
            this.InvokeAsync("ProductSearchChannelByte1", new object[] {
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
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode}, this.ProductSearchChannelByte1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for ProductSearchChannelByte1, run through the caller's captured
        /// synchronization context; it has an effect only when a handler is set.
        /// </summary>
        private void OnProductSearchChannelByte1OperationCompleted(object arg) {
            if ((this.productSearchChannelByte1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState go into
                // ProductSearchChannelByte1CompletedEventArgs unchanged, so a failed call is
                // reported here through Error instead of being thrown.
                this.productSearchChannelByte1Completed(this, new ProductSearchChannelByte1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
