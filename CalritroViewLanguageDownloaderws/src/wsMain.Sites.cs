/*
 * Client-side proxy methods for a SOAP web service that lists and saves titles, site categories,
 * sites, site channels and site details, deletes handset tariff commissions and checks site names;
 * every call also carries a dealer code string. Each operation has a blocking method that passes
 * its arguments to Invoke and casts element 0 of the reply, an Async overload that forwards a null
 * user state, and an Async overload that lazily creates a SendOrPostCallback and starts
 * InvokeAsync. When a reply arrives, the matching private On...OperationCompleted method unwraps
 * the InvokeCompletedEventArgs and raises the operation's completion event with a typed event-args
 * object. The callback delegate fields and the completion events live on the proxy instance, so
 * every async call of one operation reuses the same delegate and notifies the same subscribers.
 */
namespace Calritro.View.Common.ws {

    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Completion callback for the handset tariff commission save operation. InvokeAsync posts
        /// it through the synchronization context captured when the call began, so in a UI
        /// application a subscriber runs on the thread that started the call.
        /// </summary>
        private void OnHandSetTariffCommissionSaveOperationCompleted(object arg) {
            // With no subscriber the reply, including any error, is discarded without a trace, and
            // the cast and event-args allocation below are skipped.
            if ((this.HandSetTariffCommissionSaveCompleted != null)) {
                // The cast is needed because SendOrPostCallback carries only object. The value
                // always comes from InvokeAsync, so it holds the raw Results array together with
                // the Error, Cancelled and UserState values.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState pass through unchanged. The subscriber
                // reads the typed reply from the args object and uses UserState to tell apart
                // concurrent calls of the same operation.
                this.HandSetTariffCommissionSaveCompleted(this, new HandSetTariffCommissionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandSetTariffCommissionDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool HandSetTariffCommissionDelete(int iHandSetID, int iTariffID, int iServiceProviderID, int iCountryID, System.DateTime dtEffectiveDate, string strDealerCode) {
            // Invoke blocks until the reply arrives. Its first argument must match this proxy
            // method's name, or its MessageName, so that the SOAP attributes above are found. The
            // array must follow the declared parameter order, because in wrapped literal style
            // each value becomes a child element of a HandSetTariffCommissionDelete wrapper in the
            // RequestNamespace.
            object[] results = this.Invoke("HandSetTariffCommissionDelete", new object[] {
                        iHandSetID,
                        iTariffID,
                        iServiceProviderID,
                        iCountryID,
                        dtEffectiveDate,
                        strDealerCode});
            // The wrapped response carries a single return value, which arrives at index 0. A SOAP
            // fault is thrown by Invoke as an exception, so this cast runs only after a reply
            // without a fault.
            return ((bool)(results[0]));
        }

        /// <remarks/>
        public void HandSetTariffCommissionDeleteAsync(int iHandSetID, int iTariffID, int iServiceProviderID, int iCountryID, System.DateTime dtEffectiveDate, string strDealerCode) {
            // A null user state reaches the completion args as a null UserState, so handlers
            // cannot tell apart two such calls that are in flight together.
            this.HandSetTariffCommissionDeleteAsync(iHandSetID, iTariffID, iServiceProviderID, iCountryID, dtEffectiveDate, strDealerCode, null);
        }

        /// <remarks/>
        public void HandSetTariffCommissionDeleteAsync(int iHandSetID, int iTariffID, int iServiceProviderID, int iCountryID, System.DateTime dtEffectiveDate, string strDealerCode, object userState) {
            // The delegate is built on the first async call and kept in the field, so later calls
            // reuse it instead of allocating a new callback each time.
            if ((this.HandSetTariffCommissionDeleteOperationCompleted == null)) {
                this.HandSetTariffCommissionDeleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandSetTariffCommissionDeleteOperationCompleted);
            }
            // InvokeAsync returns at once while the request runs in the background. The callback
            // is posted when the request finishes, fails or is cancelled. userState is the key
            // that CancelAsync uses to cancel this particular call.
            this.InvokeAsync("HandSetTariffCommissionDelete", new object[] {
                        iHandSetID,
                        iTariffID,
                        iServiceProviderID,
                        iCountryID,
                        dtEffectiveDate,
                        strDealerCode}, this.HandSetTariffCommissionDeleteOperationCompleted, userState);
        }

        /// <summary>
        /// Raises HandSetTariffCommissionDeleteCompleted, whose args wrap the boolean reply. A
        /// failed delete reaches the subscriber through Error rather than as a thrown exception.
        /// </summary>
        private void OnHandSetTariffCommissionDeleteOperationCompleted(object arg) {
            if ((this.HandSetTariffCommissionDeleteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.HandSetTariffCommissionDeleteCompleted(this, new HandSetTariffCommissionDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TitleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TitleList(int iTitleID, string strDealerCode) {
            // Two values are sent in this order: the title id, then the dealer code. Each
            // parameter name is also the XML element name on the wire, so renaming a parameter
            // changes the request the service receives.
            object[] results = this.Invoke("TitleList", new object[] {
                        iTitleID,
                        strDealerCode});
            // The DataSet is deserialized from the response XML, so it is a new object held only
            // by the caller.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void TitleListAsync(int iTitleID, string strDealerCode) {
            // Forwards with a null user state, so TitleListCompleted handlers cannot tell
            // overlapping calls apart.
            this.TitleListAsync(iTitleID, strDealerCode, null);
        }

        /// <remarks/>
        public void TitleListAsync(int iTitleID, string strDealerCode, object userState) {
            // The same lazy, one-time creation of the callback delegate, kept per operation in its
            // own field.
            if ((this.TitleListOperationCompleted == null)) {
                this.TitleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTitleListOperationCompleted);
            }
            this.InvokeAsync("TitleList", new object[] {
                        iTitleID,
                        strDealerCode}, this.TitleListOperationCompleted, userState);
        }

        /// <summary>
        /// Posted back after TitleList finishes and raises TitleListCompleted with the DataSet
        /// reply, or with the error or cancellation, wrapped in TitleListCompletedEventArgs.
        /// </summary>
        private void OnTitleListOperationCompleted(object arg) {
            if ((this.TitleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TitleListCompleted(this, new TitleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TitleSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TitleSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is written into the request as XML, so later edits to the caller's DataSet
            // have no effect on a call that has already been sent.
            object[] results = this.Invoke("TitleSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply is a separate DataSet built from the response, not dsChanges itself. A
            // caller that wants the server's result in its own data has to read or merge it from
            // this return value.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void TitleSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Null user state, so a handler cannot tell this call apart from other TitleSave calls
            // in flight.
            this.TitleSaveAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void TitleSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The delegate is built once and reused, as with every operation in this proxy.
            if ((this.TitleSaveOperationCompleted == null)) {
                this.TitleSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTitleSaveOperationCompleted);
            }
            // Because the request is serialized in the background, the caller should leave
            // dsChanges unchanged until completion to be sure the version it intended is the one
            // sent.
            this.InvokeAsync("TitleSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.TitleSaveOperationCompleted, userState);
        }

        /// <summary>
        /// Raises TitleSaveCompleted with the returned DataSet, or with the error or cancellation,
        /// wrapped in TitleSaveCompletedEventArgs.
        /// </summary>
        private void OnTitleSaveOperationCompleted(object arg) {
            if ((this.TitleSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TitleSaveCompleted(this, new TitleSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteCategoryList(string strDealerCode) {
            // The only argument is the dealer code, so the array has one element, which becomes
            // the single child of the SiteCategoryList wrapper element.
            object[] results = this.Invoke("SiteCategoryList", new object[] {
                        strDealerCode});
            // The category DataSet is the single return value at index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteCategoryListAsync(string strDealerCode) {
            // Forwards with a null user state.
            this.SiteCategoryListAsync(strDealerCode, null);
        }

        /// <remarks/>
        public void SiteCategoryListAsync(string strDealerCode, object userState) {
            // The callback for this operation is created lazily and stored in its own field.
            if ((this.SiteCategoryListOperationCompleted == null)) {
                this.SiteCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteCategoryListOperationCompleted);
            }
            this.InvokeAsync("SiteCategoryList", new object[] {
                        strDealerCode}, this.SiteCategoryListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteCategoryListCompleted when the list reply, error or cancellation arrives.
        /// </summary>
        private void OnSiteCategoryListOperationCompleted(object arg) {
            if ((this.SiteCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteCategoryListCompleted(this, new SiteCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteCategorySave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends the DataSet and the dealer code in that order under the SiteCategorySave
            // action. The reply is a new DataSet built from the response.
            object[] results = this.Invoke("SiteCategorySave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteCategorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteCategorySaveAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteCategorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazy, one-time creation of the save callback delegate.
            if ((this.SiteCategorySaveOperationCompleted == null)) {
                this.SiteCategorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteCategorySaveOperationCompleted);
            }
            // Starts the save in the background. The outcome is reported only through the
            // completion event below, so a caller that never subscribes will not see a server
            // error.
            this.InvokeAsync("SiteCategorySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.SiteCategorySaveOperationCompleted, userState);
        }

        /// <summary>
        /// From this operation on, the raised event members carry a CompletedEvent suffix.
        /// Subscribers must attach to SiteCategorySaveCompletedEvent to receive this result.
        /// </summary>
        private void OnSiteCategorySaveOperationCompleted(object arg) {
            if ((this.SiteCategorySaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Args carry the saved DataSet, or the error or cancellation, along with the
                // caller's user state.
                this.SiteCategorySaveCompletedEvent(this, new SiteCategorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ActiveSiteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ActiveSiteList(int iSiteID, string strDealerCode) {
            // The same two arguments as SiteList, but under the separate ActiveSiteList SOAP
            // action, so the server decides which sites each operation returns.
            object[] results = this.Invoke("ActiveSiteList", new object[] {
                        iSiteID,
                        strDealerCode});
            // The reply DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void ActiveSiteListAsync(int iSiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.ActiveSiteListAsync(iSiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void ActiveSiteListAsync(int iSiteID, string strDealerCode, object userState) {
            // Callback delegate created once and reused for all ActiveSiteList calls.
            if ((this.ActiveSiteListOperationCompleted == null)) {
                this.ActiveSiteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnActiveSiteListOperationCompleted);
            }
            this.InvokeAsync("ActiveSiteList", new object[] {
                        iSiteID,
                        strDealerCode}, this.ActiveSiteListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises ActiveSiteListCompletedEvent with the reply wrapped in
        /// ActiveSiteListCompletedEventArgs.
        /// </summary>
        private void OnActiveSiteListOperationCompleted(object arg) {
            if ((this.ActiveSiteListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ActiveSiteListCompletedEvent(this, new ActiveSiteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteList(int iSiteID, string strDealerCode) {
            // Sends the site id and the dealer code under the SiteList action.
            object[] results = this.Invoke("SiteList", new object[] {
                        iSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteListAsync(int iSiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteListAsync(iSiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteListAsync(int iSiteID, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteList.
            if ((this.SiteListOperationCompleted == null)) {
                this.SiteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteListOperationCompleted);
            }
            this.InvokeAsync("SiteList", new object[] {
                        iSiteID,
                        strDealerCode}, this.SiteListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteListCompletedEvent once the SiteList reply, error or cancellation arrives.
        /// </summary>
        private void OnSiteListOperationCompleted(object arg) {
            if ((this.SiteListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteListCompletedEvent(this, new SiteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteIntegrationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteIntegrationList(int iSiteID, string strDealerCode) {
            // Sends the site id and the dealer code under the SiteIntegrationList action. The
            // reply is a DataSet at index 0.
            object[] results = this.Invoke("SiteIntegrationList", new object[] {
                        iSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteIntegrationListAsync(int iSiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteIntegrationListAsync(iSiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteIntegrationListAsync(int iSiteID, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteIntegrationList.
            if ((this.SiteIntegrationListOperationCompleted == null)) {
                this.SiteIntegrationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteIntegrationListOperationCompleted);
            }
            this.InvokeAsync("SiteIntegrationList", new object[] {
                        iSiteID,
                        strDealerCode}, this.SiteIntegrationListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteIntegrationListCompletedEvent with SiteIntegrationListCompletedEventArgs.
        /// </summary>
        private void OnSiteIntegrationListOperationCompleted(object arg) {
            if ((this.SiteIntegrationListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteIntegrationListCompletedEvent(this, new SiteIntegrationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteDefultList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteDefultList(int SiteID, string strDealerCode) {
            // Both the operation name and the parameter name SiteID appear on the wire exactly as
            // written. Correcting either spelling here would change the request element or the
            // SOAP action and no longer match the service.
            object[] results = this.Invoke("SiteDefultList", new object[] {
                        SiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteDefultListAsync(int SiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteDefultListAsync(SiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteDefultListAsync(int SiteID, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteDefultList.
            if ((this.SiteDefultListOperationCompleted == null)) {
                this.SiteDefultListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteDefultListOperationCompleted);
            }
            this.InvokeAsync("SiteDefultList", new object[] {
                        SiteID,
                        strDealerCode}, this.SiteDefultListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteDefultListCompletedEvent with the returned DataSet, or with the error or
        /// cancellation.
        /// </summary>
        private void OnSiteDefultListOperationCompleted(object arg) {
            if ((this.SiteDefultListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteDefultListCompletedEvent(this, new SiteDefultListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteChannelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteChannelList(int iSiteID, int iChannelID, string strDealerCode) {
            // Three values are sent in order: site id, channel id and dealer code. This overload
            // maps to the plain SiteChannelList action.
            object[] results = this.Invoke("SiteChannelList", new object[] {
                        iSiteID,
                        iChannelID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteChannelListAsync(int iSiteID, int iChannelID, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteChannelListAsync(iSiteID, iChannelID, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteChannelListAsync(int iSiteID, int iChannelID, string strDealerCode, object userState) {
            // Lazy delegate creation for the three-argument SiteChannelList.
            if ((this.SiteChannelListOperationCompleted == null)) {
                this.SiteChannelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteChannelListOperationCompleted);
            }
            this.InvokeAsync("SiteChannelList", new object[] {
                        iSiteID,
                        iChannelID,
                        strDealerCode}, this.SiteChannelListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteChannelListCompletedEvent. Results of the four-argument overload go to a
        /// different event.
        /// </summary>
        private void OnSiteChannelListOperationCompleted(object arg) {
            if ((this.SiteChannelListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteChannelListCompletedEvent(this, new SiteChannelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="SiteChannelList1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AllSiteChannelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped, RequestElementName="AllSiteChannelList", ResponseElementName="AllSiteChannelListResponse")]
        [return: System.Xml.Serialization.XmlElementAttribute("AllSiteChannelListResult")]
        public System.Data.DataSet SiteChannelList(int iSiteID, int iChannelID, string strDealerCode, int iAllChannel) {
            // This second C# overload is told apart by its MessageName, so Invoke is given
            // "SiteChannelList1". The attributes then send it as an AllSiteChannelList request
            // element with the AllSiteChannelList action, and read the DataSet from
            // AllSiteChannelListResult.
            object[] results = this.Invoke("SiteChannelList1", new object[] {
                        iSiteID,
                        iChannelID,
                        strDealerCode,
                        iAllChannel});
            // The reply element is renamed by the return attribute, but the value still arrives at
            // index 0.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteChannelList1Async(int iSiteID, int iChannelID, string strDealerCode, int iAllChannel) {
            // The async forms take their name from the MessageName, so callers use
            // SiteChannelList1Async to reach AllSiteChannelList. Passing iAllChannel alone selects
            // this operation, and a null user state is forwarded.
            this.SiteChannelList1Async(iSiteID, iChannelID, strDealerCode, iAllChannel, null);
        }

        /// <remarks/>
        public void SiteChannelList1Async(int iSiteID, int iChannelID, string strDealerCode, int iAllChannel, object userState) {
            // This overload has its own delegate field, separate from the three-argument
            // SiteChannelList callback.
            if ((this.SiteChannelList1OperationCompleted == null)) {
                this.SiteChannelList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteChannelList1OperationCompleted);
            }
            // The method name given to InvokeAsync must also be "SiteChannelList1". Passing
            // "SiteChannelList" would pick up the three-argument overload's attributes instead.
            this.InvokeAsync("SiteChannelList1", new object[] {
                        iSiteID,
                        iChannelID,
                        strDealerCode,
                        iAllChannel}, this.SiteChannelList1OperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteChannelList1CompletedEvent, so handlers for the three-argument list never see
        /// these replies.
        /// </summary>
        private void OnSiteChannelList1OperationCompleted(object arg) {
            if ((this.SiteChannelList1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteChannelList1CompletedEvent(this, new SiteChannelList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteChannelSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteChannelSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends the changed DataSet and the dealer code under SiteChannelSave. The returned
            // DataSet is a new object built from the response.
            object[] results = this.Invoke("SiteChannelSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteChannelSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteChannelSaveAsync(dsChanges, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteChannelSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteChannelSave.
            if ((this.SiteChannelSaveOperationCompleted == null)) {
                this.SiteChannelSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteChannelSaveOperationCompleted);
            }
            this.InvokeAsync("SiteChannelSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.SiteChannelSaveOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteChannelSaveCompletedEvent with the returned DataSet, or with the error or
        /// cancellation.
        /// </summary>
        private void OnSiteChannelSaveOperationCompleted(object arg) {
            if ((this.SiteChannelSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteChannelSaveCompletedEvent(this, new SiteChannelSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckSiteName", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckSiteName(int iSiteID, string strSiteCode, string strSiteName, string strDealerCode) {
            // Four values are sent in order: site id, site code, site name and dealer code. The
            // reply is a single boolean at index 0.
            object[] results = this.Invoke("CheckSiteName", new object[] {
                        iSiteID,
                        strSiteCode,
                        strSiteName,
                        strDealerCode});
            return ((bool)(results[0]));
        }

        /// <remarks/>
        public void CheckSiteNameAsync(int iSiteID, string strSiteCode, string strSiteName, string strDealerCode) {
            // Forwards with a null user state. A caller checking several names at once should use
            // the overload below and pass a distinct state for each call.
            this.CheckSiteNameAsync(iSiteID, strSiteCode, strSiteName, strDealerCode, null);
        }

        /// <remarks/>
        public void CheckSiteNameAsync(int iSiteID, string strSiteCode, string strSiteName, string strDealerCode, object userState) {
            // Lazy delegate creation for CheckSiteName.
            if ((this.CheckSiteNameOperationCompleted == null)) {
                this.CheckSiteNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckSiteNameOperationCompleted);
            }
            this.InvokeAsync("CheckSiteName", new object[] {
                        iSiteID,
                        strSiteCode,
                        strSiteName,
                        strDealerCode}, this.CheckSiteNameOperationCompleted, userState);
        }

        /// <summary>
        /// Raises CheckSiteNameCompletedEvent. A transport or server failure arrives in Error
        /// rather than as a false result.
        /// </summary>
        private void OnCheckSiteNameOperationCompleted(object arg) {
            if ((this.CheckSiteNameCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CheckSiteNameCompletedEvent(this, new CheckSiteNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteData(int iSiteID, string strDealerCode) {
            // Sends the site id and the dealer code under the SiteData action.
            object[] results = this.Invoke("SiteData", new object[] {
                        iSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteDataAsync(int iSiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteDataAsync(iSiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteDataAsync(int iSiteID, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteData.
            if ((this.SiteDataOperationCompleted == null)) {
                this.SiteDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteDataOperationCompleted);
            }
            this.InvokeAsync("SiteData", new object[] {
                        iSiteID,
                        strDealerCode}, this.SiteDataOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteDataCompletedEvent with the site DataSet, or with the error or cancellation.
        /// </summary>
        private void OnSiteDataOperationCompleted(object arg) {
            if ((this.SiteDataCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteDataCompletedEvent(this, new SiteDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteSave(System.Data.DataSet dsSite, string strDealerCode) {
            // Sends the whole site DataSet with the dealer code. The caller's dsSite is not
            // updated by the reply, which comes back as a separate DataSet.
            object[] results = this.Invoke("SiteSave", new object[] {
                        dsSite,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteSaveAsync(System.Data.DataSet dsSite, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteSaveAsync(dsSite, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteSaveAsync(System.Data.DataSet dsSite, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteSave.
            if ((this.SiteSaveOperationCompleted == null)) {
                this.SiteSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteSaveOperationCompleted);
            }
            this.InvokeAsync("SiteSave", new object[] {
                        dsSite,
                        strDealerCode}, this.SiteSaveOperationCompleted, userState);
        }

        /// <summary>
        /// Raises SiteSaveCompletedEvent with SiteSaveCompletedEventArgs.
        /// </summary>
        private void OnSiteSaveOperationCompleted(object arg) {
            if ((this.SiteSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteSaveCompletedEvent(this, new SiteSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteDetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteDetailSave(System.Data.DataSet dsSite, int iSiteID, string strDealerCode) {
            // Unlike SiteSave, the site id travels as its own element between the DataSet and the
            // dealer code, and the array order must stay in that sequence.
            object[] results = this.Invoke("SiteDetailSave", new object[] {
                        dsSite,
                        iSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void SiteDetailSaveAsync(System.Data.DataSet dsSite, int iSiteID, string strDealerCode) {
            // Forwards with a null user state.
            this.SiteDetailSaveAsync(dsSite, iSiteID, strDealerCode, null);
        }

        /// <remarks/>
        public void SiteDetailSaveAsync(System.Data.DataSet dsSite, int iSiteID, string strDealerCode, object userState) {
            // Lazy delegate creation for SiteDetailSave.
            if ((this.SiteDetailSaveOperationCompleted == null)) {
                this.SiteDetailSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteDetailSaveOperationCompleted);
            }
            // Starts the detail save in the background. Its result, error or cancellation is
            // reported only through SiteDetailSaveCompletedEvent.
            this.InvokeAsync("SiteDetailSave", new object[] {
                        dsSite,
                        iSiteID,
                        strDealerCode}, this.SiteDetailSaveOperationCompleted, userState);
        }

        /// <summary>
        /// Final completion callback. It raises SiteDetailSaveCompletedEvent with the returned
        /// DataSet, or with the error or cancellation, and the caller's user state.
        /// </summary>
        private void OnSiteDetailSaveOperationCompleted(object arg) {
            if ((this.SiteDetailSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteDetailSaveCompletedEvent(this, new SiteDetailSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
