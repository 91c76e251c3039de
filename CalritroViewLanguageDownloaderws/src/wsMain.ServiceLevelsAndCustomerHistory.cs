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
        
        /// <remarks/>
        public void StockStatusDetails_ValuationForOldDaysAsync(int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intInStockQty, System.DateTime dtReportDate, string strDealerCode) {
            // Forwards with a null userState, so the completion event carries a null UserState and
            // handlers cannot tell concurrent calls of this operation apart by it.
            this.StockStatusDetails_ValuationForOldDaysAsync(intChannelID, intRegionID, intSiteID, intLocationID, intDepartmentID, intProductCategoryID, intInStockQty, dtReportDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockStatusDetails_ValuationForOldDaysAsync(int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intInStockQty, System.DateTime dtReportDate, string strDealerCode, object userState) {
            // The callback delegate is created once per client instance and cached in a field.
            // Every later call reuses it, so all pending calls of this operation on this instance
            // finish through the same private handler.
            if ((this.StockStatusDetails_ValuationForOldDaysOperationCompleted == null)) {
                // The field is bound to the private handler and not to the public event, so the
                // event is read only when a call finishes. Handlers added or removed after the
                // call starts are therefore still taken into account.
                this.StockStatusDetails_ValuationForOldDaysOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockStatusDetails_ValuationForOldDaysOperationCompleted);
            }
            // The string names the method whose SOAP attribute and parameter list describe the
            // message. The array must match that list in order and count: seven integers, the
            // report date, then the dealer code. A non-null userState must differ from the state
            // of every call still pending on this instance, or InvokeAsync throws
            // ArgumentException. The call returns at once, and the result is posted back through
            // the SynchronizationContext that was current when it started.
            this.InvokeAsync("StockStatusDetails_ValuationForOldDays", new object[] {
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intInStockQty,
                        dtReportDate,
                        strDealerCode}, this.StockStatusDetails_ValuationForOldDaysOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context once the request ends, whether it succeeded, failed or was
        /// cancelled. arg is the InvokeCompletedEventArgs that the base class builds for this call.
        /// </summary>
        private void OnStockStatusDetails_ValuationForOldDaysOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped without notice, including any server fault
            // or transport error held in Error.
            if ((this.StockStatusDetails_ValuationForOldDaysCompleted != null)) {
                // The cast is needed because SendOrPostCallback hands its argument over as object.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed on unchanged. This client is
                // the sender, so one handler can serve several client instances.
                this.StockStatusDetails_ValuationForOldDaysCompleted(this, new StockStatusDetails_ValuationForOldDaysCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockStatusDetails_Age", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockStatusDetails_Age(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intTrackableItemStatus, string strDealerCode, int intSupplierID, bool bSupCredit) {
            // Invoke blocks the calling thread until the response arrives or the request times
            // out. A SOAP fault comes back as SoapException and a network failure as WebException,
            // and both reach the caller because nothing here catches them. In the Wrapped, Literal
            // style each array entry becomes a child element named after the matching C#
            // parameter, so renaming a parameter such as dtDateFrom changes the XML the server
            // receives.
            object[] results = this.Invoke("StockStatusDetails_Age", new object[] {
                        dtDateFrom,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intTrackableItemStatus,
                        strDealerCode,
                        intSupplierID,
                        bSupCredit});
            // results holds the return value first, followed by any out or ref values. This
            // operation has none, so index 0 is the whole answer. A value of any type other than
            // DataSet would throw InvalidCastException here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockStatusDetails_AgeAsync(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intTrackableItemStatus, string strDealerCode, int intSupplierID, bool bSupCredit) {
            // Same call with a null userState; use the longer overload when results of several
            // pending calls must be matched to their requests.
            this.StockStatusDetails_AgeAsync(dtDateFrom, intChannelID, intRegionID, intSiteID, intLocationID, intDepartmentID, intProductCategoryID, intTrackableItemStatus, strDealerCode, intSupplierID, bSupCredit, null);
        }
        
        /// <remarks/>
        public void StockStatusDetails_AgeAsync(System.DateTime dtDateFrom, int intChannelID, int intRegionID, int intSiteID, int intLocationID, int intDepartmentID, int intProductCategoryID, int intTrackableItemStatus, string strDealerCode, int intSupplierID, bool bSupCredit, object userState) {
            // Lazily creates the cached callback; the null check runs on every call, but the
            // delegate is built only the first time.
            if ((this.StockStatusDetails_AgeOperationCompleted == null)) {
                this.StockStatusDetails_AgeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockStatusDetails_AgeOperationCompleted);
            }
            // Eleven arguments go out in this order: the start date, seven integer filters, the
            // dealer code, the supplier id and the credit flag. The int and bool values are boxed
            // into the array and written as their XML Schema types, and swapping two integers
            // still serializes without error but sends each value under the wrong element name.
            this.InvokeAsync("StockStatusDetails_Age", new object[] {
                        dtDateFrom,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intLocationID,
                        intDepartmentID,
                        intProductCategoryID,
                        intTrackableItemStatus,
                        strDealerCode,
                        intSupplierID,
                        bSupCredit}, this.StockStatusDetails_AgeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the ageing report. It behaves like the other handlers but raises
        /// StockStatusDetails_AgeCompleted.
        /// </summary>
        private void OnStockStatusDetails_AgeOperationCompleted(object arg) {
            // Reading the event field at completion time means an unsubscribed event simply
            // discards the result of a call that was already in flight.
            if ((this.StockStatusDetails_AgeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed event-args object is built fresh for each completed call, so handlers
                // never share one instance.
                this.StockStatusDetails_AgeCompleted(this, new StockStatusDetails_AgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MobilePhoneCountLevelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MobilePhoneCountLevelList(string strDealerCode) {
            // Sends only the dealer code, which every operation in this class passes as its last
            // or near-last argument.
            object[] results = this.Invoke("MobilePhoneCountLevelList", new object[] {
                        strDealerCode});
            // Returns the DataSet built from the response. A failed call throws before this line,
            // so a value here means the server answered without a fault.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MobilePhoneCountLevelListAsync(string strDealerCode) {
            // Forwards to the two-argument overload with a null userState.
            this.MobilePhoneCountLevelListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void MobilePhoneCountLevelListAsync(string strDealerCode, object userState) {
            // Lazy creation of this operation's callback, matching the pattern of the other async
            // starters.
            if ((this.MobilePhoneCountLevelListOperationCompleted == null)) {
                this.MobilePhoneCountLevelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMobilePhoneCountLevelListOperationCompleted);
            }
            // One-element array whose single entry is serialized as the dealer code element of the
            // request.
            this.InvokeAsync("MobilePhoneCountLevelList", new object[] {
                        strDealerCode}, this.MobilePhoneCountLevelListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the mobile phone count level list; it does nothing if
        /// MobilePhoneCountLevelListCompleted has no subscribers.
        /// </summary>
        private void OnMobilePhoneCountLevelListOperationCompleted(object arg) {
            if ((this.MobilePhoneCountLevelListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error stays set on the event args when the call failed, so subscribers should
                // check it before reading a result.
                this.MobilePhoneCountLevelListCompleted(this, new MobilePhoneCountLevelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ServiceLevelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ServiceLevelList(string strDealerCode) {
            // Blocking request for the service level list, filtered only by the dealer code.
            object[] results = this.Invoke("ServiceLevelList", new object[] {
                        strDealerCode});
            // Index 0 is the return value; this operation has no out parameters.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ServiceLevelListAsync(string strDealerCode) {
            // Null userState: completion for this call cannot be told apart from other concurrent
            // ServiceLevelList calls by state.
            this.ServiceLevelListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ServiceLevelListAsync(string strDealerCode, object userState) {
            // The callback field is per instance, so separate client instances each build their
            // own delegate.
            if ((this.ServiceLevelListOperationCompleted == null)) {
                this.ServiceLevelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnServiceLevelListOperationCompleted);
            }
            // Starts the request in the background and returns without waiting for the server.
            this.InvokeAsync("ServiceLevelList", new object[] {
                        strDealerCode}, this.ServiceLevelListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Posted back to the context that started the call, so a UI handler can touch controls
        /// directly if the call began on the UI thread.
        /// </summary>
        private void OnServiceLevelListOperationCompleted(object arg) {
            if ((this.ServiceLevelListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises ServiceLevelListCompleted with a copy of the base-class outcome fields.
                this.ServiceLevelListCompleted(this, new ServiceLevelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TariffProfitabilityList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TariffProfitabilityList(int iTariffProfitabilityID, string strDealerCode) {
            // The profitability id goes first and the dealer code second, matching the declared
            // parameter order that drives serialization.
            object[] results = this.Invoke("TariffProfitabilityList", new object[] {
                        iTariffProfitabilityID,
                        strDealerCode});
            // Casts the first result to DataSet; an unexpected type throws InvalidCastException
            // rather than returning null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TariffProfitabilityListAsync(int iTariffProfitabilityID, string strDealerCode) {
            // Convenience overload that passes a null userState.
            this.TariffProfitabilityListAsync(iTariffProfitabilityID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TariffProfitabilityListAsync(int iTariffProfitabilityID, string strDealerCode, object userState) {
            // Creates and caches the completion callback for TariffProfitabilityList on first use.
            if ((this.TariffProfitabilityListOperationCompleted == null)) {
                this.TariffProfitabilityListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTariffProfitabilityListOperationCompleted);
            }
            // The same two values as the blocking call, in the same order, plus the cached
            // callback and the caller's userState.
            this.InvokeAsync("TariffProfitabilityList", new object[] {
                        iTariffProfitabilityID,
                        strDealerCode}, this.TariffProfitabilityListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that turns the base-class event args into
        /// TariffProfitabilityListCompletedEventArgs.
        /// </summary>
        private void OnTariffProfitabilityListOperationCompleted(object arg) {
            if ((this.TariffProfitabilityListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Only raised when at least one handler is attached; otherwise the result is
                // discarded.
                this.TariffProfitabilityListCompleted(this, new TariffProfitabilityListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BonusBandList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BonusBandList(int iBonusBandID, string strDealerCode) {
            // Sends the bonus band id and dealer code to the BonusBandList operation.
            object[] results = this.Invoke("BonusBandList", new object[] {
                        iBonusBandID,
                        strDealerCode});
            // The answer is the DataSet at index 0 of the result array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BonusBandListAsync(int iBonusBandID, string strDealerCode) {
            // Forwards with a null userState.
            this.BonusBandListAsync(iBonusBandID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BonusBandListAsync(int iBonusBandID, string strDealerCode, object userState) {
            // Lazily creates this operation's callback so repeated starts do not allocate new
            // delegates.
            if ((this.BonusBandListOperationCompleted == null)) {
                this.BonusBandListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBonusBandListOperationCompleted);
            }
            // BonusBandList and BonusBandListNew take identical argument arrays; only the
            // operation name string and its SOAP attribute tell them apart on the wire.
            this.InvokeAsync("BonusBandList", new object[] {
                        iBonusBandID,
                        strDealerCode}, this.BonusBandListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises BonusBandListCompleted when the background request ends.
        /// </summary>
        private void OnBonusBandListOperationCompleted(object arg) {
            if ((this.BonusBandListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BonusBandListCompleted(this, new BonusBandListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BonusBandListNew", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BonusBandListNew(int iBonusBandID, string strDealerCode) {
            // Uses the BonusBandListNew operation name, so it reaches a different server operation
            // than BonusBandList even though the arguments are the same.
            object[] results = this.Invoke("BonusBandListNew", new object[] {
                        iBonusBandID,
                        strDealerCode});
            // Returns the DataSet from the first result slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BonusBandListNewAsync(int iBonusBandID, string strDealerCode) {
            // Forwards with a null userState.
            this.BonusBandListNewAsync(iBonusBandID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BonusBandListNewAsync(int iBonusBandID, string strDealerCode, object userState) {
            // Cached callback for BonusBandListNew, kept separate from the BonusBandList field so
            // their completions go to different events.
            if ((this.BonusBandListNewOperationCompleted == null)) {
                this.BonusBandListNewOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBonusBandListNewOperationCompleted);
            }
            // Sends the id and dealer code under the BonusBandListNew operation.
            this.InvokeAsync("BonusBandListNew", new object[] {
                        iBonusBandID,
                        strDealerCode}, this.BonusBandListNewOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that raises BonusBandListNewCompleted, not BonusBandListCompleted.
        /// </summary>
        private void OnBonusBandListNewOperationCompleted(object arg) {
            if ((this.BonusBandListNewCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BonusBandListNewCompleted(this, new BonusBandListNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCustomerSharedAccountManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCustomerSharedAccountManager(int iCustomerID, int iEmployeeID, int iWithAccountManager, string strDealerCode) {
            // Four arguments: customer id, employee id, the iWithAccountManager integer and the
            // dealer code. The integer is sent unchanged, with no check on its value.
            object[] results = this.Invoke("ListCustomerSharedAccountManager", new object[] {
                        iCustomerID,
                        iEmployeeID,
                        iWithAccountManager,
                        strDealerCode});
            // Result index 0 holds the returned DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListCustomerSharedAccountManagerAsync(int iCustomerID, int iEmployeeID, int iWithAccountManager, string strDealerCode) {
            // Forwards with a null userState.
            this.ListCustomerSharedAccountManagerAsync(iCustomerID, iEmployeeID, iWithAccountManager, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListCustomerSharedAccountManagerAsync(int iCustomerID, int iEmployeeID, int iWithAccountManager, string strDealerCode, object userState) {
            // Creates the ListCustomerSharedAccountManager callback on first use.
            if ((this.ListCustomerSharedAccountManagerOperationCompleted == null)) {
                this.ListCustomerSharedAccountManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCustomerSharedAccountManagerOperationCompleted);
            }
            // The argument order must stay customer, employee, iWithAccountManager, dealer code to
            // match the parameter list that defines the message.
            this.InvokeAsync("ListCustomerSharedAccountManager", new object[] {
                        iCustomerID,
                        iEmployeeID,
                        iWithAccountManager,
                        strDealerCode}, this.ListCustomerSharedAccountManagerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListCustomerSharedAccountManagerCompleted with the outcome of the background
        /// call.
        /// </summary>
        private void OnListCustomerSharedAccountManagerOperationCompleted(object arg) {
            if ((this.ListCustomerSharedAccountManagerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListCustomerSharedAccountManagerCompleted(this, new ListCustomerSharedAccountManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListPremisesType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListPremisesType(int iPremisesID, string strDealerCode) {
            // Sends the premises id and dealer code to ListPremisesType.
            object[] results = this.Invoke("ListPremisesType", new object[] {
                        iPremisesID,
                        strDealerCode});
            // Casts the first result to DataSet for the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListPremisesTypeAsync(int iPremisesID, string strDealerCode) {
            // Forwards with a null userState.
            this.ListPremisesTypeAsync(iPremisesID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListPremisesTypeAsync(int iPremisesID, string strDealerCode, object userState) {
            // Lazy creation of the ListPremisesType callback.
            if ((this.ListPremisesTypeOperationCompleted == null)) {
                this.ListPremisesTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListPremisesTypeOperationCompleted);
            }
            // Starts the request without blocking and returns immediately.
            this.InvokeAsync("ListPremisesType", new object[] {
                        iPremisesID,
                        strDealerCode}, this.ListPremisesTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that raises ListPremisesTypeCompleted only when it has subscribers.
        /// </summary>
        private void OnListPremisesTypeOperationCompleted(object arg) {
            if ((this.ListPremisesTypeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListPremisesTypeCompleted(this, new ListPremisesTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerHistoryList(int iCustomerHistoryID, int iCustomerID, string strDealerCode) {
            // Sends both a history id and a customer id, followed by the dealer code. Both ids
            // always go out, because int parameters cannot be left out of the array.
            object[] results = this.Invoke("CustomerHistoryList", new object[] {
                        iCustomerHistoryID,
                        iCustomerID,
                        strDealerCode});
            // Returns the DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerHistoryListAsync(int iCustomerHistoryID, int iCustomerID, string strDealerCode) {
            // Forwards with a null userState.
            this.CustomerHistoryListAsync(iCustomerHistoryID, iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerHistoryListAsync(int iCustomerHistoryID, int iCustomerID, string strDealerCode, object userState) {
            // Creates and caches the CustomerHistoryList callback.
            if ((this.CustomerHistoryListOperationCompleted == null)) {
                this.CustomerHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerHistoryListOperationCompleted);
            }
            // Three-element array in the same order as the blocking call.
            this.InvokeAsync("CustomerHistoryList", new object[] {
                        iCustomerHistoryID,
                        iCustomerID,
                        strDealerCode}, this.CustomerHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerHistoryListCompleted when the request ends.
        /// </summary>
        private void OnCustomerHistoryListOperationCompleted(object arg) {
            if ((this.CustomerHistoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerHistoryListCompleted(this, new CustomerHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerHistorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerHistorySave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The DataSet is written into the request with its schema and as a diffgram, so row
            // states and original values reach the server. The server works on a serialized copy,
            // and dsChanges itself is not updated by the call.
            object[] results = this.Invoke("CustomerHistorySave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The server's reply is a separate DataSet deserialized from the response. Callers
            // that need server-side results must use this return value rather than dsChanges.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerHistorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null userState.
            this.CustomerHistorySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerHistorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the CustomerHistorySave callback on first use.
            if ((this.CustomerHistorySaveOperationCompleted == null)) {
                this.CustomerHistorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerHistorySaveOperationCompleted);
            }
            // dsChanges is serialized when the request is sent, so changing the DataSet on another
            // thread while the call is pending can affect what the server receives.
            this.InvokeAsync("CustomerHistorySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CustomerHistorySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerHistorySaveCompleted. As with the other handlers, an unsubscribed event
        /// hides any save failure.
        /// </summary>
        private void OnCustomerHistorySaveOperationCompleted(object arg) {
            if ((this.CustomerHistorySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerHistorySaveCompleted(this, new CustomerHistorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerEmail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerEmail(int iOwnerID, string strDealerCode) {
            // Sends the owner id and dealer code to ListDealerEmail.
            object[] results = this.Invoke("ListDealerEmail", new object[] {
                        iOwnerID,
                        strDealerCode});
            // Returns the first result as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListDealerEmailAsync(int iOwnerID, string strDealerCode) {
            // Forwards with a null userState.
            this.ListDealerEmailAsync(iOwnerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListDealerEmailAsync(int iOwnerID, string strDealerCode, object userState) {
            // Creates the ListDealerEmail callback on first use.
            if ((this.ListDealerEmailOperationCompleted == null)) {
                this.ListDealerEmailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListDealerEmailOperationCompleted);
            }
            // Starts the background request with the caller's userState.
            this.InvokeAsync("ListDealerEmail", new object[] {
                        iOwnerID,
                        strDealerCode}, this.ListDealerEmailOperationCompleted, userState);
        }
        
        /// <summary>
        /// The event checked and raised here is named ListDealerEmailCompletedEvent, unlike the
        /// Completed names used by the earlier operations.
        /// </summary>
        private void OnListDealerEmailOperationCompleted(object arg) {
            // Subscribers must attach to ListDealerEmailCompletedEvent; a handler attached under
            // any other name never fires for this operation.
            if ((this.ListDealerEmailCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome in ListDealerEmailCompletedEventArgs and raises the event with
                // this client as sender.
                this.ListDealerEmailCompletedEvent(this, new ListDealerEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ItemStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ItemStatusList(int iItemStatusID, string strDealerCode) {
            // Sends the item status id and dealer code to ItemStatusList.
            object[] results = this.Invoke("ItemStatusList", new object[] {
                        iItemStatusID,
                        strDealerCode});
            // Casts the first result to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ItemStatusListAsync(int iItemStatusID, string strDealerCode) {
            // Forwards with a null userState.
            this.ItemStatusListAsync(iItemStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ItemStatusListAsync(int iItemStatusID, string strDealerCode, object userState) {
            // Creates and caches the ItemStatusList callback.
            if ((this.ItemStatusListOperationCompleted == null)) {
                this.ItemStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnItemStatusListOperationCompleted);
            }
            // Starts the request and returns right away.
            this.InvokeAsync("ItemStatusList", new object[] {
                        iItemStatusID,
                        strDealerCode}, this.ItemStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler whose event is named ItemStatusListCompletedEvent.
        /// </summary>
        private void OnItemStatusListOperationCompleted(object arg) {
            if ((this.ItemStatusListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises ItemStatusListCompletedEvent with the copied outcome fields.
                this.ItemStatusListCompletedEvent(this, new ItemStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChannelCountryCardTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ChannelCountryCardTypeList(int CountryID, int ChannelID, string strDealerCode) {
            // CountryID and ChannelID are sent under exactly those parameter names, with no
            // prefix, because the element names come from the C# parameter names.
            object[] results = this.Invoke("ChannelCountryCardTypeList", new object[] {
                        CountryID,
                        ChannelID,
                        strDealerCode});
            // Returns the DataSet from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ChannelCountryCardTypeListAsync(int CountryID, int ChannelID, string strDealerCode) {
            // Forwards with a null userState.
            this.ChannelCountryCardTypeListAsync(CountryID, ChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ChannelCountryCardTypeListAsync(int CountryID, int ChannelID, string strDealerCode, object userState) {
            // Creates the ChannelCountryCardTypeList callback on first use.
            if ((this.ChannelCountryCardTypeListOperationCompleted == null)) {
                this.ChannelCountryCardTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnChannelCountryCardTypeListOperationCompleted);
            }
            // The country id goes first and the channel id second; swapping them still serializes
            // but sends each value under the other element name.
            this.InvokeAsync("ChannelCountryCardTypeList", new object[] {
                        CountryID,
                        ChannelID,
                        strDealerCode}, this.ChannelCountryCardTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that raises ChannelCountryCardTypeListCompletedEvent.
        /// </summary>
        private void OnChannelCountryCardTypeListOperationCompleted(object arg) {
            if ((this.ChannelCountryCardTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes Results, Error, Cancelled and UserState into
                // ChannelCountryCardTypeListCompletedEventArgs unchanged.
                this.ChannelCountryCardTypeListCompletedEvent(this, new ChannelCountryCardTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationStatusList(int iReconciliationStatusID, string strDealerCode) {
            // Sends the reconciliation status id and dealer code to ReconciliationStatusList.
            object[] results = this.Invoke("ReconciliationStatusList", new object[] {
                        iReconciliationStatusID,
                        strDealerCode});
            // Casts the first result to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReconciliationStatusListAsync(int iReconciliationStatusID, string strDealerCode) {
            // Forwards with a null userState.
            this.ReconciliationStatusListAsync(iReconciliationStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReconciliationStatusListAsync(int iReconciliationStatusID, string strDealerCode, object userState) {
            // Creates the ReconciliationStatusList callback on first use.
            if ((this.ReconciliationStatusListOperationCompleted == null)) {
                this.ReconciliationStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReconciliationStatusListOperationCompleted);
            }
            // Starts the background request.
            this.InvokeAsync("ReconciliationStatusList", new object[] {
                        iReconciliationStatusID,
                        strDealerCode}, this.ReconciliationStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler whose event is named ReconciliationStatusListCompletedEvent.
        /// </summary>
        private void OnReconciliationStatusListOperationCompleted(object arg) {
            if ((this.ReconciliationStatusListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event only after confirming it has subscribers.
                this.ReconciliationStatusListCompletedEvent(this, new ReconciliationStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationStatusDisputeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationStatusDisputeList(int iReconciliationStatusID, string strDealerCode) {
            // Takes the same parameters as ReconciliationStatusList but names the
            // ReconciliationStatusDisputeList operation, so its own SOAP attribute selects the
            // target.
            object[] results = this.Invoke("ReconciliationStatusDisputeList", new object[] {
                        iReconciliationStatusID,
                        strDealerCode});
            // Returns the DataSet at index 0. Any fault or transport failure has already been
            // thrown by Invoke before this line.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}

#pragma warning restore 1591
