/*
 * Client-side SOAP proxy calls for handset and tariff prices, cash-back and commissions, plus a
 * product price history request. Most operations come as a blocking method and a pair of Async
 * overloads. The blocking method packs its arguments into an object array in signature order,
 * calls Invoke and returns results[0] cast to DataSet for lists or left as object for saves. The
 * short Async overload passes a null userState to the long one. The long one creates a
 * SendOrPostCallback on first use, caches it in a field and calls InvokeAsync. On completion, the
 * matching On...OperationCompleted method rewraps the InvokeCompletedEventArgs and raises the
 * public ...Completed event of wsMain.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : SoapHttpClientProtocol {
        
        /// <summary>
        /// Every call made through this overload reports a null UserState, so
        /// ProductPriceHistoryListCompleted handlers cannot tell two such calls apart by state
        /// alone.
        /// </summary>
        public void ProductPriceHistoryListAsync(int ProductID, int SupplierID, int CountryID, int SiteID, short TypeID, int HandsetID, int TariffID, bool IsCombination, string strDealerCode) {
            // The null userState means this call cannot be cancelled on its own through
            // CancelAsync.
            this.ProductPriceHistoryListAsync(ProductID, SupplierID, CountryID, SiteID, TypeID, HandsetID, TariffID, IsCombination, strDealerCode, null);
        }
        
        /// <summary>
        /// The nine values go out as one request, and the reply comes back only through
        /// ProductPriceHistoryListCompleted. TypeID is a short and IsCombination a bool, so the
        /// boxed values in the array keep those types and are serialized as such rather than as
        /// ints.
        /// </summary>
        public void ProductPriceHistoryListAsync(int ProductID, int SupplierID, int CountryID, int SiteID, short TypeID, int HandsetID, int TariffID, bool IsCombination, string strDealerCode, object userState) {
            // The callback delegate is created once, on first use, and reused for every later
            // call. Later calls find it non-null and skip the allocation.
            if ((this.ProductPriceHistoryListOperationCompleted == null)) {
                // The delegate is bound to this instance's handler method, so the event is always
                // raised on the same wsMain object that started the call.
                this.ProductPriceHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductPriceHistoryListOperationCompleted);
            }
            // The values in this array are matched by position to the parameters of the proxy
            // method whose name is given as the string. That method carries the SOAP attribute, so
            // the order here must equal that signature's order. Swapping two ints of the same type
            // would still compile and serialize, but the server would get the wrong ids.
            this.InvokeAsync("ProductPriceHistoryList", new object[] {
                        ProductID,
                        SupplierID,
                        CountryID,
                        SiteID,
                        TypeID,
                        HandsetID,
                        TariffID,
                        IsCombination,
                        strDealerCode}, this.ProductPriceHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs through the SendOrPostCallback captured when the call started. If the call was
        /// started on the Windows Forms UI thread, handlers run on that thread and may touch
        /// controls directly.
        /// </summary>
        private void OnProductPriceHistoryListOperationCompleted(object arg) {
            // With no subscriber, the results, any error and the cancellation flag are all dropped
            // without notice. Subscribe before calling the Async method, or a failed call goes
            // unseen.
            if ((this.ProductPriceHistoryListCompleted != null)) {
                // The object posted back is always an InvokeCompletedEventArgs, so this cast is
                // expected to hold. Results holds the deserialized return values in the same order
                // as the synchronous call's results array.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The four values are passed on unchanged, and sender is this proxy. One handler
                // attached to several wsMain instances can therefore tell them apart by sender.
                this.ProductPriceHistoryListCompleted(this, new ProductPriceHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The attribute gives the SOAPAction header value and the XML namespace of the request and
        /// response wrapper elements. With Literal use and Wrapped style, the seven parameters
        /// become child elements of one element named after the operation, so renaming a parameter
        /// here changes the element name the server reads.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffPriceCountryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandSetTariffPriceCountryList(int iHandSetID, int iTarrifID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, int ChannelID, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. A SOAP fault comes back
            // as a thrown exception rather than a null result, so callers on the UI thread freeze
            // for the whole round trip.
            object[] results = this.Invoke("HandSetTariffPriceCountryList", new object[] {
                        iHandSetID,
                        iTarrifID,
                        dtEffectiveDate,
                        bFuture,
                        bCheckExistance,
                        ChannelID,
                        strDealerCode});
            // The wrapped response carries a single return value, so index 0 is the DataSet. If
            // the server returns an empty element, this can be null, and callers should check
            // before reading Tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This overload passes a null userState. A null state cannot be singled out later by
        /// CancelAsync(userState), so use the other overload when a call may need cancelling or
        /// when results must be told apart.
        /// </summary>
        public void HandSetTariffPriceCountryListAsync(int iHandSetID, int iTarrifID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, int ChannelID, string strDealerCode) {
            // Calls made here end in the same InvokeAsync path as the overload below and share its
            // cached callback. The only difference is the null state.
            this.HandSetTariffPriceCountryListAsync(iHandSetID, iTarrifID, dtEffectiveDate, bFuture, bCheckExistance, ChannelID, strDealerCode, null);
        }
        
        /// <summary>
        /// Results arrive through HandSetTariffPriceCountryListCompleted, not as a return value.
        /// The userState given here comes back unchanged in the event args and tells overlapping
        /// calls apart.
        /// </summary>
        public void HandSetTariffPriceCountryListAsync(int iHandSetID, int iTarrifID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, int ChannelID, string strDealerCode, object userState) {
            // The check and set are not locked. If two threads make the first call together, each
            // may create a delegate, and either one works because both point at the same handler
            // method.
            if ((this.HandSetTariffPriceCountryListOperationCompleted == null)) {
                this.HandSetTariffPriceCountryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffPriceCountryListOperationCompleted);
            }
            // The name string must match the blocking method's name exactly, because the proxy
            // looks up that method's SOAP attribute by name. bFuture and bCheckExistance are typed
            // int, not bool, so any int value passes through unchecked.
            this.InvokeAsync("HandSetTariffPriceCountryList", new object[] {
                        iHandSetID,
                        iTarrifID,
                        dtEffectiveDate,
                        bFuture,
                        bCheckExistance,
                        ChannelID,
                        strDealerCode}, this.HandSetTariffPriceCountryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs once for each finished call, whether it succeeded, failed or was cancelled.
        /// The three outcomes are told apart only by the Error and Cancelled values in the args.
        /// </summary>
        private void OnHandSetTariffPriceCountryListOperationCompleted(object arg) {
            if ((this.HandSetTariffPriceCountryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // If a call was started with userState "row-5", the handler sees UserState "row-5"
                // here, which lets it match the reply to the request that caused it.
                this.HandSetTariffPriceCountryListCompleted(this, new HandSetTariffPriceCountryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAPAction literal is joined with an empty string. The constant concatenation yields
        /// the same value as the name written whole, so the header sent is unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffPriceCheckEffectiveDateServer" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandSetTariffPriceCheckEffectiveDateServer(int iHandSetID, int iTarrifID, int ChannelID, string strDealerCode) {
            // Unlike the list calls, this check sends no effective date. Only the handset, tariff,
            // channel and dealer code identify what is checked on the server.
            object[] results = this.Invoke("HandSetTariffPriceCheckEffectiveDateServer", new object[] {
                        iHandSetID,
                        iTarrifID,
                        ChannelID,
                        strDealerCode});
            // The response holds only the DataSet, so results has a single slot, as in the country
            // list.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This four-argument form adds nothing but a null userState before forwarding.
        /// </summary>
        public void HandSetTariffPriceCheckEffectiveDateServerAsync(int iHandSetID, int iTarrifID, int ChannelID, string strDealerCode) {
            this.HandSetTariffPriceCheckEffectiveDateServerAsync(iHandSetID, iTarrifID, ChannelID, strDealerCode, null);
        }
        
        /// <summary>
        /// The arguments go in the order handset, tariff, channel, dealer code, which is the same
        /// order as the blocking method. Keep both in step if a parameter is added.
        /// </summary>
        public void HandSetTariffPriceCheckEffectiveDateServerAsync(int iHandSetID, int iTarrifID, int ChannelID, string strDealerCode, object userState) {
            if ((this.HandSetTariffPriceCheckEffectiveDateServerOperationCompleted == null)) {
                this.HandSetTariffPriceCheckEffectiveDateServerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffPriceCheckEffectiveDateServerOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffPriceCheckEffectiveDateServer", new object[] {
                        iHandSetID,
                        iTarrifID,
                        ChannelID,
                        strDealerCode}, this.HandSetTariffPriceCheckEffectiveDateServerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handlers receive the date check's Results, Error, Cancelled and UserState wrapped in
        /// HandSetTariffPriceCheckEffectiveDateServerCompletedEventArgs, with this proxy as sender.
        /// </summary>
        private void OnHandSetTariffPriceCheckEffectiveDateServerOperationCompleted(object arg) {
            // With no handler attached, the outcome of the date check is discarded, including any
            // error.
            if ((this.HandSetTariffPriceCheckEffectiveDateServerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args are built only when a handler exists. With no subscriber, nothing
                // is allocated for the result.
                this.HandSetTariffPriceCheckEffectiveDateServerCompleted(this, new HandSetTariffPriceCheckEffectiveDateServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return type is object, so callers must cast the value to whatever the server
        /// actually sends. The proxy does no checking of that type.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCommissionSaveAddon", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffCommissionSaveAddon(System.Data.DataSet dsChanges, int countryID, int supplierID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode) {
            // The DataSet is serialized whole into the request. Any rows the caller has not
            // filtered to changes are sent too, so large sets mean large messages.
            object[] results = this.Invoke("HandSetTariffCommissionSaveAddon", new object[] {
                        dsChanges,
                        countryID,
                        supplierID,
                        EffectedDate,
                        UpdatetedEmpoyeeID,
                        SelectOption,
                        strDealerCode});
            // The cast to object changes nothing. A null here means the response element was
            // empty, not that the save failed; failures surface as exceptions from Invoke.
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// This forwards the seven save arguments with a null state, so the caller cannot match
        /// this save's completion by UserState.
        /// </summary>
        public void HandSetTariffCommissionSaveAddonAsync(System.Data.DataSet dsChanges, int countryID, int supplierID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode) {
            this.HandSetTariffCommissionSaveAddonAsync(dsChanges, countryID, supplierID, EffectedDate, UpdatetedEmpoyeeID, SelectOption, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion is reported only through HandSetTariffCommissionSaveAddonCompleted. A server
        /// fault appears in the event's Error instead of being thrown to the caller of this method.
        /// </summary>
        public void HandSetTariffCommissionSaveAddonAsync(System.Data.DataSet dsChanges, int countryID, int supplierID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode, object userState) {
            // The commission addon callback is cached in its own field. Every operation has a
            // separate field, so handlers for different operations never share a delegate.
            if ((this.HandSetTariffCommissionSaveAddonOperationCompleted == null)) {
                this.HandSetTariffCommissionSaveAddonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCommissionSaveAddonOperationCompleted);
            }
            // The order here is countryID, then supplierID, then EffectedDate. SelectOption and
            // UpdatetedEmpoyeeID are plain ints that the proxy forwards untouched. An argument in
            // the wrong slot still serializes and only shows as wrong data on the server.
            this.InvokeAsync("HandSetTariffCommissionSaveAddon", new object[] {
                        dsChanges,
                        countryID,
                        supplierID,
                        EffectedDate,
                        UpdatetedEmpoyeeID,
                        SelectOption,
                        strDealerCode}, this.HandSetTariffCommissionSaveAddonOperationCompleted, userState);
        }
        
        /// <summary>
        /// The result reaches handlers as object, the same as the blocking save, so each handler
        /// must cast it to whatever type the server sends.
        /// </summary>
        private void OnHandSetTariffCommissionSaveAddonOperationCompleted(object arg) {
            if ((this.HandSetTariffCommissionSaveAddonCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error carries a server fault here instead of its being thrown, so a handler that
                // ignores Error treats a failed save as done.
                this.HandSetTariffCommissionSaveAddonCompleted(this, new HandSetTariffCommissionSaveAddonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The price addon save takes six parameters, with no supplierID. Only the DataSet,
        /// country, date, employee id, option and dealer code are sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffPriceSaveAddon", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffPriceSaveAddon(System.Data.DataSet dsChanges, int countryID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode) {
            // dsChanges is serialized whole as the first child element. An empty DataSet still
            // produces a valid request, and what the server does with it depends on the server
            // alone.
            object[] results = this.Invoke("HandSetTariffPriceSaveAddon", new object[] {
                        dsChanges,
                        countryID,
                        EffectedDate,
                        UpdatetedEmpoyeeID,
                        SelectOption,
                        strDealerCode});
            // The single return value is handed back as it was deserialized, with no conversion.
            return ((object)(results[0]));
        }
        
        public void HandSetTariffPriceSaveAddonAsync(System.Data.DataSet dsChanges, int countryID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode) {
            // Passing null here means the completion args carry no state for this price addon
            // save.
            this.HandSetTariffPriceSaveAddonAsync(dsChanges, countryID, EffectedDate, UpdatetedEmpoyeeID, SelectOption, strDealerCode, null);
        }
        
        /// <summary>
        /// The argument order must match HandSetTariffPriceSaveAddon's parameters, with
        /// EffectedDate third. This differs from the commission addon save, where supplierID sits
        /// before it.
        /// </summary>
        public void HandSetTariffPriceSaveAddonAsync(System.Data.DataSet dsChanges, int countryID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode, object userState) {
            if ((this.HandSetTariffPriceSaveAddonOperationCompleted == null)) {
                this.HandSetTariffPriceSaveAddonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffPriceSaveAddonOperationCompleted);
            }
            // This array has the same six slots, in the same order, as the blocking
            // HandSetTariffPriceSaveAddon. A mismatch between the two would send the values to the
            // wrong element names.
            this.InvokeAsync("HandSetTariffPriceSaveAddon", new object[] {
                        dsChanges,
                        countryID,
                        EffectedDate,
                        UpdatetedEmpoyeeID,
                        SelectOption,
                        strDealerCode}, this.HandSetTariffPriceSaveAddonOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the price addon save follows the same path as the other operations: a
        /// null check on the event, then a cast, then a rewrap into the typed args.
        /// </summary>
        private void OnHandSetTariffPriceSaveAddonOperationCompleted(object arg) {
            if ((this.HandSetTariffPriceSaveAddonCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffPriceSaveAddonCompleted(this, new HandSetTariffPriceSaveAddonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This has the same parameter shape as the price addon save. Only the operation name sent
        /// differs, so a wrong name string would save cash-back data as prices without any type
        /// error.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCashBackSaveAddon", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffCashBackSaveAddon(System.Data.DataSet dsChanges, int countryID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode) {
            // The operation name string decides which server routine runs. The array itself
            // matches the price addon save slot for slot.
            object[] results = this.Invoke("HandSetTariffCashBackSaveAddon", new object[] {
                        dsChanges,
                        countryID,
                        EffectedDate,
                        UpdatetedEmpoyeeID,
                        SelectOption,
                        strDealerCode});
            // As with the other saves, a null here comes from an empty response element, and a
            // fault arrives as an exception from Invoke instead.
            return ((object)(results[0]));
        }
        
        public void HandSetTariffCashBackSaveAddonAsync(System.Data.DataSet dsChanges, int countryID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode) {
            this.HandSetTariffCashBackSaveAddonAsync(dsChanges, countryID, EffectedDate, UpdatetedEmpoyeeID, SelectOption, strDealerCode, null);
        }
        
        /// <summary>
        /// This is the async cash-back addon save. The outcome is reported only through
        /// HandSetTariffCashBackSaveAddonCompleted.
        /// </summary>
        public void HandSetTariffCashBackSaveAddonAsync(System.Data.DataSet dsChanges, int countryID, System.DateTime EffectedDate, int UpdatetedEmpoyeeID, int SelectOption, string strDealerCode, object userState) {
            if ((this.HandSetTariffCashBackSaveAddonOperationCompleted == null)) {
                this.HandSetTariffCashBackSaveAddonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCashBackSaveAddonOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffCashBackSaveAddon", new object[] {
                        dsChanges,
                        countryID,
                        EffectedDate,
                        UpdatetedEmpoyeeID,
                        SelectOption,
                        strDealerCode}, this.HandSetTariffCashBackSaveAddonOperationCompleted, userState);
        }
        
        /// <summary>
        /// This is the cash-back addon completion. Both the error and the cancelled state reach the
        /// handler through the same event.
        /// </summary>
        private void OnHandSetTariffCashBackSaveAddonOperationCompleted(object arg) {
            if ((this.HandSetTariffCashBackSaveAddonCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffCashBackSaveAddonCompleted(this, new HandSetTariffCashBackSaveAddonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The plain price save sends only the changes DataSet and the dealer code. No country,
        /// date or employee id travels separately, so only what the DataSet's tables hold goes to
        /// the server.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffPriceSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffPriceSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // With two slots, the order is dsChanges then strDealerCode. Swapping them would not
            // compile in this signature, but it would still compile in the array if edited by
            // hand.
            object[] results = this.Invoke("HandSetTariffPriceSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((object)(results[0]));
        }
        
        public void HandSetTariffPriceSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // The null userState means this call cannot be cancelled on its own through
            // CancelAsync.
            this.HandSetTariffPriceSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// This is the async form of the plain price save. It uses the same two arguments plus a
        /// userState that is returned unchanged in HandSetTariffPriceSaveCompleted.
        /// </summary>
        public void HandSetTariffPriceSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.HandSetTariffPriceSaveOperationCompleted == null)) {
                this.HandSetTariffPriceSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffPriceSaveOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffPriceSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.HandSetTariffPriceSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// The plain price save's completion; the handler gets an object result to cast, as with
        /// the blocking form.
        /// </summary>
        private void OnHandSetTariffPriceSaveOperationCompleted(object arg) {
            if ((this.HandSetTariffPriceSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffPriceSaveCompleted(this, new HandSetTariffPriceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This has the same shape as HandSetTariffPriceSave. The two differ only in operation name
        /// and SOAPAction, so which server routine runs depends on the name alone.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffPriceSaveEffectiveFromNow", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffPriceSaveEffectiveFromNow(System.Data.DataSet dsChanges, string strDealerCode) {
            // The name passed here must match this method's name, not HandSetTariffPriceSave.
            // Otherwise the SOAP attribute of the other method would be used.
            object[] results = this.Invoke("HandSetTariffPriceSaveEffectiveFromNow", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((object)(results[0]));
        }
        
        /// <summary>
        /// This forwards with a null state, the same as the other short overloads.
        /// </summary>
        public void HandSetTariffPriceSaveEffectiveFromNowAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.HandSetTariffPriceSaveEffectiveFromNowAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The callback field is separate from the plain price save's field. Both save types can
        /// run at once without their completions being crossed.
        /// </summary>
        public void HandSetTariffPriceSaveEffectiveFromNowAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.HandSetTariffPriceSaveEffectiveFromNowOperationCompleted == null)) {
                this.HandSetTariffPriceSaveEffectiveFromNowOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffPriceSaveEffectiveFromNowOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffPriceSaveEffectiveFromNow", new object[] {
                        dsChanges,
                        strDealerCode}, this.HandSetTariffPriceSaveEffectiveFromNowOperationCompleted, userState);
        }
        
        /// <summary>
        /// The handler is raised for the effective-from-now save once the call ends, carrying
        /// Results, Error, Cancelled and UserState.
        /// </summary>
        private void OnHandSetTariffPriceSaveEffectiveFromNowOperationCompleted(object arg) {
            if ((this.HandSetTariffPriceSaveEffectiveFromNowCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffPriceSaveEffectiveFromNowCompleted(this, new HandSetTariffPriceSaveEffectiveFromNowCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The cash-back list takes the same parameters as the country price list, minus ChannelID.
        /// It returns a DataSet built from the response.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCashBackList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandSetTariffCashBackList(int iHandSetID, int iTarrifID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, string strDealerCode) {
            // There are six slots in signature order. dtEffectiveDate is a DateTime serialized as
            // an XML dateTime, so its Kind can change the offset written into the request.
            object[] results = this.Invoke("HandSetTariffCashBackList", new object[] {
                        iHandSetID,
                        iTarrifID,
                        dtEffectiveDate,
                        bFuture,
                        bCheckExistance,
                        strDealerCode});
            // The cast expects a DataSet; the declared return type is what the proxy deserializes
            // into.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void HandSetTariffCashBackListAsync(int iHandSetID, int iTarrifID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, string strDealerCode) {
            this.HandSetTariffCashBackListAsync(iHandSetID, iTarrifID, dtEffectiveDate, bFuture, bCheckExistance, strDealerCode, null);
        }
        
        /// <summary>
        /// The async cash-back list uses the same arguments and order as the blocking call, plus
        /// userState.
        /// </summary>
        public void HandSetTariffCashBackListAsync(int iHandSetID, int iTarrifID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, string strDealerCode, object userState) {
            if ((this.HandSetTariffCashBackListOperationCompleted == null)) {
                this.HandSetTariffCashBackListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCashBackListOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffCashBackList", new object[] {
                        iHandSetID,
                        iTarrifID,
                        dtEffectiveDate,
                        bFuture,
                        bCheckExistance,
                        strDealerCode}, this.HandSetTariffCashBackListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Here the cash-back list result comes back inside
        /// HandSetTariffCashBackListCompletedEventArgs.
        /// </summary>
        private void OnHandSetTariffCashBackListOperationCompleted(object arg) {
            if ((this.HandSetTariffCashBackListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffCashBackListCompleted(this, new HandSetTariffCashBackListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The cash-back save has the same two-parameter shape as the plain price save: a changes
        /// DataSet and a dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCashBackSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffCashBackSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Only the operation name sets this call apart from HandSetTariffPriceSave, so the
            // string must stay exactly as written.
            object[] results = this.Invoke("HandSetTariffCashBackSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((object)(results[0]));
        }
        
        public void HandSetTariffCashBackSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // The null userState means this call cannot be cancelled on its own through
            // CancelAsync.
            this.HandSetTariffCashBackSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// This is the async cash-back save. Its own callback field keeps its completion apart from
        /// the price saves.
        /// </summary>
        public void HandSetTariffCashBackSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.HandSetTariffCashBackSaveOperationCompleted == null)) {
                this.HandSetTariffCashBackSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCashBackSaveOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffCashBackSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.HandSetTariffCashBackSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// The cash-back save completion raises HandSetTariffCashBackSaveCompleted, with this proxy
        /// as sender.
        /// </summary>
        private void OnHandSetTariffCashBackSaveOperationCompleted(object arg) {
            if ((this.HandSetTariffCashBackSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffCashBackSaveCompleted(this, new HandSetTariffCashBackSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This name spells Handset with a lowercase s, unlike the HandSet used elsewhere. The
        /// string must keep that spelling, because it names both this method and the server
        /// operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffCommissionList(int iHandSetID, int iTarrifID, int iServiceProviderID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, string strDealerCode) {
            // iServiceProviderID sits third, between tariff and date. It is the one list parameter
            // not found in the price and cash-back lists.
            object[] results = this.Invoke("HandsetTariffCommissionList", new object[] {
                        iHandSetID,
                        iTarrifID,
                        iServiceProviderID,
                        dtEffectiveDate,
                        bFuture,
                        bCheckExistance,
                        strDealerCode});
            // The commission rows come back as one DataSet in results[0].
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// This forwards the seven list arguments with a null state.
        /// </summary>
        public void HandsetTariffCommissionListAsync(int iHandSetID, int iTarrifID, int iServiceProviderID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, string strDealerCode) {
            this.HandsetTariffCommissionListAsync(iHandSetID, iTarrifID, iServiceProviderID, dtEffectiveDate, bFuture, bCheckExistance, strDealerCode, null);
        }
        
        public void HandsetTariffCommissionListAsync(int iHandSetID, int iTarrifID, int iServiceProviderID, System.DateTime dtEffectiveDate, int bFuture, int bCheckExistance, string strDealerCode, object userState) {
            if ((this.HandsetTariffCommissionListOperationCompleted == null)) {
                this.HandsetTariffCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffCommissionListOperationCompleted);
            }
            // The name string matches the lowercase-s method name above. Using the HandSet
            // spelling would make the lookup find no such method.
            this.InvokeAsync("HandsetTariffCommissionList", new object[] {
                        iHandSetID,
                        iTarrifID,
                        iServiceProviderID,
                        dtEffectiveDate,
                        bFuture,
                        bCheckExistance,
                        strDealerCode}, this.HandsetTariffCommissionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The commission list completion passes the DataSet result, error, cancellation and state
        /// to HandsetTariffCommissionListCompleted.
        /// </summary>
        private void OnHandsetTariffCommissionListOperationCompleted(object arg) {
            if ((this.HandsetTariffCommissionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandsetTariffCommissionListCompleted(this, new HandsetTariffCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAPAction literal is split in the middle of a word. The concatenated constant is
        /// the full operation name, but a text search for that whole name will not find it here.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCommissionSaveForSynchr" +
            "onizing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffCommissionSaveForSynchronizing(System.Data.DataSet dsChanges, string strDealerCode) {
            // The operation name here is written whole, unlike the attribute above. The two must
            // still spell the same name.
            object[] results = this.Invoke("HandSetTariffCommissionSaveForSynchronizing", new object[] {
                        dsChanges,
                        strDealerCode});
            // The result of the synchronizing save is returned as object, left for the caller to
            // cast.
            return ((object)(results[0]));
        }
        
        public void HandSetTariffCommissionSaveForSynchronizingAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.HandSetTariffCommissionSaveForSynchronizingAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// This is the async synchronizing commission save, with dsChanges and strDealerCode in the
        /// same order as the blocking form.
        /// </summary>
        public void HandSetTariffCommissionSaveForSynchronizingAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.HandSetTariffCommissionSaveForSynchronizingOperationCompleted == null)) {
                this.HandSetTariffCommissionSaveForSynchronizingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCommissionSaveForSynchronizingOperationCompleted);
            }
            this.InvokeAsync("HandSetTariffCommissionSaveForSynchronizing", new object[] {
                        dsChanges,
                        strDealerCode}, this.HandSetTariffCommissionSaveForSynchronizingOperationCompleted, userState);
        }
        
        /// <summary>
        /// The synchronizing save completion raises
        /// HandSetTariffCommissionSaveForSynchronizingCompleted, with the result as object.
        /// </summary>
        private void OnHandSetTariffCommissionSaveForSynchronizingOperationCompleted(object arg) {
            if ((this.HandSetTariffCommissionSaveForSynchronizingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffCommissionSaveForSynchronizingCompleted(this, new HandSetTariffCommissionSaveForSynchronizingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is the only save here with an extra flag. bNewSupplier is sent as a bool between
        /// the DataSet and the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object HandSetTariffCommissionSave(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode) {
            // There are three slots in order: dsChanges, bNewSupplier, strDealerCode. The bool
            // keeps its type when boxed, so it is serialized as an XML boolean.
            object[] results = this.Invoke("HandSetTariffCommissionSave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        strDealerCode});
            // A null here reflects an empty response element. Faults from the commission save are
            // thrown by Invoke, not returned.
            return ((object)(results[0]));
        }
        
        public void HandSetTariffCommissionSaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode) {
            // This forwards with a null userState, the same as the other short overloads.
            this.HandSetTariffCommissionSaveAsync(dsChanges, bNewSupplier, strDealerCode, null);
        }
        
        /// <summary>
        /// Results for this call are reported through HandSetTariffCommissionSaveCompleted, and the
        /// caller's userState comes back in its args.
        /// </summary>
        public void HandSetTariffCommissionSaveAsync(System.Data.DataSet dsChanges, bool bNewSupplier, string strDealerCode, object userState) {
            // On first use, this caches the delegate bound to
            // OnHandSetTariffCommissionSaveOperationCompleted in its own field, the same as for
            // every other operation in this class.
            if ((this.HandSetTariffCommissionSaveOperationCompleted == null)) {
                this.HandSetTariffCommissionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCommissionSaveOperationCompleted);
            }
            // No completion handler wiring for this operation appears in this class. Whatever the
            // delegate field holds is what runs when the call finishes.
            this.InvokeAsync("HandSetTariffCommissionSave", new object[] {
                        dsChanges,
                        bNewSupplier,
                        strDealerCode}, this.HandSetTariffCommissionSaveOperationCompleted, userState);
        }
    }
}
