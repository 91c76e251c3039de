/*
 * Calls a remote SOAP service for product, price, tariff and attribute data. The results come back
 * as DataSets, or as a byte array for one operation. Every operation follows one pattern: a
 * blocking method passes its arguments to Invoke and casts the first result; an async method
 * caches a SendOrPostCallback on first use and starts InvokeAsync; when that call ends, the base
 * class runs the cached callback, which repackages the outcome into typed event args and raises
 * the operation's Completed event. Each operation-name string must equal the name of the
 * attributed method, and each argument array must follow that method's parameter order, because
 * the base class finds the SOAP metadata by name and serializes arguments by position.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// The base class runs this method once an asynchronous barcode search finishes. It is
        /// normally posted to the synchronization context that was current when InvokeAsync was
        /// called, so a subscriber on a UI thread can update controls without marshalling.
        /// </summary>
        private void OnProductSearchByBarcodeOperationCompleted(object arg) {
            // With no subscriber the outcome is discarded here, including any exception the call
            // produced, so a failed asynchronous call with no handler goes unnoticed.
            if ((this.ProductSearchByBarcodeCompleted != null)) {
                // The base class hands its completion callbacks an InvokeCompletedEventArgs, so
                // this cast holds on that path. Passing any other object would throw
                // InvalidCastException.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are forwarded unchanged. When Error is
                // set or Cancelled is true, subscribers should check those before relying on the
                // result.
                this.ProductSearchByBarcodeCompleted(this, new ProductSearchByBarcodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductListAddOn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductListAddOn(int iProductID, int iSiteID, string strDealerCode) {
            // Invoke finds the SOAP metadata through the string "ProductListAddOn", so that string
            // must keep matching this method's name. The request is wrapped in an element named
            // after the operation, and each parameter name becomes a child element name, so
            // renaming iSiteID or strDealerCode changes what the service receives. The call blocks
            // until the response arrives and throws on a SOAP fault or a transport error.
            object[] results = this.Invoke("ProductListAddOn", new object[] {
                        iProductID,
                        iSiteID,
                        strDealerCode});
            // The operation's single return value sits at index 0. If the response carries no
            // value, the slot is null and the reference cast passes null through instead of
            // throwing, so callers must allow for a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListAddOnAsync(int iProductID, int iSiteID, string strDealerCode) {
            // Forwarding a null userState gives CancelAsync nothing to target this call by. The
            // duplicate-state check also does not apply, so several such calls can be pending at
            // once.
            this.ProductListAddOnAsync(iProductID, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListAddOnAsync(int iProductID, int iSiteID, string strDealerCode, object userState) {
            // The delegate is built only on the first asynchronous call for this operation and
            // then reused from the field, so later calls do not allocate a new callback.
            if ((this.ProductListAddOnOperationCompleted == null)) {
                this.ProductListAddOnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListAddOnOperationCompleted);
            }
            // This returns at once without waiting for the response. A non-null userState must
            // differ from the state of every call still pending on this proxy, or the base class
            // throws ArgumentException. That same object comes back in the completed event and is
            // the key CancelAsync accepts.
            this.InvokeAsync("ProductListAddOn", new object[] {
                        iProductID,
                        iSiteID,
                        strDealerCode}, this.ProductListAddOnOperationCompleted, userState);
        }
        
        /// <summary>
        /// The proxy itself is passed as the event sender, so one handler attached to several
        /// proxies can tell which one finished.
        /// </summary>
        private void OnProductListAddOnOperationCompleted(object arg) {
            if ((this.ProductListAddOnCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed event args wrap the raw result array, which holds the DataSet at index
                // 0 when the call succeeded.
                this.ProductListAddOnCompleted(this, new ProductListAddOnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductList(int iProductID, string strDealerCode) {
            // Two values go out, in declared order. For example, a call with iProductID 42 sends
            // an int element holding 42 and then the dealer-code string. Reordering this array
            // would no longer match the declared parameter types that the serializer expects by
            // position.
            object[] results = this.Invoke("ProductList", new object[] {
                        iProductID,
                        strDealerCode});
            // The service's DataSet schema is not checked here. Whatever tables the response
            // describes are materialized as is, so callers must check for the tables and columns
            // they read.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListAsync(int iProductID, string strDealerCode) {
            // Convenience overload. Because the state is null, this call can neither be cancelled
            // individually nor be told apart from other pending ProductList calls in the completed
            // event.
            this.ProductListAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListAsync(int iProductID, string strDealerCode, object userState) {
            // The field is checked for null so the callback is bound to
            // OnProductListOperationCompleted only once per proxy instance.
            if ((this.ProductListOperationCompleted == null)) {
                this.ProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListOperationCompleted);
            }
            // InvokeAsync queues the request and later posts the cached callback, whether the call
            // succeeded, failed or was cancelled.
            this.InvokeAsync("ProductList", new object[] {
                        iProductID,
                        strDealerCode}, this.ProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Only subscribers to ProductListCompleted are notified. Handlers attached to other
        /// operations' events never see this outcome.
        /// </summary>
        private void OnProductListOperationCompleted(object arg) {
            if ((this.ProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductListCompleted(this, new ProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSiteContainerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSiteContainerList(int iProductID, string strDealerCode) {
            // Same two-argument shape as ProductList, but the operation name sent is
            // "ProductSiteContainerList". Copying a neighbouring method without updating this
            // string would silently call the wrong remote operation.
            object[] results = this.Invoke("ProductSiteContainerList", new object[] {
                        iProductID,
                        strDealerCode});
            // A null response slot reaches the caller as null, because a reference cast does not
            // throw on null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSiteContainerListAsync(int iProductID, string strDealerCode) {
            // Delegates to the stateful overload with null as the state.
            this.ProductSiteContainerListAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSiteContainerListAsync(int iProductID, string strDealerCode, object userState) {
            // The first call creates the callback and stores it in the field, and every later call
            // reuses it.
            if ((this.ProductSiteContainerListOperationCompleted == null)) {
                this.ProductSiteContainerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSiteContainerListOperationCompleted);
            }
            // The argument order here must match the synchronous method's, because both are
            // serialized against the same operation metadata.
            this.InvokeAsync("ProductSiteContainerList", new object[] {
                        iProductID,
                        strDealerCode}, this.ProductSiteContainerListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised on the context captured at the start of the call, so a slow handler here delays
        /// other work posted to that context, such as UI messages.
        /// </summary>
        private void OnProductSiteContainerListOperationCompleted(object arg) {
            if ((this.ProductSiteContainerListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSiteContainerListCompleted(this, new ProductSiteContainerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductByTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductByTypeList(int iProductTypeID, string strDealerCode) {
            // iProductTypeID is sent as the first wrapped element and the dealer code as the
            // second. This operation returns a DataSet, while ProductByTypeByteList takes the same
            // inputs and returns raw bytes instead.
            object[] results = this.Invoke("ProductByTypeList", new object[] {
                        iProductTypeID,
                        strDealerCode});
            // The cast is to DataSet, matching the declared return type that the serializer uses
            // when it reads the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductByTypeListAsync(int iProductTypeID, string strDealerCode) {
            // Null state: the caller receives ProductByTypeListCompleted without a userState to
            // correlate it with a particular request.
            this.ProductByTypeListAsync(iProductTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductByTypeListAsync(int iProductTypeID, string strDealerCode, object userState) {
            // The lazy creation keeps one delegate per operation for the lifetime of the proxy.
            if ((this.ProductByTypeListOperationCompleted == null)) {
                this.ProductByTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductByTypeListOperationCompleted);
            }
            // If the proxy is disposed, or another call cancels this one before it finishes, the
            // completed event reports Cancelled or an Error rather than a result.
            this.InvokeAsync("ProductByTypeList", new object[] {
                        iProductTypeID,
                        strDealerCode}, this.ProductByTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Results and Error go to ProductByTypeListCompletedEventArgs unchanged. How that type
        /// exposes them is decided there.
        /// </summary>
        private void OnProductByTypeListOperationCompleted(object arg) {
            if ((this.ProductByTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductByTypeListCompleted(this, new ProductByTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductByTypeListForNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductByTypeListForNetwork(int ProductTypeID, int NetworkID, string strDealerCode) {
            // These parameter names have no type prefix, and with wrapped literal style they are
            // written as the element names ProductTypeID and NetworkID. Adding a prefix to match
            // the neighbouring methods would rename those elements on the wire. Three values are
            // sent: the type id, the network id and the dealer code.
            object[] results = this.Invoke("ProductByTypeListForNetwork", new object[] {
                        ProductTypeID,
                        NetworkID,
                        strDealerCode});
            // The DataSet comes back from index 0, like the other list operations.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductByTypeListForNetworkAsync(int ProductTypeID, int NetworkID, string strDealerCode) {
            // Supplies null for the state and keeps the three-argument order unchanged.
            this.ProductByTypeListForNetworkAsync(ProductTypeID, NetworkID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductByTypeListForNetworkAsync(int ProductTypeID, int NetworkID, string strDealerCode, object userState) {
            // The cached callback is specific to this operation, so completions are never routed
            // to another operation's event.
            if ((this.ProductByTypeListForNetworkOperationCompleted == null)) {
                this.ProductByTypeListForNetworkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductByTypeListForNetworkOperationCompleted);
            }
            // The array must keep ProductTypeID before NetworkID. Both are ints, so swapping them
            // would still serialize but would send each value in the other's element.
            this.InvokeAsync("ProductByTypeListForNetwork", new object[] {
                        ProductTypeID,
                        NetworkID,
                        strDealerCode}, this.ProductByTypeListForNetworkOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductByTypeListForNetworkCompleted only when a handler is attached.
        /// </summary>
        private void OnProductByTypeListForNetworkOperationCompleted(object arg) {
            if ((this.ProductByTypeListForNetworkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductByTypeListForNetworkCompleted(this, new ProductByTypeListForNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductByTypeByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProductByTypeByteList(int iProductTypeID, string strDealerCode) {
            // The response payload is declared as base64Binary, so the serializer decodes the
            // base64 text in the response element into bytes before Invoke returns. The content of
            // those bytes is not interpreted here.
            object[] results = this.Invoke("ProductByTypeByteList", new object[] {
                        iProductTypeID,
                        strDealerCode});
            // The decoded byte array is returned as is. A missing value comes back as null, not as
            // an empty array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProductByTypeByteListAsync(int iProductTypeID, string strDealerCode) {
            // Same inputs as ProductByTypeList, with a null state.
            this.ProductByTypeByteListAsync(iProductTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductByTypeByteListAsync(int iProductTypeID, string strDealerCode, object userState) {
            // The callback is created once and reused for every asynchronous byte-list request on
            // this proxy.
            if ((this.ProductByTypeByteListOperationCompleted == null)) {
                this.ProductByTypeByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductByTypeByteListOperationCompleted);
            }
            // The decoded bytes reach the completed event through the result array, just as the
            // synchronous path receives them.
            this.InvokeAsync("ProductByTypeByteList", new object[] {
                        iProductTypeID,
                        strDealerCode}, this.ProductByTypeByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The typed args receive the raw Results array, whose first element is the byte array when
        /// the call succeeded.
        /// </summary>
        private void OnProductByTypeByteListOperationCompleted(object arg) {
            if ((this.ProductByTypeByteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductByTypeByteListCompleted(this, new ProductByTypeByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceList(int iProductID, int iCountryID, int iSiteID, string strDealerCode) {
            // Four values are sent in declared order: product, country, site and then dealer code.
            // For example, 7, 44 and 2 become three int elements followed by the dealer-code
            // string. The first three are all ints, so a swap would serialize without error but
            // send the wrong ids.
            object[] results = this.Invoke("ProductPriceList", new object[] {
                        iProductID,
                        iCountryID,
                        iSiteID,
                        strDealerCode});
            // The price DataSet is returned without any local filtering by country or site. Any
            // such filtering is done by the service.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceListAsync(int iProductID, int iCountryID, int iSiteID, string strDealerCode) {
            // Passes all four values through and adds a null state.
            this.ProductPriceListAsync(iProductID, iCountryID, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductPriceListAsync(int iProductID, int iCountryID, int iSiteID, string strDealerCode, object userState) {
            // The delegate is stored on first use and reused, so repeated price lookups allocate
            // no new callbacks.
            if ((this.ProductPriceListOperationCompleted == null)) {
                this.ProductPriceListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceListOperationCompleted);
            }
            // This array must stay in the same order as the synchronous call above, because both
            // target the same operation metadata.
            this.InvokeAsync("ProductPriceList", new object[] {
                        iProductID,
                        iCountryID,
                        iSiteID,
                        strDealerCode}, this.ProductPriceListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Price results, errors and cancellation reach ProductPriceListCompleted subscribers
        /// together in one event args object.
        /// </summary>
        private void OnProductPriceListOperationCompleted(object arg) {
            if ((this.ProductPriceListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceListCompleted(this, new ProductPriceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrePayTariffs", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrePayTariffs(int ProductID, string strDealerCode) {
            // Sends ProductID and then the dealer code. The first parameter name has no prefix and
            // is written as the element name ProductID.
            object[] results = this.Invoke("PrePayTariffs", new object[] {
                        ProductID,
                        strDealerCode});
            // The tariff DataSet comes back from the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PrePayTariffsAsync(int ProductID, string strDealerCode) {
            // Null state means this tariff request cannot be cancelled on its own through
            // CancelAsync.
            this.PrePayTariffsAsync(ProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PrePayTariffsAsync(int ProductID, string strDealerCode, object userState) {
            // The first use creates the callback, which then stays cached on the proxy.
            if ((this.PrePayTariffsOperationCompleted == null)) {
                this.PrePayTariffsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrePayTariffsOperationCompleted);
            }
            // The request is queued and control returns immediately. The result arrives only
            // through PrePayTariffsCompleted.
            this.InvokeAsync("PrePayTariffs", new object[] {
                        ProductID,
                        strDealerCode}, this.PrePayTariffsOperationCompleted, userState);
        }
        
        /// <summary>
        /// If no handler is attached, the tariff result or failure is discarded.
        /// </summary>
        private void OnPrePayTariffsOperationCompleted(object arg) {
            if ((this.PrePayTariffsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrePayTariffsCompleted(this, new PrePayTariffsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceDetailList(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode) {
            // Six values are sent in declared order. EffectiveDate is written as an XML dateTime
            // element and bFuture as an XML boolean. CountryID, SupplierID and ProductCategoryID
            // are all ints, so their order matters even though a swap would still serialize.
            object[] results = this.Invoke("ProductPriceDetailList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        bFuture,
                        strDealerCode});
            // The detail DataSet is returned unchanged from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceDetailListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode) {
            // Adds a null state after the six values and keeps their order.
            this.ProductPriceDetailListAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, bFuture, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductPriceDetailListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode, object userState) {
            // The callback is created once per proxy and reused for later detail requests.
            if ((this.ProductPriceDetailListOperationCompleted == null)) {
                this.ProductPriceDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceDetailListOperationCompleted);
            }
            // The date and flag travel in the same positions as in the synchronous call, fifth
            // being the boolean and fourth the date.
            this.InvokeAsync("ProductPriceDetailList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        bFuture,
                        strDealerCode}, this.ProductPriceDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Detail results are wrapped in ProductPriceDetailListCompletedEventArgs along with error,
        /// cancellation and state.
        /// </summary>
        private void OnProductPriceDetailListOperationCompleted(object arg) {
            if ((this.ProductPriceDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceDetailListCompleted(this, new ProductPriceDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceWithCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceWithCommissionList(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode, string SerchIn, int Department, bool bWithVat) {
            // Nine values are sent in declared order, the widest request in this group. SerchIn is
            // spelled as declared and becomes the element name on the wire, so correcting its
            // spelling would change the request the service receives. Department is an int and
            // bWithVat a boolean, and both follow the string values.
            object[] results = this.Invoke("ProductPriceWithCommissionList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        bFuture,
                        strDealerCode,
                        SerchIn,
                        Department,
                        bWithVat});
            // The commission price DataSet is returned from the first slot without conversion.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceWithCommissionListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode, string SerchIn, int Department, bool bWithVat) {
            // Forwards all nine values in order and adds a null state.
            this.ProductPriceWithCommissionListAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, bFuture, strDealerCode, SerchIn, Department, bWithVat, null);
        }
        
        /// <remarks/>
        public void ProductPriceWithCommissionListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode, string SerchIn, int Department, bool bWithVat, object userState) {
            // The callback is stored for reuse. This overload and the null-state one share it.
            if ((this.ProductPriceWithCommissionListOperationCompleted == null)) {
                this.ProductPriceWithCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceWithCommissionListOperationCompleted);
            }
            // The nine-element array must match the synchronous call position for position.
            // Inserting a parameter in the signature means updating both arrays at the same index.
            this.InvokeAsync("ProductPriceWithCommissionList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        bFuture,
                        strDealerCode,
                        SerchIn,
                        Department,
                        bWithVat}, this.ProductPriceWithCommissionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Subscribers get the commission result through
        /// ProductPriceWithCommissionListCompletedEventArgs, on the context captured when the call
        /// started.
        /// </summary>
        private void OnProductPriceWithCommissionListOperationCompleted(object arg) {
            if ((this.ProductPriceWithCommissionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductPriceWithCommissionListCompleted(this, new ProductPriceWithCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductListForGlobalID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductListForGlobalID(int iGlobalProductID, string strDealerCode) {
            // Sends the global product id and then the dealer code, as two wrapped elements named
            // after the parameters.
            object[] results = this.Invoke("ProductListForGlobalID", new object[] {
                        iGlobalProductID,
                        strDealerCode});
            // The DataSet for that global id is returned from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListForGlobalIDAsync(int iGlobalProductID, string strDealerCode) {
            // Null state, so this request cannot be told apart from other pending global-id
            // lookups in the completed event.
            this.ProductListForGlobalIDAsync(iGlobalProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListForGlobalIDAsync(int iGlobalProductID, string strDealerCode, object userState) {
            // The cached delegate is created on the first asynchronous global-id lookup.
            if ((this.ProductListForGlobalIDOperationCompleted == null)) {
                this.ProductListForGlobalIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListForGlobalIDOperationCompleted);
            }
            // Control returns at once, and the outcome arrives later through
            // ProductListForGlobalIDCompleted.
            this.InvokeAsync("ProductListForGlobalID", new object[] {
                        iGlobalProductID,
                        strDealerCode}, this.ProductListForGlobalIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Skips notification when no handler is attached, so failures are not observed.
        /// </summary>
        private void OnProductListForGlobalIDOperationCompleted(object arg) {
            if ((this.ProductListForGlobalIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductListForGlobalIDCompleted(this, new ProductListForGlobalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductListForGlobalListID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductListForGlobalListID(string GlobalProductIDList, string strDealerCode) {
            // Unlike the single-id variant, the id list is a string and is sent as one text
            // element. Its content is passed through without parsing or validation here.
            object[] results = this.Invoke("ProductListForGlobalListID", new object[] {
                        GlobalProductIDList,
                        strDealerCode});
            // Returns whatever DataSet the service builds for the supplied list.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListForGlobalListIDAsync(string GlobalProductIDList, string strDealerCode) {
            // Forwards the list string and dealer code with a null state.
            this.ProductListForGlobalListIDAsync(GlobalProductIDList, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListForGlobalListIDAsync(string GlobalProductIDList, string strDealerCode, object userState) {
            // The callback is created on first use and then cached.
            if ((this.ProductListForGlobalListIDOperationCompleted == null)) {
                this.ProductListForGlobalListIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListForGlobalListIDOperationCompleted);
            }
            // Because the list travels as one string, an empty or null string is sent as is, and
            // the service decides what that means.
            this.InvokeAsync("ProductListForGlobalListID", new object[] {
                        GlobalProductIDList,
                        strDealerCode}, this.ProductListForGlobalListIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// The list result is raised to ProductListForGlobalListIDCompleted subscribers with error
        /// and cancellation info.
        /// </summary>
        private void OnProductListForGlobalListIDOperationCompleted(object arg) {
            if ((this.ProductListForGlobalListIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductListForGlobalListIDCompleted(this, new ProductListForGlobalListIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductListForSyncronisingID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductListForSyncronisingID(int iSynchronisingID, string strDealerCode) {
            // The operation name "ProductListForSyncronisingID" must match this method's name
            // exactly, spelling included. The parameter is spelled iSynchronisingID, and with
            // wrapped style that spelling is the element name the service receives.
            object[] results = this.Invoke("ProductListForSyncronisingID", new object[] {
                        iSynchronisingID,
                        strDealerCode});
            // The DataSet for the synchronising id comes from the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListForSyncronisingIDAsync(int iSynchronisingID, string strDealerCode) {
            // Adds a null state and keeps the argument order.
            this.ProductListForSyncronisingIDAsync(iSynchronisingID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListForSyncronisingIDAsync(int iSynchronisingID, string strDealerCode, object userState) {
            // Lazily binds OnProductListForSyncronisingIDOperationCompleted once per proxy.
            if ((this.ProductListForSyncronisingIDOperationCompleted == null)) {
                this.ProductListForSyncronisingIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListForSyncronisingIDOperationCompleted);
            }
            // The name string here must match the synchronous method's, because both use the same
            // operation metadata.
            this.InvokeAsync("ProductListForSyncronisingID", new object[] {
                        iSynchronisingID,
                        strDealerCode}, this.ProductListForSyncronisingIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the synchronising-id lookup is raised only when a handler exists.
        /// </summary>
        private void OnProductListForSyncronisingIDOperationCompleted(object arg) {
            if ((this.ProductListForSyncronisingIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductListForSyncronisingIDCompleted(this, new ProductListForSyncronisingIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductListwithLookupData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductListwithLookupData(int iProductID, string strDealerCode) {
            // Same inputs as ProductList but a different operation name. The two differ only in
            // the string sent, so the name is what selects the remote behaviour.
            object[] results = this.Invoke("ProductListwithLookupData", new object[] {
                        iProductID,
                        strDealerCode});
            // Returns the DataSet from index 0. Any extra lookup tables arrive as additional
            // tables in the same DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductListwithLookupDataAsync(int iProductID, string strDealerCode) {
            // Null state, with the product id and dealer code forwarded in order.
            this.ProductListwithLookupDataAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductListwithLookupDataAsync(int iProductID, string strDealerCode, object userState) {
            // The callback is created once and kept for later lookup-data requests.
            if ((this.ProductListwithLookupDataOperationCompleted == null)) {
                this.ProductListwithLookupDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductListwithLookupDataOperationCompleted);
            }
            // Queues the call. The result comes back through ProductListwithLookupDataCompleted.
            this.InvokeAsync("ProductListwithLookupData", new object[] {
                        iProductID,
                        strDealerCode}, this.ProductListwithLookupDataOperationCompleted, userState);
        }
        
        /// <summary>
        /// The outcome is wrapped in ProductListwithLookupDataCompletedEventArgs before it is
        /// raised.
        /// </summary>
        private void OnProductListwithLookupDataOperationCompleted(object arg) {
            if ((this.ProductListwithLookupDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductListwithLookupDataCompleted(this, new ProductListwithLookupDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AttributeListForProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AttributeListForProduct(int iAttributeID, int iAttributeCategoryID, int iIsTariff, string strDealerCode) {
            // Four values are sent in declared order. iIsTariff is an int rather than a boolean,
            // so it goes out as an int element carrying whatever number the caller supplies.
            // Swapping the two leading ids would still serialize but would send each value in the
            // other's element.
            object[] results = this.Invoke("AttributeListForProduct", new object[] {
                        iAttributeID,
                        iAttributeCategoryID,
                        iIsTariff,
                        strDealerCode});
            // The attribute DataSet is returned unchanged from the first slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AttributeListForProductAsync(int iAttributeID, int iAttributeCategoryID, int iIsTariff, string strDealerCode) {
            // Forwards the four values and adds a null state.
            this.AttributeListForProductAsync(iAttributeID, iAttributeCategoryID, iIsTariff, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AttributeListForProductAsync(int iAttributeID, int iAttributeCategoryID, int iIsTariff, string strDealerCode, object userState) {
            // The delegate is cached on first use, so it is allocated once per proxy.
            if ((this.AttributeListForProductOperationCompleted == null)) {
                this.AttributeListForProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAttributeListForProductOperationCompleted);
            }
            // The array must keep the same four positions as the synchronous call.
            this.InvokeAsync("AttributeListForProduct", new object[] {
                        iAttributeID,
                        iAttributeCategoryID,
                        iIsTariff,
                        strDealerCode}, this.AttributeListForProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// The last completion handler in this group. It follows the same rules: it is raised only
        /// to AttributeListForProductCompleted subscribers, and errors are dropped when there are
        /// none.
        /// </summary>
        private void OnAttributeListForProductOperationCompleted(object arg) {
            if ((this.AttributeListForProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AttributeListForProductCompleted(this, new AttributeListForProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
