/*
 * Sends SOAP requests to the wsMain web service and hands back the replies, mostly as DataSets,
 * for handset and tariff pricing, cost, commission and save calls and for product validation,
 * activation and search calls. Each operation has a blocking method that packs its arguments into
 * an object array in signature order, calls the base Invoke, and casts the first returned value.
 * Most operations also have a pair of Async overloads. These create one SendOrPostCallback per
 * operation on first use and pass it to InvokeAsync. When the call finishes, the matching private
 * On...OperationCompleted method wraps the base completion arguments in a typed EventArgs and
 * calls the matching private handler field, but only if that field is set.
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
        /// One completion callback per asynchronous operation. Each starts null and is created on
        /// the first matching Async call, then reused for every later call of that operation on
        /// this proxy instance instead of allocating a new delegate each time.
        /// </summary>
        private System.Threading.SendOrPostCallback HansetTariffInMetrixOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffCombinationDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffPriceDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffCashBackDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffCommissionDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetCostDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback HandsetTariffSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductCodeValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductActiveUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductNameValidationOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductSearchForProductSetupOperationCompleted;
        
        /// <summary>
        /// Typed completion handlers, one per operation. The On...OperationCompleted methods call
        /// them only when they are non-null, so an asynchronous call that finishes while its field
        /// is null produces no notification, and its result or error is not delivered anywhere.
        /// </summary>
        private CancelLayawayCompletedEventHandler cancelLayawayCompleted;
        
        private HansetTariffInMetrixCompletedEventHandler hansetTariffInMetrixCompleted;
        
        private HandsetTariffCombinationDetailsCompletedEventHandler handsetTariffCombinationDetailsCompleted;
        
        private HandsetTariffPriceDetailsCompletedEventHandler handsetTariffPriceDetailsCompleted;
        
        private HandsetTariffCashBackDetailsCompletedEventHandler handsetTariffCashBackDetailsCompleted;
        
        private HandsetTariffCommissionDetailsCompletedEventHandler handsetTariffCommissionDetailsCompleted;
        
        private HandsetCostDetailsCompletedEventHandler handsetCostDetailsCompleted;
        
        private HandsetTariffSaveCompletedEventHandler handsetTariffSaveCompleted;
        
        private ProductCodeValidationCompletedEventHandler productCodeValidationCompleted;
        
        private ProductActiveUpdateCompletedEventHandler productActiveUpdateCompleted;
        
        private ProductNameValidationCompletedEventHandler productNameValidationCompleted;
        
        private ProductSearchCompletedEventHandler productSearchCompleted;
        
        private ProductSearchForProductSetupCompletedEventHandler productSearchForProductSetupCompleted;
        
        /// <remarks/>
        private void OnCancelLayawayOperationCompleted(object arg) {
            // Without a handler set, the completion is dropped here; nothing is queued for a
            // handler attached later.
            if ((this.cancelLayawayCompleted != null)) {
                // InvokeAsync passes an InvokeCompletedEventArgs to its callback, so this cast
                // matches what the base class supplies; any other argument type would throw
                // InvalidCastException.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are forwarded as they are, so the
                // handler sees the same failure, cancellation flag and caller token that
                // InvokeAsync reported.
                this.cancelLayawayCompleted(this, new CancelLayawayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HansetTariffInMetrix", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HansetTariffInMetrix(int iNetworkID, int iServiceProviderID, int iHandsetID, int iTariffID, string strDealerCode) {
            // Blocks until the SOAP reply arrives. Invoke matches the array to this method's
            // parameters by position, so the element order must stay exactly as in the signature
            // (network, service provider, handset, tariff, dealer code). A SOAP fault from the
            // service is thrown here as an exception rather than returned.
            object[] results = this.Invoke("HansetTariffInMetrix", new object[] {
                        iNetworkID,
                        iServiceProviderID,
                        iHandsetID,
                        iTariffID,
                        strDealerCode});
            // The wrapped reply carries a single return value at index 0. The cast yields null if
            // the service sent no DataSet and throws InvalidCastException if the value has another
            // type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HansetTariffInMetrixAsync(int iNetworkID, int iServiceProviderID, int iHandsetID, int iTariffID, string strDealerCode) {
            // Forwards with a null userState, so completions of overlapping calls of this
            // operation cannot be told apart by UserState in the event arguments.
            this.HansetTariffInMetrixAsync(iNetworkID, iServiceProviderID, iHandsetID, iTariffID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HansetTariffInMetrixAsync(int iNetworkID, int iServiceProviderID, int iHandsetID, int iTariffID, string strDealerCode, object userState) {
            // Creates the shared callback on the first asynchronous call. It targets
            // OnHansetTariffInMetrixOperationCompleted, which turns the raw completion into the
            // typed event.
            if ((this.HansetTariffInMetrixOperationCompleted == null)) {
                this.HansetTariffInMetrixOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHansetTariffInMetrixOperationCompleted);
            }
            // Returns at once while the request runs in the background. The callback later
            // receives the results, any error, the cancelled flag and the userState given here.
            this.InvokeAsync("HansetTariffInMetrix", new object[] {
                        iNetworkID,
                        iServiceProviderID,
                        iHandsetID,
                        iTariffID,
                        strDealerCode}, this.HansetTariffInMetrixOperationCompleted, userState);
        }

        private void OnHansetTariffInMetrixOperationCompleted(object arg) {
            // The handler field is read at completion time, not at call time, so whichever handler
            // is set when the reply comes back is the one that gets called.
            if ((this.hansetTariffInMetrixCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.hansetTariffInMetrixCompleted(this, new HansetTariffInMetrixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffCombinationDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffCombinationDetails(string HandsetIDList, string TariffIDList, bool bFuture, int SupplierID, int CountryID, System.DateTime DateTime, string strDealerCode) {
            // The handset and tariff ID lists are plain strings passed through without splitting
            // or checking, so any list format they must follow is enforced only by the service.
            // The DateTime value is serialised as an XML date-time along with the other six
            // arguments, in signature order.
            object[] results = this.Invoke("HandsetTariffCombinationDetails", new object[] {
                        HandsetIDList,
                        TariffIDList,
                        bFuture,
                        SupplierID,
                        CountryID,
                        DateTime,
                        strDealerCode});
            // Index 0 holds the single DataSet return value; a null reply gives null here instead
            // of an exception.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffCombinationDetailsAsync(string HandsetIDList, string TariffIDList, bool bFuture, int SupplierID, int CountryID, System.DateTime DateTime, string strDealerCode) {
            // Forwards all seven arguments unchanged and adds a null userState.
            this.HandsetTariffCombinationDetailsAsync(HandsetIDList, TariffIDList, bFuture, SupplierID, CountryID, DateTime, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffCombinationDetailsAsync(string HandsetIDList, string TariffIDList, bool bFuture, int SupplierID, int CountryID, System.DateTime DateTime, string strDealerCode, object userState) {
            // Lazily creates the callback bound to
            // OnHandsetTariffCombinationDetailsOperationCompleted, then keeps it for every later
            // call of this operation.
            if ((this.HandsetTariffCombinationDetailsOperationCompleted == null)) {
                this.HandsetTariffCombinationDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffCombinationDetailsOperationCompleted);
            }
            // The same seven arguments in the same order as the blocking call, so both paths send
            // an identical request body.
            this.InvokeAsync("HandsetTariffCombinationDetails", new object[] {
                        HandsetIDList,
                        TariffIDList,
                        bFuture,
                        SupplierID,
                        CountryID,
                        DateTime,
                        strDealerCode}, this.HandsetTariffCombinationDetailsOperationCompleted, userState);
        }

        private void OnHandsetTariffCombinationDetailsOperationCompleted(object arg) {
            // Converts the completion into HandsetTariffCombinationDetailsCompletedEventArgs only
            // when a handler is present.
            if ((this.handsetTariffCombinationDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffCombinationDetailsCompleted(this, new HandsetTariffCombinationDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffPriceDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffPriceDetails(bool bFuture, int HandsetID, int TariffID, int CountryID, bool bLatest, System.DateTime DateTime, string strDealerCode) {
            // Order matters: bFuture, HandsetID, TariffID, CountryID, bLatest, DateTime, dealer
            // code. The two booleans sit at positions 0 and 4, so swapping them in the array would
            // send the wrong flags without any compile error, because the array is typed object.
            object[] results = this.Invoke("HandsetTariffPriceDetails", new object[] {
                        bFuture,
                        HandsetID,
                        TariffID,
                        CountryID,
                        bLatest,
                        DateTime,
                        strDealerCode});
            // The cast returns the reply DataSet as deserialised; no rows or tables are checked
            // here, so an empty DataSet reaches the caller as it is.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffPriceDetailsAsync(bool bFuture, int HandsetID, int TariffID, int CountryID, bool bLatest, System.DateTime DateTime, string strDealerCode) {
            // Forwards with a null userState for callers that do not need to match completions to
            // requests.
            this.HandsetTariffPriceDetailsAsync(bFuture, HandsetID, TariffID, CountryID, bLatest, DateTime, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffPriceDetailsAsync(bool bFuture, int HandsetID, int TariffID, int CountryID, bool bLatest, System.DateTime DateTime, string strDealerCode, object userState) {
            // Reuses one callback delegate for all price-detail requests made through this proxy.
            if ((this.HandsetTariffPriceDetailsOperationCompleted == null)) {
                this.HandsetTariffPriceDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffPriceDetailsOperationCompleted);
            }
            // Starts the request without blocking; the result is delivered only through
            // OnHandsetTariffPriceDetailsOperationCompleted.
            this.InvokeAsync("HandsetTariffPriceDetails", new object[] {
                        bFuture,
                        HandsetID,
                        TariffID,
                        CountryID,
                        bLatest,
                        DateTime,
                        strDealerCode}, this.HandsetTariffPriceDetailsOperationCompleted, userState);
        }

        private void OnHandsetTariffPriceDetailsOperationCompleted(object arg) {
            // A null handler field means the finished price-detail call raises nothing.
            if ((this.handsetTariffPriceDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffPriceDetailsCompleted(this, new HandsetTariffPriceDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffCashBackDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffCashBackDetails(bool bFuture, int HandsetID, int TariffID, int CountryID, bool bLatest, System.DateTime DateTime, string strDealerCode) {
            // Takes the same seven parameters in the same order as the price-detail call, only the
            // SOAP operation name differs, so a request built for one matches the other's layout.
            object[] results = this.Invoke("HandsetTariffCashBackDetails", new object[] {
                        bFuture,
                        HandsetID,
                        TariffID,
                        CountryID,
                        bLatest,
                        DateTime,
                        strDealerCode});
            // Returns the first reply value as a DataSet, or null if the reply held none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffCashBackDetailsAsync(bool bFuture, int HandsetID, int TariffID, int CountryID, bool bLatest, System.DateTime DateTime, string strDealerCode) {
            // Passes null as userState; every other argument is forwarded in place.
            this.HandsetTariffCashBackDetailsAsync(bFuture, HandsetID, TariffID, CountryID, bLatest, DateTime, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffCashBackDetailsAsync(bool bFuture, int HandsetID, int TariffID, int CountryID, bool bLatest, System.DateTime DateTime, string strDealerCode, object userState) {
            // First asynchronous cash-back call creates the callback; later calls reuse it.
            if ((this.HandsetTariffCashBackDetailsOperationCompleted == null)) {
                this.HandsetTariffCashBackDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffCashBackDetailsOperationCompleted);
            }
            // Uses the operation name HansetTariffCashBackDetails so InvokeAsync finds the SOAP
            // metadata on the blocking method of that name.
            this.InvokeAsync("HandsetTariffCashBackDetails", new object[] {
                        bFuture,
                        HandsetID,
                        TariffID,
                        CountryID,
                        bLatest,
                        DateTime,
                        strDealerCode}, this.HandsetTariffCashBackDetailsOperationCompleted, userState);
        }

        private void OnHandsetTariffCashBackDetailsOperationCompleted(object arg) {
            // Only raises the typed cash-back completion when a handler is attached.
            if ((this.handsetTariffCashBackDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffCashBackDetailsCompleted(this, new HandsetTariffCashBackDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffCommissionDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffCommissionDetails(bool bFuture, int HandsetID, int TariffID, int CountryID, int SupplierID, bool bLatest, System.DateTime DateTime, string strDealerCode) {
            // Like the price-detail layout but with SupplierID inserted after CountryID. For
            // example, CountryID is at index 3 and SupplierID at index 4, which pushes bLatest to
            // 5, DateTime to 6 and the dealer code to 7, so this array has eight elements where
            // the price call has seven.
            object[] results = this.Invoke("HandsetTariffCommissionDetails", new object[] {
                        bFuture,
                        HandsetID,
                        TariffID,
                        CountryID,
                        SupplierID,
                        bLatest,
                        DateTime,
                        strDealerCode});
            // A non-DataSet reply value would throw InvalidCastException here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffCommissionDetailsAsync(bool bFuture, int HandsetID, int TariffID, int CountryID, int SupplierID, bool bLatest, System.DateTime DateTime, string strDealerCode) {
            // Forwards all eight arguments and a null userState.
            this.HandsetTariffCommissionDetailsAsync(bFuture, HandsetID, TariffID, CountryID, SupplierID, bLatest, DateTime, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffCommissionDetailsAsync(bool bFuture, int HandsetID, int TariffID, int CountryID, int SupplierID, bool bLatest, System.DateTime DateTime, string strDealerCode, object userState) {
            // The commission callback is created once and then shared by all asynchronous
            // commission requests.
            if ((this.HandsetTariffCommissionDetailsOperationCompleted == null)) {
                this.HandsetTariffCommissionDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffCommissionDetailsOperationCompleted);
            }
            // The argument order must match the eight-element order of the blocking call,
            // including SupplierID before bLatest.
            this.InvokeAsync("HandsetTariffCommissionDetails", new object[] {
                        bFuture,
                        HandsetID,
                        TariffID,
                        CountryID,
                        SupplierID,
                        bLatest,
                        DateTime,
                        strDealerCode}, this.HandsetTariffCommissionDetailsOperationCompleted, userState);
        }

        private void OnHandsetTariffCommissionDetailsOperationCompleted(object arg) {
            // Does nothing when no commission handler is set, so the reply is dropped.
            if ((this.handsetTariffCommissionDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffCommissionDetailsCompleted(this, new HandsetTariffCommissionDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetCostDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetCostDetails(int HandsetID, int CountryID, string strDealerCode) {
            // The shortest request in this group: handset, country and dealer code only, with no
            // date or future and latest flags, so the service receives nothing that chooses a
            // point in time.
            object[] results = this.Invoke("HandsetCostDetails", new object[] {
                        HandsetID,
                        CountryID,
                        strDealerCode});
            // The single return value is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetCostDetailsAsync(int HandsetID, int CountryID, string strDealerCode) {
            // Forwards with a null userState.
            this.HandsetCostDetailsAsync(HandsetID, CountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetCostDetailsAsync(int HandsetID, int CountryID, string strDealerCode, object userState) {
            // Creates the cost-detail callback the first time an asynchronous cost request is
            // made.
            if ((this.HandsetCostDetailsOperationCompleted == null)) {
                this.HandsetCostDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetCostDetailsOperationCompleted);
            }
            // Returns at once; the reply arrives through OnHandsetCostDetailsOperationCompleted.
            this.InvokeAsync("HandsetCostDetails", new object[] {
                        HandsetID,
                        CountryID,
                        strDealerCode}, this.HandsetCostDetailsOperationCompleted, userState);
        }

        private void OnHandsetCostDetailsOperationCompleted(object arg) {
            // Raises HandsetCostDetailsCompletedEventArgs only when a handler exists.
            if ((this.handsetCostDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetCostDetailsCompleted(this, new HandsetCostDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffSave(System.Data.DataSet DSPrice, System.Data.DataSet DSCommission, System.Data.DataSet DSCostPrice, string strDealerCode) {
            // The three DataSets are serialised with their current contents in the order price,
            // commission, cost price, followed by the dealer code. Nothing here checks them for
            // null or emptiness before sending.
            object[] results = this.Invoke("HandsetTariffSave", new object[] {
                        DSPrice,
                        DSCommission,
                        DSCostPrice,
                        strDealerCode});
            // The service answers with a DataSet, not a success flag, so the caller must inspect
            // its contents to learn how the save went.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffSaveAsync(System.Data.DataSet DSPrice, System.Data.DataSet DSCommission, System.Data.DataSet DSCostPrice, string strDealerCode) {
            // Forwards the three DataSets and dealer code with a null userState.
            this.HandsetTariffSaveAsync(DSPrice, DSCommission, DSCostPrice, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffSaveAsync(System.Data.DataSet DSPrice, System.Data.DataSet DSCommission, System.Data.DataSet DSCostPrice, string strDealerCode, object userState) {
            // Creates the save callback once per proxy instance.
            if ((this.HandsetTariffSaveOperationCompleted == null)) {
                this.HandsetTariffSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffSaveOperationCompleted);
            }
            // The DataSets are serialised when the request is built, so changes made to them after
            // the request has been sent are not part of it.
            this.InvokeAsync("HandsetTariffSave", new object[] {
                        DSPrice,
                        DSCommission,
                        DSCostPrice,
                        strDealerCode}, this.HandsetTariffSaveOperationCompleted, userState);
        }

        private void OnHandsetTariffSaveOperationCompleted(object arg) {
            // Without a save handler the completion is discarded, including any error it carries.
            if ((this.handsetTariffSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.handsetTariffSaveCompleted(this, new HandsetTariffSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCodeValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCodeValidation(string ProductCode, int ProductID, string strDealerCode) {
            // Sends the code together with a product ID. The reply comes back as a DataSet rather
            // than a bool, so the caller reads the validation outcome from its contents.
            object[] results = this.Invoke("ProductCodeValidation", new object[] {
                        ProductCode,
                        ProductID,
                        strDealerCode});
            // Returns the DataSet at index 0, or null if the reply held none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCodeValidationAsync(string ProductCode, int ProductID, string strDealerCode) {
            // Forwards with a null userState.
            this.ProductCodeValidationAsync(ProductCode, ProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCodeValidationAsync(string ProductCode, int ProductID, string strDealerCode, object userState) {
            // Creates the code-validation callback the first time it is needed.
            if ((this.ProductCodeValidationOperationCompleted == null)) {
                this.ProductCodeValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCodeValidationOperationCompleted);
            }
            // Arguments follow the blocking call's order: code, product ID, dealer code.
            this.InvokeAsync("ProductCodeValidation", new object[] {
                        ProductCode,
                        ProductID,
                        strDealerCode}, this.ProductCodeValidationOperationCompleted, userState);
        }

        private void OnProductCodeValidationOperationCompleted(object arg) {
            // Only raises the typed code-validation event when a handler is assigned.
            if ((this.productCodeValidationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.productCodeValidationCompleted(this, new ProductCodeValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductActiveUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductActiveUpdate(System.Data.DataSet ds, string strDealerCode) {
            // Sends one DataSet plus the dealer code and expects a boolean back.
            object[] results = this.Invoke("ProductActiveUpdate", new object[] {
                        ds,
                        strDealerCode});
            // This is an unboxing cast: a bool reply is returned directly, but if results[0] were
            // null it would throw NullReferenceException instead of giving false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductActiveUpdateAsync(System.Data.DataSet ds, string strDealerCode) {
            // Forwards with a null userState.
            this.ProductActiveUpdateAsync(ds, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductActiveUpdateAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // Creates the active-update callback once and reuses it.
            if ((this.ProductActiveUpdateOperationCompleted == null)) {
                this.ProductActiveUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductActiveUpdateOperationCompleted);
            }
            // The DataSet is serialised into the background request together with the dealer code.
            this.InvokeAsync("ProductActiveUpdate", new object[] {
                        ds,
                        strDealerCode}, this.ProductActiveUpdateOperationCompleted, userState);
        }

        private void OnProductActiveUpdateOperationCompleted(object arg) {
            // When no handler is set, the boolean outcome of the background update is never
            // reported.
            if ((this.productActiveUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.productActiveUpdateCompleted(this, new ProductActiveUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductNameValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductNameValidation(string ProductName, int ProductID, string strDealerCode) {
            // Same shape as the code-validation call but sends a product name in place of the
            // code, with the product ID and dealer code in the same positions.
            object[] results = this.Invoke("ProductNameValidation", new object[] {
                        ProductName,
                        ProductID,
                        strDealerCode});
            // The reply value at index 0 is returned as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductNameValidationAsync(string ProductName, int ProductID, string strDealerCode) {
            // Forwards with a null userState.
            this.ProductNameValidationAsync(ProductName, ProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductNameValidationAsync(string ProductName, int ProductID, string strDealerCode, object userState) {
            // Creates the name-validation callback on first use.
            if ((this.ProductNameValidationOperationCompleted == null)) {
                this.ProductNameValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductNameValidationOperationCompleted);
            }
            // Argument order: name, product ID, dealer code, matching the blocking call.
            this.InvokeAsync("ProductNameValidation", new object[] {
                        ProductName,
                        ProductID,
                        strDealerCode}, this.ProductNameValidationOperationCompleted, userState);
        }

        private void OnProductNameValidationOperationCompleted(object arg) {
            // Raises ProductNameValidationCompletedEventArgs only if a handler is present.
            if ((this.productNameValidationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.productNameValidationCompleted(this, new ProductNameValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearch(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string strDealerCode) {
            // Ten values are sent in signature order. bActive is declared int, not bool, so it
            // goes on the wire as an integer, and any meaning of its values is decided by the
            // service. The string filters are passed as given, whether empty or null.
            object[] results = this.Invoke("ProductSearch", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        strDealerCode});
            // Returns the search result DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string strDealerCode) {
            // Forwards all ten filters and a null userState.
            this.ProductSearchAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string strDealerCode, object userState) {
            // Creates the search callback the first time an asynchronous search starts.
            if ((this.ProductSearchOperationCompleted == null)) {
                this.ProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchOperationCompleted);
            }
            // The ten-element order must match the blocking call exactly, or the filters would be
            // applied to the wrong fields.
            this.InvokeAsync("ProductSearch", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        strDealerCode}, this.ProductSearchOperationCompleted, userState);
        }

        private void OnProductSearchOperationCompleted(object arg) {
            // No handler means search results from the background call are dropped.
            if ((this.productSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.productSearchCompleted(this, new ProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchForProductSetup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchForProductSetup(string SearchString, int SupplierID, string AccountCode, bool IsActive, int ProductCategoryID, int DepartmentID, int ManufactureID, bool bShowAll, int SiteID, string strDealerCode) {
            // Unlike ProductSearch, the active filter here is a true bool (IsActive), and it adds
            // bShowAll and SiteID. The array order is search string, supplier, account code,
            // IsActive, category, department, manufacturer, bShowAll, site, dealer code.
            object[] results = this.Invoke("ProductSearchForProductSetup", new object[] {
                        SearchString,
                        SupplierID,
                        AccountCode,
                        IsActive,
                        ProductCategoryID,
                        DepartmentID,
                        ManufactureID,
                        bShowAll,
                        SiteID,
                        strDealerCode});
            // Returns the first reply value as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchForProductSetupAsync(string SearchString, int SupplierID, string AccountCode, bool IsActive, int ProductCategoryID, int DepartmentID, int ManufactureID, bool bShowAll, int SiteID, string strDealerCode) {
            // Forwards all ten arguments with a null userState.
            this.ProductSearchForProductSetupAsync(SearchString, SupplierID, AccountCode, IsActive, ProductCategoryID, DepartmentID, ManufactureID, bShowAll, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSearchForProductSetupAsync(string SearchString, int SupplierID, string AccountCode, bool IsActive, int ProductCategoryID, int DepartmentID, int ManufactureID, bool bShowAll, int SiteID, string strDealerCode, object userState) {
            // Creates the product-setup search callback once per proxy instance.
            if ((this.ProductSearchForProductSetupOperationCompleted == null)) {
                this.ProductSearchForProductSetupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchForProductSetupOperationCompleted);
            }
            // Starts the background request; its completion goes through
            // OnProductSearchForProductSetupOperationCompleted.
            this.InvokeAsync("ProductSearchForProductSetup", new object[] {
                        SearchString,
                        SupplierID,
                        AccountCode,
                        IsActive,
                        ProductCategoryID,
                        DepartmentID,
                        ManufactureID,
                        bShowAll,
                        SiteID,
                        strDealerCode}, this.ProductSearchForProductSetupOperationCompleted, userState);
        }

        private void OnProductSearchForProductSetupOperationCompleted(object arg) {
            // Raises the typed product-setup completion only when a handler is set.
            if ((this.productSearchForProductSetupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.productSearchForProductSetupCompleted(this, new ProductSearchForProductSetupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSynchronisingSearch01", RequestElementName="ProductSynchronisingSearch01", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSynchronisingSearch01Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSynchronisingSearch01Result")]
        public System.Data.DataSet ProductSynchronisingSearch(string sNameORProductCode, string sSupplierIDList, int iProductClassID, int iProductTypeID, int iManufacturerID, bool bActiveOnly, System.DateTime ModifiedDate, string SearchingDealerCode, int iDeptID, int iCatID, string strDealerCode) {
            // The name passed to Invoke is this C# method's name, which the base class uses to
            // find the SOAP metadata. The attributes above map it onto the service's
            // ProductSynchronisingSearch01 request, response and result elements. Eleven arguments
            // are sent in signature order, with SearchingDealerCode at index 7 separate from the
            // final strDealerCode.
            object[] results = this.Invoke("ProductSynchronisingSearch", new object[] {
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
                        strDealerCode});
            // The return value, read from the ProductSynchronisingSearch01Result element, is cast
            // to DataSet; a missing value yields null.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
