/*
 * Exposes remote product, tariff, commission, synchronisation and download-schedule operations of
 * a SOAP web service as ordinary methods on a client proxy, each returning a DataSet read from the
 * reply. Each operation comes as a blocking method that calls Invoke and casts the first result
 * slot, plus an Async pair whose shorter overload forwards a null user state, and, for all but the
 * last operation, a private handler that turns the raw completion into a typed Completed event.
 * The Async methods create one SendOrPostCallback per operation on first use and keep it in a
 * field, so later calls reuse it. Callers pick either the blocking path, where failures are
 * thrown, or the event path, where outcomes reach only subscribers of the matching Completed
 * event.
 */
namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCheckEffectiveDate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceCheckEffectiveDate(System.DateTime dtSelectedDate, int iProductID, int ProductTypeID, string strDealerCode) {
            // Invoke serialises this array, position by position, against the parameter list
            // described by the attribute above, sends the request to the proxy's Url and blocks
            // until the reply arrives or the call fails. A SOAP fault or transport error is thrown
            // here rather than returned, so callers of this method must handle exceptions
            // themselves.
            object[] results = this.Invoke("ProductPriceCheckEffectiveDate", new object[] {
                        dtSelectedDate,
                        iProductID,
                        ProductTypeID,
                        strDealerCode});
            // The reply's return value sits in slot 0 of the results array; the cast expects a
            // DataSet, and a null return from the service comes back as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceCheckEffectiveDateAsync(System.DateTime dtSelectedDate, int iProductID, int ProductTypeID, string strDealerCode) {
            // Forwards with a null user state, so callers of this overload cannot tell concurrent
            // calls apart in the Completed event and have no token of their own to pass to
            // CancelAsync.
            this.ProductPriceCheckEffectiveDateAsync(dtSelectedDate, iProductID, ProductTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductPriceCheckEffectiveDateAsync(System.DateTime dtSelectedDate, int iProductID, int ProductTypeID, string strDealerCode, object userState) {
            // The callback delegate is built only when the field is still null and is then kept,
            // so every later async call of this operation reuses the same delegate.
            if ((this.ProductPriceCheckEffectiveDateOperationCompleted == null)) {
                this.ProductPriceCheckEffectiveDateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCheckEffectiveDateOperationCompleted);
            }
            // InvokeAsync returns at once and the request runs in the background; the cached
            // callback is later posted through the synchronization context captured at this call,
            // so a UI caller receives the completion on its own thread. The userState comes back
            // unchanged in the event args and is the key CancelAsync uses to cancel this call.
            this.InvokeAsync("ProductPriceCheckEffectiveDate", new object[] {
                        dtSelectedDate,
                        iProductID,
                        ProductTypeID,
                        strDealerCode}, this.ProductPriceCheckEffectiveDateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the completion that InvokeAsync reports and re-raises it as the typed
        /// ProductPriceCheckEffectiveDateCompleted event, passing Results, Error, Cancelled and
        /// UserState through as they came.
        /// </summary>
        private void OnProductPriceCheckEffectiveDateOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped, any Error included, so a failed async
            // call goes unnoticed unless a handler is attached before the call completes.
            if ((this.ProductPriceCheckEffectiveDateCompleted != null)) {
                // The cast relies on the argument being the InvokeCompletedEventArgs that
                // InvokeAsync hands to its callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event is raised for failed and cancelled calls too, so handlers should check
                // Error and Cancelled before reading the DataSet.
                this.ProductPriceCheckEffectiveDateCompleted(this, new ProductPriceCheckEffectiveDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceCheckEffectiveDateServer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceCheckEffectiveDateServer(int iProductID, int PriceTypeID, string strDealerCode) {
            // Unlike the call above, no date is sent; the request carries the product id, the
            // price type and the dealer code in that order. With wrapped literal style the C#
            // parameter names become the XML element names, so PriceTypeID here and ProductTypeID
            // above are sent as different elements, and renaming either parameter changes the
            // message the service receives.
            object[] results = this.Invoke("ProductPriceCheckEffectiveDateServer", new object[] {
                        iProductID,
                        PriceTypeID,
                        strDealerCode});
            // As in every blocking call here, the DataSet comes from result slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductPriceCheckEffectiveDateServerAsync(int iProductID, int PriceTypeID, string strDealerCode) {
            // Null user state again: completions from overlapping calls of this operation cannot
            // be told apart by UserState.
            this.ProductPriceCheckEffectiveDateServerAsync(iProductID, PriceTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductPriceCheckEffectiveDateServerAsync(int iProductID, int PriceTypeID, string strDealerCode, object userState) {
            // Created once per proxy instance; a new proxy starts with the field empty and builds
            // its own delegate.
            if ((this.ProductPriceCheckEffectiveDateServerOperationCompleted == null)) {
                this.ProductPriceCheckEffectiveDateServerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceCheckEffectiveDateServerOperationCompleted);
            }
            // Three arguments in the same order as the blocking overload; the order has to match
            // the parameter list in the attribute metadata or values land in the wrong elements.
            this.InvokeAsync("ProductPriceCheckEffectiveDateServer", new object[] {
                        iProductID,
                        PriceTypeID,
                        strDealerCode}, this.ProductPriceCheckEffectiveDateServerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the raw completion in ProductPriceCheckEffectiveDateServerCompletedEventArgs, the
        /// same as every other handler in this class.
        /// </summary>
        private void OnProductPriceCheckEffectiveDateServerOperationCompleted(object arg) {
            // No subscriber means the result and any error are silently discarded.
            if ((this.ProductPriceCheckEffectiveDateServerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised on the context captured when the async call started, not on a worker
                // thread, when such a context was present.
                this.ProductPriceCheckEffectiveDateServerCompleted(this, new ProductPriceCheckEffectiveDateServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchByTrackableNumber", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchByTrackableNumber(string sTrackableNumber, string strDealerCode) {
            // Sends the trackable number and the dealer code as two string elements, passed
            // unchanged; the proxy does no trimming or checking of either value.
            object[] results = this.Invoke("ProductSearchByTrackableNumber", new object[] {
                        sTrackableNumber,
                        strDealerCode});
            // Whatever rows the search finds arrive in the DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchByTrackableNumberAsync(string sTrackableNumber, string strDealerCode) {
            // The two-argument overload is a convenience; the user state is always null on this
            // path.
            this.ProductSearchByTrackableNumberAsync(sTrackableNumber, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchByTrackableNumberAsync(string sTrackableNumber, string strDealerCode, object userState) {
            // The callback field is touched without locking, so starting this call from several
            // threads at once can create the delegate more than once; each copy points at the same
            // handler.
            if ((this.ProductSearchByTrackableNumberOperationCompleted == null)) {
                this.ProductSearchByTrackableNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchByTrackableNumberOperationCompleted);
            }
            // The search request runs in the background and the caller gets control back before
            // any result exists.
            this.InvokeAsync("ProductSearchByTrackableNumber", new object[] {
                        sTrackableNumber,
                        strDealerCode}, this.ProductSearchByTrackableNumberOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the search completion as ProductSearchByTrackableNumberCompleted.
        /// </summary>
        private void OnProductSearchByTrackableNumberOperationCompleted(object arg) {
            if ((this.ProductSearchByTrackableNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers read the outcome from the new event args, not from any field on the
                // proxy.
                this.ProductSearchByTrackableNumberCompleted(this, new ProductSearchByTrackableNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchFullText", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchFullText(string sNameAsWordPhraseSentence, string sProductCategoryName, int iRestrictiveLevel, string strDealerCode) {
            // Four arguments in order: the search text, the category name, an integer level and
            // the dealer code. The proxy puts no range on iRestrictiveLevel, so any int value
            // reaches the service as written.
            object[] results = this.Invoke("ProductSearchFullText", new object[] {
                        sNameAsWordPhraseSentence,
                        sProductCategoryName,
                        iRestrictiveLevel,
                        strDealerCode});
            // The full-text result set is returned as deserialised from the reply's first value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchFullTextAsync(string sNameAsWordPhraseSentence, string sProductCategoryName, int iRestrictiveLevel, string strDealerCode) {
            // Null user state; use the five-argument overload to tag a search so its completion
            // can be matched up later.
            this.ProductSearchFullTextAsync(sNameAsWordPhraseSentence, sProductCategoryName, iRestrictiveLevel, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchFullTextAsync(string sNameAsWordPhraseSentence, string sProductCategoryName, int iRestrictiveLevel, string strDealerCode, object userState) {
            // Lazy creation of the shared callback, in the same way as the other operations.
            if ((this.ProductSearchFullTextOperationCompleted == null)) {
                this.ProductSearchFullTextOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchFullTextOperationCompleted);
            }
            // A passed userState is returned as-is in the event args, which lets a caller match a
            // completion to the search text it sent.
            this.InvokeAsync("ProductSearchFullText", new object[] {
                        sNameAsWordPhraseSentence,
                        sProductCategoryName,
                        iRestrictiveLevel,
                        strDealerCode}, this.ProductSearchFullTextOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSearchFullTextCompleted for success, failure and cancellation alike.
        /// </summary>
        private void OnProductSearchFullTextOperationCompleted(object arg) {
            if ((this.ProductSearchFullTextCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState are copied straight from the library's completion
                // args.
                this.ProductSearchFullTextCompleted(this, new ProductSearchFullTextCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetTariffDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetTariffDetails(int iProductID, string strDealerCode) {
            // GetTariffDetails and TariffProductList take the same argument list and differ only
            // in the operation name given to Invoke and in their SOAP action, so the name string
            // alone decides which remote operation runs.
            object[] results = this.Invoke("GetTariffDetails", new object[] {
                        iProductID,
                        strDealerCode});
            // The tariff details come back as the DataSet in the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetTariffDetailsAsync(int iProductID, string strDealerCode) {
            // Forwards to the three-argument overload with no user state.
            this.GetTariffDetailsAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetTariffDetailsAsync(int iProductID, string strDealerCode, object userState) {
            // One callback per operation: this field is separate from the one TariffProductList
            // uses, even though their arguments match.
            if ((this.GetTariffDetailsOperationCompleted == null)) {
                this.GetTariffDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetTariffDetailsOperationCompleted);
            }
            // Sends the product id and dealer code in the background; the completion arrives
            // through the cached callback.
            this.InvokeAsync("GetTariffDetails", new object[] {
                        iProductID,
                        strDealerCode}, this.GetTariffDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the raw completion into GetTariffDetailsCompleted.
        /// </summary>
        private void OnGetTariffDetailsOperationCompleted(object arg) {
            // Dropped without a subscriber, as with every handler here.
            if ((this.GetTariffDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetTariffDetailsCompleted(this, new GetTariffDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TariffProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TariffProductList(int iProductID, string strDealerCode) {
            // Same argument shape as GetTariffDetails; only the operation name and SOAP action
            // differ.
            object[] results = this.Invoke("TariffProductList", new object[] {
                        iProductID,
                        strDealerCode});
            // The product list is the DataSet read from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TariffProductListAsync(int iProductID, string strDealerCode) {
            // Null user state, so overlapping list requests report indistinguishable completions.
            this.TariffProductListAsync(iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TariffProductListAsync(int iProductID, string strDealerCode, object userState) {
            // Built on first use and reused afterwards.
            if ((this.TariffProductListOperationCompleted == null)) {
                this.TariffProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTariffProductListOperationCompleted);
            }
            // Runs the list request without blocking the caller.
            this.InvokeAsync("TariffProductList", new object[] {
                        iProductID,
                        strDealerCode}, this.TariffProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Re-raises the completion as TariffProductListCompleted.
        /// </summary>
        private void OnTariffProductListOperationCompleted(object arg) {
            if ((this.TariffProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers must look at Error before trusting the returned DataSet.
                this.TariffProductListCompleted(this, new TariffProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TariffProductFindProductClass", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TariffProductFindProductClass(System.Data.DataSet dsProduct, string strDealerCode) {
            // The DataSet argument is written into the request as XML and the returned DataSet is
            // a different object read from the reply, so anything the service works out appears
            // only in the return value, not in dsProduct.
            object[] results = this.Invoke("TariffProductFindProductClass", new object[] {
                        dsProduct,
                        strDealerCode});
            // The classification result is the DataSet in slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TariffProductFindProductClassAsync(System.Data.DataSet dsProduct, string strDealerCode) {
            // Forwards the DataSet and dealer code with a null user state.
            this.TariffProductFindProductClassAsync(dsProduct, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TariffProductFindProductClassAsync(System.Data.DataSet dsProduct, string strDealerCode, object userState) {
            // Created once and then reused for every later call.
            if ((this.TariffProductFindProductClassOperationCompleted == null)) {
                this.TariffProductFindProductClassOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTariffProductFindProductClassOperationCompleted);
            }
            // dsProduct is serialised when the background request is sent, so changing it before
            // then can change what the service receives.
            this.InvokeAsync("TariffProductFindProductClass", new object[] {
                        dsProduct,
                        strDealerCode}, this.TariffProductFindProductClassOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TariffProductFindProductClassCompleted with the outcome.
        /// </summary>
        private void OnTariffProductFindProductClassOperationCompleted(object arg) {
            if ((this.TariffProductFindProductClassCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event args carry the result, error, cancellation flag and user state
                // unchanged.
                this.TariffProductFindProductClassCompleted(this, new TariffProductFindProductClassCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TariffProductSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TariffProductSave(System.Data.DataSet dsProduct, string strDealerCode) {
            // The save outcome comes back only as the returned DataSet; the proxy adds no check of
            // its own, so any status the service reports must be read from that DataSet by the
            // caller.
            object[] results = this.Invoke("TariffProductSave", new object[] {
                        dsProduct,
                        strDealerCode});
            // A failed save on this blocking path throws from Invoke instead of reaching this
            // line.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TariffProductSaveAsync(System.Data.DataSet dsProduct, string strDealerCode) {
            // Forwards with a null user state.
            this.TariffProductSaveAsync(dsProduct, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TariffProductSaveAsync(System.Data.DataSet dsProduct, string strDealerCode, object userState) {
            // Lazy, cached creation of the save callback.
            if ((this.TariffProductSaveOperationCompleted == null)) {
                this.TariffProductSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTariffProductSaveOperationCompleted);
            }
            // The save request is sent in the background; the caller learns the outcome only
            // through TariffProductSaveCompleted.
            this.InvokeAsync("TariffProductSave", new object[] {
                        dsProduct,
                        strDealerCode}, this.TariffProductSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TariffProductSaveCompleted; without a subscriber the save outcome, failure
        /// included, is lost.
        /// </summary>
        private void OnTariffProductSaveOperationCompleted(object arg) {
            if ((this.TariffProductSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error is set when the save failed or was cancelled, so handlers should check it
                // before using the result.
                this.TariffProductSaveCompleted(this, new TariffProductSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AdditionalCommissionProductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AdditionalCommissionProductList(int iConnectionDefinitionID, string strDealerCode) {
            // The first argument is a connection definition id rather than a product id, though it
            // goes on the wire as an int element just like the ids of the other operations.
            object[] results = this.Invoke("AdditionalCommissionProductList", new object[] {
                        iConnectionDefinitionID,
                        strDealerCode});
            // The product list is read from result slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AdditionalCommissionProductListAsync(int iConnectionDefinitionID, string strDealerCode) {
            // Null user state is forwarded.
            this.AdditionalCommissionProductListAsync(iConnectionDefinitionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AdditionalCommissionProductListAsync(int iConnectionDefinitionID, string strDealerCode, object userState) {
            // Delegate built once per proxy and reused.
            if ((this.AdditionalCommissionProductListOperationCompleted == null)) {
                this.AdditionalCommissionProductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdditionalCommissionProductListOperationCompleted);
            }
            // The two arguments keep the order of the blocking overload.
            this.InvokeAsync("AdditionalCommissionProductList", new object[] {
                        iConnectionDefinitionID,
                        strDealerCode}, this.AdditionalCommissionProductListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AdditionalCommissionProductListCompleted with the completion data.
        /// </summary>
        private void OnAdditionalCommissionProductListOperationCompleted(object arg) {
            if ((this.AdditionalCommissionProductListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState pass straight through.
                this.AdditionalCommissionProductListCompleted(this, new AdditionalCommissionProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LastRepositorySynchronisedDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LastRepositorySynchronisedDetails(int iSynchronisedType, string LocalDealerCode, string strDealerCode) {
            // LocalDealerCode and strDealerCode are separate elements sent in this order; swapped
            // string arguments still compile and serialise, so the service would simply receive
            // the two codes the other way round.
            object[] results = this.Invoke("LastRepositorySynchronisedDetails", new object[] {
                        iSynchronisedType,
                        LocalDealerCode,
                        strDealerCode});
            // The synchronisation details come back as the DataSet in slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LastRepositorySynchronisedDetailsAsync(int iSynchronisedType, string LocalDealerCode, string strDealerCode) {
            // Forwards all three arguments with a null user state.
            this.LastRepositorySynchronisedDetailsAsync(iSynchronisedType, LocalDealerCode, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LastRepositorySynchronisedDetailsAsync(int iSynchronisedType, string LocalDealerCode, string strDealerCode, object userState) {
            // Delegate created on first use only.
            if ((this.LastRepositorySynchronisedDetailsOperationCompleted == null)) {
                this.LastRepositorySynchronisedDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLastRepositorySynchronisedDetailsOperationCompleted);
            }
            // Argument order matches the blocking call: type, local dealer code, dealer code.
            this.InvokeAsync("LastRepositorySynchronisedDetails", new object[] {
                        iSynchronisedType,
                        LocalDealerCode,
                        strDealerCode}, this.LastRepositorySynchronisedDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LastRepositorySynchronisedDetailsCompleted.
        /// </summary>
        private void OnLastRepositorySynchronisedDetailsOperationCompleted(object arg) {
            if ((this.LastRepositorySynchronisedDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event fires whether the call succeeded, failed or was cancelled.
                this.LastRepositorySynchronisedDetailsCompleted(this, new LastRepositorySynchronisedDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LastSynchronisedDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LastSynchronisedDetails(int iSynchronisedType, string strDealerCode) {
            // Differs from LastRepositorySynchronisedDetails by having no local dealer code; the
            // synchronised type and the dealer code are all that is sent.
            object[] results = this.Invoke("LastSynchronisedDetails", new object[] {
                        iSynchronisedType,
                        strDealerCode});
            // Result read from slot 0 and cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LastSynchronisedDetailsAsync(int iSynchronisedType, string strDealerCode) {
            // Null user state is forwarded.
            this.LastSynchronisedDetailsAsync(iSynchronisedType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LastSynchronisedDetailsAsync(int iSynchronisedType, string strDealerCode, object userState) {
            // Callback cached after the first call.
            if ((this.LastSynchronisedDetailsOperationCompleted == null)) {
                this.LastSynchronisedDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLastSynchronisedDetailsOperationCompleted);
            }
            // Sends the request without blocking.
            this.InvokeAsync("LastSynchronisedDetails", new object[] {
                        iSynchronisedType,
                        strDealerCode}, this.LastSynchronisedDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LastSynchronisedDetailsCompleted.
        /// </summary>
        private void OnLastSynchronisedDetailsOperationCompleted(object arg) {
            if ((this.LastSynchronisedDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Completion data is passed through unchanged.
                this.LastSynchronisedDetailsCompleted(this, new LastSynchronisedDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SynchronisedList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SynchronisedList(int iSynchronisingID, string strDealerCode) {
            // Sends a synchronising id and the dealer code; the id is an int element like the
            // others.
            object[] results = this.Invoke("SynchronisedList", new object[] {
                        iSynchronisingID,
                        strDealerCode});
            // The list is the DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SynchronisedListAsync(int iSynchronisingID, string strDealerCode) {
            // Null user state is forwarded.
            this.SynchronisedListAsync(iSynchronisingID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SynchronisedListAsync(int iSynchronisingID, string strDealerCode, object userState) {
            // Built once and reused.
            if ((this.SynchronisedListOperationCompleted == null)) {
                this.SynchronisedListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSynchronisedListOperationCompleted);
            }
            // Background request; the result arrives through SynchronisedListCompleted.
            this.InvokeAsync("SynchronisedList", new object[] {
                        iSynchronisingID,
                        strDealerCode}, this.SynchronisedListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SynchronisedListCompleted.
        /// </summary>
        private void OnSynchronisedListOperationCompleted(object arg) {
            if ((this.SynchronisedListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers see the same Error, Cancelled and UserState the library reported.
                this.SynchronisedListCompleted(this, new SynchronisedListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductDownLoadScheduleListForDate", RequestElementName="ProductDownLoadScheduleListForDate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductDownLoadScheduleListForDateResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductDownLoadScheduleListForDateResult")]
        public System.Data.DataSet ProductDownLoadScheduleList(System.DateTime ScheduleDateTime, string strDealerCode) {
            // The attribute sends this overload as the wire element
            // ProductDownLoadScheduleListForDate with its matching SOAP action, while Invoke is
            // given ProductDownLoadScheduleList, the message name that picks this overload's
            // metadata; the C# name, the message name and the wire name therefore differ, and the
            // return value is read from ProductDownLoadScheduleListForDateResult.
            object[] results = this.Invoke("ProductDownLoadScheduleList", new object[] {
                        ScheduleDateTime,
                        strDealerCode});
            // The schedule list for the given date is the DataSet in slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductDownLoadScheduleListAsync(System.DateTime ScheduleDateTime, string strDealerCode) {
            // Forwards the date and dealer code with a null user state.
            this.ProductDownLoadScheduleListAsync(ScheduleDateTime, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductDownLoadScheduleListAsync(System.DateTime ScheduleDateTime, string strDealerCode, object userState) {
            // This callback field belongs to the date overload only; the id overload keeps its
            // own.
            if ((this.ProductDownLoadScheduleListOperationCompleted == null)) {
                this.ProductDownLoadScheduleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductDownLoadScheduleListOperationCompleted);
            }
            // Uses the same message name as the blocking call, so the async request picks the date
            // overload's metadata too.
            this.InvokeAsync("ProductDownLoadScheduleList", new object[] {
                        ScheduleDateTime,
                        strDealerCode}, this.ProductDownLoadScheduleListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductDownLoadScheduleListCompleted for the date-based lookup.
        /// </summary>
        private void OnProductDownLoadScheduleListOperationCompleted(object arg) {
            if ((this.ProductDownLoadScheduleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event args pass on the completion data unchanged.
                this.ProductDownLoadScheduleListCompleted(this, new ProductDownLoadScheduleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="ProductDownLoadScheduleList1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductDownLoadScheduleList", RequestElementName="ProductDownLoadScheduleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductDownLoadScheduleListResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductDownLoadScheduleListResult")]
        public System.Data.DataSet ProductDownLoadScheduleList(int iProductDownLoadScheduleID, string strDealerCode) {
            // Invoke is given the message name ProductDownLoadScheduleList1 from the WebMethod
            // attribute, not the C# name, because both overloads share that C# name; on the wire
            // this call still goes out as the element ProductDownLoadScheduleList. Passing the
            // plain name here would pick the date overload's metadata for these int arguments.
            object[] results = this.Invoke("ProductDownLoadScheduleList1", new object[] {
                        iProductDownLoadScheduleID,
                        strDealerCode});
            // The schedule rows for the given id are the DataSet from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductDownLoadScheduleList1Async(int iProductDownLoadScheduleID, string strDealerCode) {
            // The async methods take the message name with its 1 suffix, so they do not clash with
            // the date overload's async methods, which have the same parameter types apart from
            // the first.
            this.ProductDownLoadScheduleList1Async(iProductDownLoadScheduleID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductDownLoadScheduleList1Async(int iProductDownLoadScheduleID, string strDealerCode, object userState) {
            // Separate cached callback for the id-based lookup.
            if ((this.ProductDownLoadScheduleList1OperationCompleted == null)) {
                this.ProductDownLoadScheduleList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductDownLoadScheduleList1OperationCompleted);
            }
            // The message name has to match the one the blocking overload passes to Invoke, or the
            // arguments would be serialised against the wrong operation.
            this.InvokeAsync("ProductDownLoadScheduleList1", new object[] {
                        iProductDownLoadScheduleID,
                        strDealerCode}, this.ProductDownLoadScheduleList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductDownLoadScheduleList1Completed, kept apart from the date overload's event
        /// so handlers of the two lookups do not mix.
        /// </summary>
        private void OnProductDownLoadScheduleList1OperationCompleted(object arg) {
            if ((this.ProductDownLoadScheduleList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Completion data passed through unchanged.
                this.ProductDownLoadScheduleList1Completed(this, new ProductDownLoadScheduleList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductDownLoadScheduleSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductDownLoadScheduleSave(System.Data.DataSet DS, string strDealerCode) {
            // DS is serialised whole into the request; only the returned DataSet carries the
            // service's answer, and a failed save throws from Invoke on this blocking path.
            object[] results = this.Invoke("ProductDownLoadScheduleSave", new object[] {
                        DS,
                        strDealerCode});
            // The service's reply DataSet is read from slot 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductDownLoadScheduleSaveAsync(System.Data.DataSet DS, string strDealerCode) {
            // Forwards with a null user state.
            this.ProductDownLoadScheduleSaveAsync(DS, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductDownLoadScheduleSaveAsync(System.Data.DataSet DS, string strDealerCode, object userState) {
            // Created once on first use and reused afterwards.
            if ((this.ProductDownLoadScheduleSaveOperationCompleted == null)) {
                this.ProductDownLoadScheduleSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductDownLoadScheduleSaveOperationCompleted);
            }
            // The save runs in the background and its completion goes to the delegate cached just
            // above.
            this.InvokeAsync("ProductDownLoadScheduleSave", new object[] {
                        DS,
                        strDealerCode}, this.ProductDownLoadScheduleSaveOperationCompleted, userState);
        }
    }
}
