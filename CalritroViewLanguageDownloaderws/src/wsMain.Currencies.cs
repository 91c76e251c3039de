/*
 * Sends region, currency, exchange-rate, company-department, price-rule and
 * prepay-connection-history requests to a SOAP web service and returns the replies as DataSet or
 * bool values. Each operation has a blocking method that packs its arguments, in parameter order,
 * into an object array for the base Invoke call and casts the first element of the reply. Each
 * also has a pair of asynchronous methods. The asynchronous path builds one SendOrPostCallback per
 * operation on first use and starts InvokeAsync; a private completion handler later raises that
 * operation's Completed event with typed arguments. Every operation sends a dealer code with its
 * other arguments.
 */
namespace Calritro.View.Common.ws {
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RegionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool RegionSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The string must equal this method's name, because Invoke finds the method's SOAP
            // settings by it. The array must follow the parameter order, because each element is
            // written as the request child for the parameter at the same position. Here the
            // DataSet comes first and the dealer code second, sent as an element named
            // strDealerCode inside a wrapped RegionSave request.
            object[] results = this.Invoke("RegionSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Invoke returns the reply's values as an object array with the return value first,
            // and the cast unboxes it to bool. Invoke raises a SOAP fault as an exception before
            // this line is reached, so a false here is a value the service sent back.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void RegionSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // A null user state leaves the completion event without a caller token, so a handler
            // cannot tell two outstanding RegionSave calls apart by UserState.
            this.RegionSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void RegionSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delegate is created on the first asynchronous call and kept in this field. Every
            // later call reuses the same instance, which always targets the private handler below.
            if ((this.RegionSaveOperationCompleted == null)) {
                this.RegionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRegionSaveOperationCompleted);
            }
            // InvokeAsync returns at once and the request runs in the background. Its result,
            // error or cancellation reaches the callback through the AsyncOperation captured for
            // this call, so the handler can run on the caller's synchronization context, such as a
            // UI thread. Failures are not thrown here; they arrive in the Error property instead.
            this.InvokeAsync("RegionSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.RegionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished asynchronous RegionSave call and turns the untyped callback
        /// argument into the public Completed event.
        /// </summary>
        private void OnRegionSaveOperationCompleted(object arg) {
            // With no subscriber the reply is dropped: nothing stores it, and the returned bool
            // cannot be read any other way.
            if ((this.RegionSaveCompleted != null)) {
                // The base class passes InvokeCompletedEventArgs to the callbacks it posts for
                // InvokeAsync, so this cast holds for any call started above.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are handed to the typed argument object.
                // An exception from the call is seen only through Error and is never thrown to the
                // caller of RegionSaveAsync.
                this.RegionSaveCompleted(this, new RegionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CurrencyList(string strDealerCode) {
            // Only the dealer code is sent, still wrapped in a one-element array because Invoke
            // takes every parameter by position.
            object[] results = this.Invoke("CurrencyList", new object[] {
                        strDealerCode});
            // The first reply element is cast to DataSet. If that element is null, the reference
            // cast yields a null DataSet instead of an exception, so callers can receive null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyListAsync(string strDealerCode) {
            // Forwards with a null user state; the same CurrencyListCompleted event is raised
            // either way.
            this.CurrencyListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void CurrencyListAsync(string strDealerCode, object userState) {
            // Same one-time delegate creation as for RegionSave. Keeping a separate callback per
            // operation means replies of different operations never reach the wrong handler.
            if ((this.CurrencyListOperationCompleted == null)) {
                this.CurrencyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyListOperationCompleted);
            }
            // Starts the call without blocking; the dealer code alone is sent, and the reply comes
            // back later through the callback stored above.
            this.InvokeAsync("CurrencyList", new object[] {
                        strDealerCode}, this.CurrencyListOperationCompleted, userState);
        }
        
        private void OnCurrencyListOperationCompleted(object arg) {
            // Without a handler attached to CurrencyListCompleted, the returned DataSet is
            // discarded.
            if ((this.CurrencyListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyListCompleted(this, new CurrencyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CurrencySave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet is written into the request through its own XML serialization, which
            // carries its schema and rows. The dealer code follows as the second positional
            // element, named strDealerCode.
            object[] results = this.Invoke("CurrencySave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply is deserialized into a new DataSet, and dsChanges itself is not updated by
            // this call. Callers that need what the service sent back must use the returned
            // object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencySaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Same forwarding as the other short overloads: a null user state, then the full
            // overload below.
            this.CurrencySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CurrencySaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The callback is built only when the field is still null, so repeated saves share one
            // delegate.
            if ((this.CurrencySaveOperationCompleted == null)) {
                this.CurrencySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencySaveOperationCompleted);
            }
            // Both arguments go in the same order as in the blocking CurrencySave, so the request
            // has the same shape whichever way it is called.
            this.InvokeAsync("CurrencySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CurrencySaveOperationCompleted, userState);
        }
        
        private void OnCurrencySaveOperationCompleted(object arg) {
            // With no subscriber, the DataSet returned by the service is lost to asynchronous
            // callers.
            if ((this.CurrencySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencySaveCompleted(this, new CurrencySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyRatelist01", RequestElementName="CurrencyRatelist01", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CurrencyRatelist01Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("CurrencyRatelist01Result")]
        public System.Data.DataSet CurrencyRatelist(int currencyID, System.DateTime EffictiveDate, [System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // Three C# overloads share the name CurrencyRatelist. This one has no MessageName, so
            // Invoke finds it by the plain name, while its attributes send the request as a
            // CurrencyRatelist01 element with the CurrencyRatelist01 SOAP action. The third
            // argument goes out as DealerCode through its XmlElement attribute. EffictiveDate has
            // no such attribute, so its element carries the parameter's exact name, and renaming
            // the parameter would change the request.
            object[] results = this.Invoke("CurrencyRatelist", new object[] {
                        currencyID,
                        EffictiveDate,
                        DealerCode1});
            // The result is read from the CurrencyRatelist01Result element named on the return
            // attribute, and a null element gives a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyRatelistAsync(int currencyID, System.DateTime EffictiveDate, string DealerCode1) {
            // Forwards with a null user state. This async name has no suffix, matching the Invoke
            // name of this overload.
            this.CurrencyRatelistAsync(currencyID, EffictiveDate, DealerCode1, null);
        }
        
        /// <remarks/>
        public void CurrencyRatelistAsync(int currencyID, System.DateTime EffictiveDate, string DealerCode1, object userState) {
            // This field and its event serve the first overload only; the other two overloads have
            // their own numbered fields, so their replies never mix.
            if ((this.CurrencyRatelistOperationCompleted == null)) {
                this.CurrencyRatelistOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyRatelistOperationCompleted);
            }
            // The async path must use the same name and argument order as the blocking call:
            // currency ID, effective date, then dealer code.
            this.InvokeAsync("CurrencyRatelist", new object[] {
                        currencyID,
                        EffictiveDate,
                        DealerCode1}, this.CurrencyRatelistOperationCompleted, userState);
        }
        
        private void OnCurrencyRatelistOperationCompleted(object arg) {
            // Unsubscribed completions are dropped, as for the other operations.
            if ((this.CurrencyRatelistCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyRatelistCompleted(this, new CurrencyRatelistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyRatelist02", RequestElementName="CurrencyRatelist02", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CurrencyRatelist02Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("CurrencyRatelist02Result")]
        [System.Web.Services.WebMethodAttribute(MessageName="CurrencyRatelist1")]
        public System.Data.DataSet CurrencyRatelist([System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // MessageName gives this overload the name CurrencyRatelist1, and Invoke must be
            // called with that name. Plain CurrencyRatelist would resolve to the first overload
            // and its three-parameter layout. On the wire the request element and SOAP action are
            // CurrencyRatelist02, and the reply is read from CurrencyRatelist02Result.
            object[] results = this.Invoke("CurrencyRatelist1", new object[] {
                        DealerCode1});
            // Same cast as the first overload. Only the dealer code was sent, so this request
            // carries no currency ID or date.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyRatelist1Async(string DealerCode1) {
            // The async methods follow the message name, which is why this overload's pair is
            // called CurrencyRatelist1Async.
            this.CurrencyRatelist1Async(DealerCode1, null);
        }
        
        /// <remarks/>
        public void CurrencyRatelist1Async(string DealerCode1, object userState) {
            // This callback field is separate from the first overload's and points at the
            // CurrencyRatelist1 handler.
            if ((this.CurrencyRatelist1OperationCompleted == null)) {
                this.CurrencyRatelist1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyRatelist1OperationCompleted);
            }
            // The name string must stay CurrencyRatelist1 so that the asynchronous call resolves
            // to the one-parameter message.
            this.InvokeAsync("CurrencyRatelist1", new object[] {
                        DealerCode1}, this.CurrencyRatelist1OperationCompleted, userState);
        }
        
        private void OnCurrencyRatelist1OperationCompleted(object arg) {
            // A reply with no subscriber on CurrencyRatelist1Completed is discarded.
            if ((this.CurrencyRatelist1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyRatelist1Completed(this, new CurrencyRatelist1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyRatelist03", RequestElementName="CurrencyRatelist03", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CurrencyRatelist03Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("CurrencyRatelist03Result")]
        [System.Web.Services.WebMethodAttribute(MessageName="CurrencyRatelist2")]
        public System.Data.DataSet CurrencyRatelist(int currencyID, System.DateTime EffictiveDate, System.DateTime DateFrom, System.DateTime DateTo, [System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // Invoke finds this overload under the message name CurrencyRatelist2, and the request
            // is sent as CurrencyRatelist03. The children are currencyID, EffictiveDate, DateFrom,
            // DateTo and DealerCode, in that order. Both date parameters are DateTime, so swapping
            // DateFrom and DateTo in this array would compile and silently exchange the two dates
            // on the wire.
            object[] results = this.Invoke("CurrencyRatelist2", new object[] {
                        currencyID,
                        EffictiveDate,
                        DateFrom,
                        DateTo,
                        DealerCode1});
            // The result comes from CurrencyRatelist03Result, and a missing element again gives
            // null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyRatelist2Async(int currencyID, System.DateTime EffictiveDate, System.DateTime DateFrom, System.DateTime DateTo, string DealerCode1) {
            // Forwards all five values unchanged and adds a null user state.
            this.CurrencyRatelist2Async(currencyID, EffictiveDate, DateFrom, DateTo, DealerCode1, null);
        }
        
        /// <remarks/>
        public void CurrencyRatelist2Async(int currencyID, System.DateTime EffictiveDate, System.DateTime DateFrom, System.DateTime DateTo, string DealerCode1, object userState) {
            // Created once, then reused by every later five-argument rate-list call.
            if ((this.CurrencyRatelist2OperationCompleted == null)) {
                this.CurrencyRatelist2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyRatelist2OperationCompleted);
            }
            // This array must keep the same order as the blocking overload's array, including the
            // dealer code in last place.
            this.InvokeAsync("CurrencyRatelist2", new object[] {
                        currencyID,
                        EffictiveDate,
                        DateFrom,
                        DateTo,
                        DealerCode1}, this.CurrencyRatelist2OperationCompleted, userState);
        }
        
        private void OnCurrencyRatelist2OperationCompleted(object arg) {
            // The typed CurrencyRatelist2CompletedEventArgs is built only when someone listens.
            if ((this.CurrencyRatelist2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyRatelist2Completed(this, new CurrencyRatelist2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyRateSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CurrencyRateSave(System.Data.DataSet DS, [System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // The DataSet is sent as an element named DS, and the dealer code as DealerCode.
            // RegionSave and CurrencySave instead send strDealerCode, so the two element names are
            // not interchangeable.
            object[] results = this.Invoke("CurrencyRateSave", new object[] {
                        DS,
                        DealerCode1});
            // Returns the DataSet from the reply as a new object; DS itself is left as passed in.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyRateSaveAsync(System.Data.DataSet DS, string DealerCode1) {
            // Short form with a null user state.
            this.CurrencyRateSaveAsync(DS, DealerCode1, null);
        }
        
        /// <remarks/>
        public void CurrencyRateSaveAsync(System.Data.DataSet DS, string DealerCode1, object userState) {
            // Lazily creates the callback for CurrencyRateSave, shared by later calls.
            if ((this.CurrencyRateSaveOperationCompleted == null)) {
                this.CurrencyRateSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyRateSaveOperationCompleted);
            }
            // Same two elements, in the same order, as the blocking save.
            this.InvokeAsync("CurrencyRateSave", new object[] {
                        DS,
                        DealerCode1}, this.CurrencyRateSaveOperationCompleted, userState);
        }
        
        private void OnCurrencyRateSaveOperationCompleted(object arg) {
            // Unsubscribed replies are discarded.
            if ((this.CurrencyRateSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyRateSaveCompleted(this, new CurrencyRateSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExchangeCurrencyRateSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExchangeCurrencyRateSave(System.Data.DataSet DS, [System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // Same request shape as CurrencyRateSave, with DS and DealerCode, but under its own
            // SOAP action, ExchangeCurrencyRateSave.
            object[] results = this.Invoke("ExchangeCurrencyRateSave", new object[] {
                        DS,
                        DealerCode1});
            // The reply DataSet is cast, and a null element gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ExchangeCurrencyRateSaveAsync(System.Data.DataSet DS, string DealerCode1) {
            // Forwards with a null user state.
            this.ExchangeCurrencyRateSaveAsync(DS, DealerCode1, null);
        }
        
        /// <remarks/>
        public void ExchangeCurrencyRateSaveAsync(System.Data.DataSet DS, string DealerCode1, object userState) {
            // This operation gets its own callback field so that it does not share completion
            // handling with CurrencyRateSave.
            if ((this.ExchangeCurrencyRateSaveOperationCompleted == null)) {
                this.ExchangeCurrencyRateSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExchangeCurrencyRateSaveOperationCompleted);
            }
            // The array order must match the blocking call: the DataSet first, then the dealer
            // code.
            this.InvokeAsync("ExchangeCurrencyRateSave", new object[] {
                        DS,
                        DealerCode1}, this.ExchangeCurrencyRateSaveOperationCompleted, userState);
        }
        
        private void OnExchangeCurrencyRateSaveOperationCompleted(object arg) {
            // Without a handler on ExchangeCurrencyRateSaveCompleted, the reply is dropped.
            if ((this.ExchangeCurrencyRateSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExchangeCurrencyRateSaveCompleted(this, new ExchangeCurrencyRateSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyLookUpList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CurrencyLookUpList([System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // Sends only the dealer code, as DealerCode, and expects a DataSet back.
            object[] results = this.Invoke("CurrencyLookUpList", new object[] {
                        DealerCode1});
            // The cast returns the reply DataSet or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyLookUpListAsync(string DealerCode1) {
            // Forwards with a null user state.
            this.CurrencyLookUpListAsync(DealerCode1, null);
        }
        
        /// <remarks/>
        public void CurrencyLookUpListAsync(string DealerCode1, object userState) {
            // One-time callback creation, as for every operation in this class.
            if ((this.CurrencyLookUpListOperationCompleted == null)) {
                this.CurrencyLookUpListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyLookUpListOperationCompleted);
            }
            // Mirrors the blocking call's single argument.
            this.InvokeAsync("CurrencyLookUpList", new object[] {
                        DealerCode1}, this.CurrencyLookUpListOperationCompleted, userState);
        }
        
        private void OnCurrencyLookUpListOperationCompleted(object arg) {
            // No subscriber means no result for asynchronous callers.
            if ((this.CurrencyLookUpListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyLookUpListCompleted(this, new CurrencyLookUpListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CurrencyRateHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CurrencyRateHistoryList(int CurrencyID, [System.Xml.Serialization.XmlElementAttribute("DealerCode")] string DealerCode1) {
            // The integer ID comes first and the dealer code second, as CurrencyID and DealerCode.
            // Integers are sent as written, so zero or negative IDs reach the service unchanged.
            object[] results = this.Invoke("CurrencyRateHistoryList", new object[] {
                        CurrencyID,
                        DealerCode1});
            // The reply DataSet is returned as is; a null element gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CurrencyRateHistoryListAsync(int CurrencyID, string DealerCode1) {
            // Forwards with a null user state.
            this.CurrencyRateHistoryListAsync(CurrencyID, DealerCode1, null);
        }
        
        /// <remarks/>
        public void CurrencyRateHistoryListAsync(int CurrencyID, string DealerCode1, object userState) {
            // Builds the callback on first use and keeps it for later history requests.
            if ((this.CurrencyRateHistoryListOperationCompleted == null)) {
                this.CurrencyRateHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCurrencyRateHistoryListOperationCompleted);
            }
            // Uses the same argument order as the blocking call.
            this.InvokeAsync("CurrencyRateHistoryList", new object[] {
                        CurrencyID,
                        DealerCode1}, this.CurrencyRateHistoryListOperationCompleted, userState);
        }
        
        private void OnCurrencyRateHistoryListOperationCompleted(object arg) {
            // Unsubscribed completions are dropped.
            if ((this.CurrencyRateHistoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CurrencyRateHistoryListCompleted(this, new CurrencyRateHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompanyDepartmentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompanyDepartmentList(string strDealerCode, int iCompanyDepartmentID) {
            // Unlike the currency calls, the dealer code comes first here and the ID second,
            // following this method's parameter list. Swapping them would not compile as a
            // problem, since the array holds objects, but the request would carry a string where
            // the service expects an integer.
            object[] results = this.Invoke("CompanyDepartmentList", new object[] {
                        strDealerCode,
                        iCompanyDepartmentID});
            // The first reply element is returned as a DataSet, or null if absent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CompanyDepartmentListAsync(string strDealerCode, int iCompanyDepartmentID) {
            // Forwards with a null user state.
            this.CompanyDepartmentListAsync(strDealerCode, iCompanyDepartmentID, null);
        }
        
        /// <remarks/>
        public void CompanyDepartmentListAsync(string strDealerCode, int iCompanyDepartmentID, object userState) {
            // Creates this operation's callback once and reuses it.
            if ((this.CompanyDepartmentListOperationCompleted == null)) {
                this.CompanyDepartmentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCompanyDepartmentListOperationCompleted);
            }
            // The order stays dealer code, then ID, matching the blocking overload.
            this.InvokeAsync("CompanyDepartmentList", new object[] {
                        strDealerCode,
                        iCompanyDepartmentID}, this.CompanyDepartmentListOperationCompleted, userState);
        }
        
        private void OnCompanyDepartmentListOperationCompleted(object arg) {
            // Without a subscriber, the department DataSet is discarded.
            if ((this.CompanyDepartmentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CompanyDepartmentListCompleted(this, new CompanyDepartmentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProductCategoryPriceRule", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProductCategoryPriceRule(string strDealerCode, int iProductCategoryPriceRuleID) {
            // Dealer code first, then the rule ID, sent as strDealerCode and
            // iProductCategoryPriceRuleID.
            object[] results = this.Invoke("ListProductCategoryPriceRule", new object[] {
                        strDealerCode,
                        iProductCategoryPriceRuleID});
            // Casts the first reply element to DataSet, giving null when absent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListProductCategoryPriceRuleAsync(string strDealerCode, int iProductCategoryPriceRuleID) {
            // Forwards with a null user state.
            this.ListProductCategoryPriceRuleAsync(strDealerCode, iProductCategoryPriceRuleID, null);
        }
        
        /// <remarks/>
        public void ListProductCategoryPriceRuleAsync(string strDealerCode, int iProductCategoryPriceRuleID, object userState) {
            // Lazily sets up the callback for ListProductCategoryPriceRule.
            if ((this.ListProductCategoryPriceRuleOperationCompleted == null)) {
                this.ListProductCategoryPriceRuleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProductCategoryPriceRuleOperationCompleted);
            }
            // Matches the blocking call's order exactly.
            this.InvokeAsync("ListProductCategoryPriceRule", new object[] {
                        strDealerCode,
                        iProductCategoryPriceRuleID}, this.ListProductCategoryPriceRuleOperationCompleted, userState);
        }
        
        private void OnListProductCategoryPriceRuleOperationCompleted(object arg) {
            // The reply is dropped if no one listens.
            if ((this.ListProductCategoryPriceRuleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListProductCategoryPriceRuleCompleted(this, new ListProductCategoryPriceRuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CompanyDepartmentFunctionsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CompanyDepartmentFunctionsList(string strDealerCode, int iCompanyDepartmentID, int iCompanyDepartmentFunctionID) {
            // Three positional values: the dealer code, then the department ID, then the function
            // ID. The two IDs are both int, so exchanging them in this array would go unnoticed at
            // compile time.
            object[] results = this.Invoke("CompanyDepartmentFunctionsList", new object[] {
                        strDealerCode,
                        iCompanyDepartmentID,
                        iCompanyDepartmentFunctionID});
            // The reply DataSet, or null when the element is missing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CompanyDepartmentFunctionsListAsync(string strDealerCode, int iCompanyDepartmentID, int iCompanyDepartmentFunctionID) {
            // Forwards all three values with a null user state.
            this.CompanyDepartmentFunctionsListAsync(strDealerCode, iCompanyDepartmentID, iCompanyDepartmentFunctionID, null);
        }
        
        /// <remarks/>
        public void CompanyDepartmentFunctionsListAsync(string strDealerCode, int iCompanyDepartmentID, int iCompanyDepartmentFunctionID, object userState) {
            // One-time creation of this operation's callback.
            if ((this.CompanyDepartmentFunctionsListOperationCompleted == null)) {
                this.CompanyDepartmentFunctionsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCompanyDepartmentFunctionsListOperationCompleted);
            }
            // The two integer IDs must stay in the same order as in the blocking call.
            this.InvokeAsync("CompanyDepartmentFunctionsList", new object[] {
                        strDealerCode,
                        iCompanyDepartmentID,
                        iCompanyDepartmentFunctionID}, this.CompanyDepartmentFunctionsListOperationCompleted, userState);
        }
        
        private void OnCompanyDepartmentFunctionsListOperationCompleted(object arg) {
            // The completion is ignored without a subscriber.
            if ((this.CompanyDepartmentFunctionsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CompanyDepartmentFunctionsListCompleted(this, new CompanyDepartmentFunctionsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionHistory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PrepayConnectionHistory(int NetworkID, int Status, string strDealerCode) {
            // Two integers, then the dealer code, sent as NetworkID, Status and strDealerCode. The
            // values are passed through unchecked, so any int reaches the service.
            object[] results = this.Invoke("PrepayConnectionHistory", new object[] {
                        NetworkID,
                        Status,
                        strDealerCode});
            // Returns the reply DataSet, or null when the element is absent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PrepayConnectionHistoryAsync(int NetworkID, int Status, string strDealerCode) {
            // Forwards with a null user state.
            this.PrepayConnectionHistoryAsync(NetworkID, Status, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PrepayConnectionHistoryAsync(int NetworkID, int Status, string strDealerCode, object userState) {
            // Creates the callback once for PrepayConnectionHistory.
            if ((this.PrepayConnectionHistoryOperationCompleted == null)) {
                this.PrepayConnectionHistoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionHistoryOperationCompleted);
            }
            // Same three-value order as the blocking call.
            this.InvokeAsync("PrepayConnectionHistory", new object[] {
                        NetworkID,
                        Status,
                        strDealerCode}, this.PrepayConnectionHistoryOperationCompleted, userState);
        }
        
        private void OnPrepayConnectionHistoryOperationCompleted(object arg) {
            // No subscriber means the history DataSet is lost to asynchronous callers.
            if ((this.PrepayConnectionHistoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionHistoryCompleted(this, new PrepayConnectionHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PrepayConnectionHistoryDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool PrepayConnectionHistoryDelete(int PrepayConnectionFileID, string strDealerCode) {
            // Sends the file ID and dealer code and expects a bool, like RegionSave.
            object[] results = this.Invoke("PrepayConnectionHistoryDelete", new object[] {
                        PrepayConnectionFileID,
                        strDealerCode});
            // Unboxes the first reply element to bool. A SOAP fault would already have been thrown
            // by Invoke, so the value returned here is the one the service sent.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void PrepayConnectionHistoryDeleteAsync(int PrepayConnectionFileID, string strDealerCode) {
            // Forwards with a null user state.
            this.PrepayConnectionHistoryDeleteAsync(PrepayConnectionFileID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PrepayConnectionHistoryDeleteAsync(int PrepayConnectionFileID, string strDealerCode, object userState) {
            // Lazily creates the callback for the delete operation.
            if ((this.PrepayConnectionHistoryDeleteOperationCompleted == null)) {
                this.PrepayConnectionHistoryDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPrepayConnectionHistoryDeleteOperationCompleted);
            }
            // The file ID goes first and the dealer code second, as in the blocking call.
            this.InvokeAsync("PrepayConnectionHistoryDelete", new object[] {
                        PrepayConnectionFileID,
                        strDealerCode}, this.PrepayConnectionHistoryDeleteOperationCompleted, userState);
        }
        
        private void OnPrepayConnectionHistoryDeleteOperationCompleted(object arg) {
            // Without a handler on PrepayConnectionHistoryDeleteCompleted, the bool result and any
            // error are both discarded.
            if ((this.PrepayConnectionHistoryDeleteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PrepayConnectionHistoryDeleteCompleted(this, new PrepayConnectionHistoryDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
