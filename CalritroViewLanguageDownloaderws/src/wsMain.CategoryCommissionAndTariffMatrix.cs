/*
 * Client-side SOAP proxy calls for remote operations on product category commission rules,
 * cash-back payment terms, best-deal reports, handset tariff price and commission synchronisation,
 * handset-tariff matrices, daily GP totals and layaway cancellation, each passing a dealer code.
 * Each operation follows one pattern: a blocking method hands its arguments in order to Invoke and
 * casts the first returned element, and a short async overload forwards with a null userState. A
 * full async overload lazily caches a SendOrPostCallback and passes the same arguments to
 * InvokeAsync, and a private handler wraps the framework's InvokeCompletedEventArgs in a typed
 * args object and raises the matching Completed event.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Runs when an asynchronous ProductCategoryCommissionSave call finishes. The arg is the
        /// InvokeCompletedEventArgs the framework posts back, and its Results, Error, Cancelled and
        /// UserState are copied into a typed args object so subscribers can read the outcome
        /// without casting. With no subscriber attached, the outcome is dropped and nothing else
        /// observes it.
        /// </summary>
        private void OnProductCategoryCommissionSaveOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionSaveCompleted != null)) {
                // The cast is sound because InvokeAsync always hands its callback an
                // InvokeCompletedEventArgs; reusing this handler with any other callback source
                // would throw here.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionSaveCompleted(this, new ProductCategoryCommissionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// With Literal use and Wrapped style, the arguments are written as child elements of a
        /// request element named after the operation, so renaming this method or its parameters
        /// changes the XML the server receives even though the call still compiles.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductCategoryCommissionRule", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductCategoryCommissionRule(string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. A SOAP fault or
            // transport failure surfaces here as an exception rather than as a null result, and
            // the returned array holds the return value first, followed by any out parameters.
            object[] results = this.Invoke("ListProductCategoryCommissionRule", new object[] {
                        strDealerCode});
            // results[0] is the operation's return value, deserialized as a DataSet because that
            // is this method's declared return type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState, so a handler cannot tell overlapping calls of this operation
        /// apart. Use the other overload with a distinct state object when several calls may be
        /// pending at once.
        /// </summary>
        public void ListProductCategoryCommissionRuleAsync(string strDealerCode) {
            this.ListProductCategoryCommissionRuleAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// The callback delegate is created once per proxy instance and reused. Every pending call
        /// of this operation therefore completes through the same handler, and userState is the
        /// only thing that identifies which call finished.
        /// </summary>
        public void ListProductCategoryCommissionRuleAsync(string strDealerCode, object userState) {
            if ((this.ListProductCategoryCommissionRuleOperationCompleted == null)) {
                this.ListProductCategoryCommissionRuleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductCategoryCommissionRuleOperationCompleted);
            }
            // InvokeAsync returns at once. The response is delivered through the callback on the
            // synchronization context captured when the call began, which in a UI application is
            // the thread that started it. A non-null userState that is already in use by a pending
            // call is rejected by the framework.
            this.InvokeAsync("ListProductCategoryCommissionRule", new object[] {
                        strDealerCode}, this.ListProductCategoryCommissionRuleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ListProductCategoryCommissionRule. The Results array passed on
        /// holds the DataSet at index zero, matching the blocking call's results[0].
        /// </summary>
        private void OnListProductCategoryCommissionRuleOperationCompleted(object arg) {
            if ((this.ListProductCategoryCommissionRuleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListProductCategoryCommissionRuleCompleted(this, new ListProductCategoryCommissionRuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same action, namespace and binding rules as the other operations here. The request
        /// element carries six children in the order of this method's parameters.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionDetailList(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode) {
            // The order of this array must match the order of the method's parameters, because
            // Invoke serializes the values by position against this method's signature. Swapping
            // CountryID and SupplierID here would still compile, but the server would receive each
            // value under the other's name.
            object[] results = this.Invoke("ProductCategoryCommissionDetailList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        bFuture,
                        strDealerCode});
            // The DataSet comes from the response body; this proxy adds no check on its tables, so
            // callers get exactly what the server returned.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, which leaves the completion event unable to distinguish
        /// concurrent detail-list requests.
        /// </summary>
        public void ProductCategoryCommissionDetailListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode) {
            this.ProductCategoryCommissionDetailListAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, bFuture, strDealerCode, null);
        }
        
        /// <summary>
        /// The same six arguments as the blocking call, plus an optional state object that comes
        /// back unchanged in the completion event's UserState.
        /// </summary>
        public void ProductCategoryCommissionDetailListAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, bool bFuture, string strDealerCode, object userState) {
            if ((this.ProductCategoryCommissionDetailListOperationCompleted == null)) {
                this.ProductCategoryCommissionDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionDetailListOperationCompleted);
            }
            // The argument list is repeated here rather than shared with the blocking method.
            // Adding or reordering a parameter means editing the signature, this array and the
            // blocking call's array together.
            this.InvokeAsync("ProductCategoryCommissionDetailList", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        bFuture,
                        strDealerCode}, this.ProductCategoryCommissionDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryCommissionDetailListCompleted on the context captured at call
        /// time. Cancelled and Error are passed through as they are, so subscribers must check them
        /// before reading a result.
        /// </summary>
        private void OnProductCategoryCommissionDetailListOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionDetailListCompleted(this, new ProductCategoryCommissionDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action string is split across two literals and joined with an empty string. Only the
        /// joined value matters, so any edit has to keep the full action text intact.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionListByProduct" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCommissionListByProduct(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, int ProductID, bool bFuture, string strDealerCode) {
            // EffectiveDate is written by the XML serializer according to its DateTimeKind. A
            // local value carries an offset, a UTC value is marked as UTC, and an unspecified
            // value has no offset, so the same clock time can reach the server as different
            // instants.
            object[] results = this.Invoke("ProductCategoryCommissionListByProduct", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        ProductID,
                        bFuture,
                        strDealerCode});
            // Returns whatever DataSet the response held. Compared with the detail list, this
            // operation takes an extra ProductID between EffectiveDate and bFuture.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all seven arguments with a null userState.
        /// </summary>
        public void ProductCategoryCommissionListByProductAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, int ProductID, bool bFuture, string strDealerCode) {
            this.ProductCategoryCommissionListByProductAsync(CountryID, SupplierID, ProductCategoryID, EffectiveDate, ProductID, bFuture, strDealerCode, null);
        }
        
        /// <summary>
        /// Shares one cached callback across every pending ListByProduct call on this proxy
        /// instance.
        /// </summary>
        public void ProductCategoryCommissionListByProductAsync(int CountryID, int SupplierID, int ProductCategoryID, System.DateTime EffectiveDate, int ProductID, bool bFuture, string strDealerCode, object userState) {
            if ((this.ProductCategoryCommissionListByProductOperationCompleted == null)) {
                this.ProductCategoryCommissionListByProductOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCommissionListByProductOperationCompleted);
            }
            // ProductID sits fifth here, between EffectiveDate and bFuture. This must stay in step
            // with the blocking call's array and the signature, or the values will be sent under
            // the wrong element names.
            this.InvokeAsync("ProductCategoryCommissionListByProduct", new object[] {
                        CountryID,
                        SupplierID,
                        ProductCategoryID,
                        EffectiveDate,
                        ProductID,
                        bFuture,
                        strDealerCode}, this.ProductCategoryCommissionListByProductOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the framework completion data into
        /// ProductCategoryCommissionListByProductCompletedEventArgs, keeping the error and
        /// cancellation flags.
        /// </summary>
        private void OnProductCategoryCommissionListByProductOperationCompleted(object arg) {
            if ((this.ProductCategoryCommissionListByProductCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCommissionListByProductCompleted(this, new ProductCategoryCommissionListByProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action name is again split across two literals joined with an empty string. The
        /// joined text must match the service's operation name exactly.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCashBackPaymentTermDeta" +
            "ilsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryCashBackPaymentTermDetailsList(int CountryID, int ProductCategoryID, string strDealerCode) {
            // Only three values are sent. Unlike the commission list calls, there is no
            // SupplierID, date or bFuture flag.
            object[] results = this.Invoke("ProductCategoryCashBackPaymentTermDetailsList", new object[] {
                        CountryID,
                        ProductCategoryID,
                        strDealerCode});
            // The DataSet is cast directly from the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Short form that supplies a null userState.
        /// </summary>
        public void ProductCategoryCashBackPaymentTermDetailsListAsync(int CountryID, int ProductCategoryID, string strDealerCode) {
            this.ProductCategoryCashBackPaymentTermDetailsListAsync(CountryID, ProductCategoryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates the callback on first use, then starts the call without blocking.
        /// </summary>
        public void ProductCategoryCashBackPaymentTermDetailsListAsync(int CountryID, int ProductCategoryID, string strDealerCode, object userState) {
            if ((this.ProductCategoryCashBackPaymentTermDetailsListOperationCompleted == null)) {
                this.ProductCategoryCashBackPaymentTermDetailsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryCashBackPaymentTermDetailsListOperationCompleted);
            }
            this.InvokeAsync("ProductCategoryCashBackPaymentTermDetailsList", new object[] {
                        CountryID,
                        ProductCategoryID,
                        strDealerCode}, this.ProductCategoryCashBackPaymentTermDetailsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the cash-back payment term completion event with the results, error, cancellation
        /// flag and state copied from the framework arguments.
        /// </summary>
        private void OnProductCategoryCashBackPaymentTermDetailsListOperationCompleted(object arg) {
            if ((this.ProductCategoryCashBackPaymentTermDetailsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryCashBackPaymentTermDetailsListCompleted(this, new ProductCategoryCashBackPaymentTermDetailsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// BestDealReport takes bFuture as its first parameter, whereas the commission list calls
        /// place it near the end. Copying an argument array between these methods without checking
        /// the order would send values under the wrong names.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BestDealReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BestDealReport(bool bFuture, int CountryID, System.DateTime SelectedDate, int NetworkID, int HandsetID, int TariffID, string strDealerCode) {
            // Seven positional values: bFuture, CountryID, SelectedDate, NetworkID, HandsetID,
            // TariffID and strDealerCode, in that order.
            object[] results = this.Invoke("BestDealReport", new object[] {
                        bFuture,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        HandsetID,
                        TariffID,
                        strDealerCode});
            // The report comes back as a DataSet from the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Delegates to the full overload with no state object.
        /// </summary>
        public void BestDealReportAsync(bool bFuture, int CountryID, System.DateTime SelectedDate, int NetworkID, int HandsetID, int TariffID, string strDealerCode) {
            this.BestDealReportAsync(bFuture, CountryID, SelectedDate, NetworkID, HandsetID, TariffID, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion is reported through BestDealReportCompleted, raised by
        /// OnBestDealReportOperationCompleted via the cached callback.
        /// </summary>
        public void BestDealReportAsync(bool bFuture, int CountryID, System.DateTime SelectedDate, int NetworkID, int HandsetID, int TariffID, string strDealerCode, object userState) {
            if ((this.BestDealReportOperationCompleted == null)) {
                this.BestDealReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBestDealReportOperationCompleted);
            }
            this.InvokeAsync("BestDealReport", new object[] {
                        bFuture,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        HandsetID,
                        TariffID,
                        strDealerCode}, this.BestDealReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the outcome of an asynchronous BestDealReport call in
        /// BestDealReportCompletedEventArgs and raises the event if anyone is subscribed.
        /// </summary>
        private void OnBestDealReportOperationCompleted(object arg) {
            if ((this.BestDealReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BestDealReportCompleted(this, new BestDealReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This operation's binding settings match the other DataSet-returning operations; only its
        /// four parameters differ.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffPriceForSynchronizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffPriceForSynchronizing(int ProductID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // Latest is sent as a plain boolean element after EffectiveDate. Its meaning is
            // decided by the server, and the proxy only carries it.
            object[] results = this.Invoke("HandsetTariffPriceForSynchronizing", new object[] {
                        ProductID,
                        EffectiveDate,
                        Latest,
                        strDealerCode});
            // Returns the DataSet found in the first result slot of the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload with a null userState.
        /// </summary>
        public void HandsetTariffPriceForSynchronizingAsync(int ProductID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            this.HandsetTariffPriceForSynchronizingAsync(ProductID, EffectiveDate, Latest, strDealerCode, null);
        }
        
        /// <summary>
        /// Reuses one callback for every pending price-synchronising call started on this proxy
        /// instance.
        /// </summary>
        public void HandsetTariffPriceForSynchronizingAsync(int ProductID, System.DateTime EffectiveDate, bool Latest, string strDealerCode, object userState) {
            if ((this.HandsetTariffPriceForSynchronizingOperationCompleted == null)) {
                this.HandsetTariffPriceForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffPriceForSynchronizingOperationCompleted);
            }
            // Keeps the same four-value order as the blocking call: ProductID, EffectiveDate,
            // Latest and strDealerCode.
            this.InvokeAsync("HandsetTariffPriceForSynchronizing", new object[] {
                        ProductID,
                        EffectiveDate,
                        Latest,
                        strDealerCode}, this.HandsetTariffPriceForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises HandsetTariffPriceForSynchronizingCompleted with the completion data copied into
        /// the typed args.
        /// </summary>
        private void OnHandsetTariffPriceForSynchronizingOperationCompleted(object arg) {
            if ((this.HandsetTariffPriceForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandsetTariffPriceForSynchronizingCompleted(this, new HandsetTariffPriceForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action string is split and rejoined like the other long action names, and only the
        /// joined value counts.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffCommissionForSynchronizing" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffCommissionForSynchronizing(int ProductID, int SupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            // Differs from the price call by a SupplierID placed second, before EffectiveDate.
            // Five values are sent in total.
            object[] results = this.Invoke("HandsetTariffCommissionForSynchronizing", new object[] {
                        ProductID,
                        SupplierID,
                        EffectiveDate,
                        Latest,
                        strDealerCode});
            // The DataSet is taken from the first element of the results array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards the five arguments with no state object.
        /// </summary>
        public void HandsetTariffCommissionForSynchronizingAsync(int ProductID, int SupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode) {
            this.HandsetTariffCommissionForSynchronizingAsync(ProductID, SupplierID, EffectiveDate, Latest, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback only if it is not already cached, then queues the call.
        /// </summary>
        public void HandsetTariffCommissionForSynchronizingAsync(int ProductID, int SupplierID, System.DateTime EffectiveDate, bool Latest, string strDealerCode, object userState) {
            if ((this.HandsetTariffCommissionForSynchronizingOperationCompleted == null)) {
                this.HandsetTariffCommissionForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffCommissionForSynchronizingOperationCompleted);
            }
            // Argument order must match the signature exactly, with SupplierID second and
            // strDealerCode last.
            this.InvokeAsync("HandsetTariffCommissionForSynchronizing", new object[] {
                        ProductID,
                        SupplierID,
                        EffectiveDate,
                        Latest,
                        strDealerCode}, this.HandsetTariffCommissionForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the commission synchronising call. It raises
        /// HandsetTariffCommissionForSynchronizingCompleted only when a subscriber exists.
        /// </summary>
        private void OnHandsetTariffCommissionForSynchronizingOperationCompleted(object arg) {
            if ((this.HandsetTariffCommissionForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandsetTariffCommissionForSynchronizingCompleted(this, new HandsetTariffCommissionForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name is spelled as the service defines it. The action string and the
        /// Invoke name below must match it character for character, or the server will not
        /// recognise the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HansetTariffMetrix", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HansetTariffMetrix(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string strDealerCode) {
            // Nine positional values, starting with bFuture and ending with strDealerCode. The ID
            // parameters are all int, so a misordered entry still compiles.
            object[] results = this.Invoke("HansetTariffMetrix", new object[] {
                        bFuture,
                        ProductCategoryID,
                        SupplierID,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        BusinessTypeID,
                        ConnectionTypeID,
                        strDealerCode});
            // Returns the matrix as a DataSet. The Byte variant below takes the same inputs but
            // returns raw bytes instead.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Short overload that passes a null userState along with the nine arguments.
        /// </summary>
        public void HansetTariffMetrixAsync(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string strDealerCode) {
            this.HansetTariffMetrixAsync(bFuture, ProductCategoryID, SupplierID, CountryID, SelectedDate, NetworkID, BusinessTypeID, ConnectionTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Caches the completion callback on first use and then starts the matrix request without
        /// blocking.
        /// </summary>
        public void HansetTariffMetrixAsync(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string strDealerCode, object userState) {
            if ((this.HansetTariffMetrixOperationCompleted == null)) {
                this.HansetTariffMetrixOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHansetTariffMetrixOperationCompleted);
            }
            // Must list the nine values in the same order as the blocking HansetTariffMetrix call
            // and its signature.
            this.InvokeAsync("HansetTariffMetrix", new object[] {
                        bFuture,
                        ProductCategoryID,
                        SupplierID,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        BusinessTypeID,
                        ConnectionTypeID,
                        strDealerCode}, this.HansetTariffMetrixOperationCompleted, userState);
        }
        
        /// <summary>
        /// Copies the completion data into HansetTariffMetrixCompletedEventArgs and raises the
        /// event on the captured context.
        /// </summary>
        private void OnHansetTariffMetrixOperationCompleted(object arg) {
            if ((this.HansetTariffMetrixCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HansetTariffMetrixCompleted(this, new HansetTariffMetrixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return value is declared as base64Binary, so the response element's base64 text is
        /// decoded into a byte array instead of being read as a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HansetTariffMetrixByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] HansetTariffMetrixByte(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string strDealerCode) {
            // Takes the same nine values in the same order as HansetTariffMetrix; only the shape
            // of the returned data differs.
            object[] results = this.Invoke("HansetTariffMetrixByte", new object[] {
                        bFuture,
                        ProductCategoryID,
                        SupplierID,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        BusinessTypeID,
                        ConnectionTypeID,
                        strDealerCode});
            // The proxy hands back the decoded bytes without interpreting them; callers are
            // responsible for turning them into usable data.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void HansetTariffMetrixByteAsync(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string strDealerCode) {
            this.HansetTariffMetrixByteAsync(bFuture, ProductCategoryID, SupplierID, CountryID, SelectedDate, NetworkID, BusinessTypeID, ConnectionTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses its own cached callback, separate from the DataSet matrix call, so completions of
        /// the two operations are never mixed.
        /// </summary>
        public void HansetTariffMetrixByteAsync(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string strDealerCode, object userState) {
            if ((this.HansetTariffMetrixByteOperationCompleted == null)) {
                this.HansetTariffMetrixByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHansetTariffMetrixByteOperationCompleted);
            }
            // Same nine-value order as the blocking byte call.
            this.InvokeAsync("HansetTariffMetrixByte", new object[] {
                        bFuture,
                        ProductCategoryID,
                        SupplierID,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        BusinessTypeID,
                        ConnectionTypeID,
                        strDealerCode}, this.HansetTariffMetrixByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises HansetTariffMetrixByteCompleted with the decoded bytes carried in the results
        /// array.
        /// </summary>
        private void OnHansetTariffMetrixByteOperationCompleted(object arg) {
            if ((this.HansetTariffMetrixByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HansetTariffMetrixByteCompleted(this, new HansetTariffMetrixByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Like HansetTariffMetrixByte, this returns base64-decoded bytes. It adds ElementName and
        /// IsTariffCategory between ConnectionTypeID and strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HansetTariffMetrixForAddonByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] HansetTariffMetrixForAddonByte(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string ElementName, bool IsTariffCategory, string strDealerCode) {
            // Eleven positional values, with ElementName ninth and IsTariffCategory tenth.
            // Inserting them anywhere else would shift every following element.
            object[] results = this.Invoke("HansetTariffMetrixForAddonByte", new object[] {
                        bFuture,
                        ProductCategoryID,
                        SupplierID,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        BusinessTypeID,
                        ConnectionTypeID,
                        ElementName,
                        IsTariffCategory,
                        strDealerCode});
            // Returns the raw byte array from the first result slot.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Delegates to the full overload with all eleven arguments and a null userState.
        /// </summary>
        public void HansetTariffMetrixForAddonByteAsync(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string ElementName, bool IsTariffCategory, string strDealerCode) {
            this.HansetTariffMetrixForAddonByteAsync(bFuture, ProductCategoryID, SupplierID, CountryID, SelectedDate, NetworkID, BusinessTypeID, ConnectionTypeID, ElementName, IsTariffCategory, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback is cached separately from the other matrix calls, so each operation's
        /// pending calls finish through their own handler.
        /// </summary>
        public void HansetTariffMetrixForAddonByteAsync(bool bFuture, int ProductCategoryID, int SupplierID, int CountryID, System.DateTime SelectedDate, int NetworkID, int BusinessTypeID, int ConnectionTypeID, string ElementName, bool IsTariffCategory, string strDealerCode, object userState) {
            if ((this.HansetTariffMetrixForAddonByteOperationCompleted == null)) {
                this.HansetTariffMetrixForAddonByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHansetTariffMetrixForAddonByteOperationCompleted);
            }
            // Must mirror the eleven-value order of the blocking call and the signature.
            this.InvokeAsync("HansetTariffMetrixForAddonByte", new object[] {
                        bFuture,
                        ProductCategoryID,
                        SupplierID,
                        CountryID,
                        SelectedDate,
                        NetworkID,
                        BusinessTypeID,
                        ConnectionTypeID,
                        ElementName,
                        IsTariffCategory,
                        strDealerCode}, this.HansetTariffMetrixForAddonByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion data in HansetTariffMetrixForAddonByteCompletedEventArgs and raises
        /// the event if subscribed.
        /// </summary>
        private void OnHansetTariffMetrixForAddonByteOperationCompleted(object arg) {
            if ((this.HansetTariffMetrixForAddonByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HansetTariffMetrixForAddonByteCompleted(this, new HansetTariffMetrixForAddonByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This operation returns a boolean rather than a DataSet. Its last parameter is named
        /// DealerCode rather than strDealerCode, and that name becomes the element name in the
        /// request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CalculateGPDailyTotal", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CalculateGPDailyTotal(int InvoiceID, int ConnectionID, System.DateTime EffectiveDate, bool WithConnectedStatus, string DealerCode) {
            // Five values are sent: InvoiceID, ConnectionID, EffectiveDate, WithConnectedStatus
            // and DealerCode.
            object[] results = this.Invoke("CalculateGPDailyTotal", new object[] {
                        InvoiceID,
                        ConnectionID,
                        EffectiveDate,
                        WithConnectedStatus,
                        DealerCode});
            // The boolean is unboxed from results[0] and returned as is. A false value is the
            // server's answer, while transport or SOAP failures arrive earlier as exceptions from
            // Invoke.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState to the full overload.
        /// </summary>
        public void CalculateGPDailyTotalAsync(int InvoiceID, int ConnectionID, System.DateTime EffectiveDate, bool WithConnectedStatus, string DealerCode) {
            this.CalculateGPDailyTotalAsync(InvoiceID, ConnectionID, EffectiveDate, WithConnectedStatus, DealerCode, null);
        }
        
        /// <summary>
        /// Lazily builds the callback, then starts the GP total calculation without waiting for it.
        /// </summary>
        public void CalculateGPDailyTotalAsync(int InvoiceID, int ConnectionID, System.DateTime EffectiveDate, bool WithConnectedStatus, string DealerCode, object userState) {
            if ((this.CalculateGPDailyTotalOperationCompleted == null)) {
                this.CalculateGPDailyTotalOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCalculateGPDailyTotalOperationCompleted);
            }
            // Keeps the same five-value order as the blocking call.
            this.InvokeAsync("CalculateGPDailyTotal", new object[] {
                        InvoiceID,
                        ConnectionID,
                        EffectiveDate,
                        WithConnectedStatus,
                        DealerCode}, this.CalculateGPDailyTotalOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CalculateGPDailyTotalCompleted, carrying the boolean result inside the results
        /// array.
        /// </summary>
        private void OnCalculateGPDailyTotalOperationCompleted(object arg) {
            if ((this.CalculateGPDailyTotalCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CalculateGPDailyTotalCompleted(this, new CalculateGPDailyTotalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The request carries SaleOrderID, EmployeeID and DealerCode as elements of the wrapper,
        /// in that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CancelLayaway", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CancelLayaway(int SaleOrderID, int EmployeeID, string DealerCode) {
            // Blocks until the server answers. Failures surface as exceptions rather than as a
            // false return value.
            object[] results = this.Invoke("CancelLayaway", new object[] {
                        SaleOrderID,
                        EmployeeID,
                        DealerCode});
            // Returns the boolean from the first result slot exactly as the server sent it.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Short overload that supplies a null userState.
        /// </summary>
        public void CancelLayawayAsync(int SaleOrderID, int EmployeeID, string DealerCode) {
            this.CancelLayawayAsync(SaleOrderID, EmployeeID, DealerCode, null);
        }
        
        /// <summary>
        /// The callback cached in CancelLayawayOperationCompleted is created on first use and
        /// reused for later cancellations on this proxy instance.
        /// </summary>
        public void CancelLayawayAsync(int SaleOrderID, int EmployeeID, string DealerCode, object userState) {
            if ((this.CancelLayawayOperationCompleted == null)) {
                this.CancelLayawayOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCancelLayawayOperationCompleted);
            }
            // Starts the cancellation without blocking; the outcome is delivered later through the
            // cached callback together with the state object passed in.
            this.InvokeAsync("CancelLayaway", new object[] {
                        SaleOrderID,
                        EmployeeID,
                        DealerCode}, this.CancelLayawayOperationCompleted, userState);
        }
    }
}
