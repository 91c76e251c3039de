/*
 * Exposes a group of SOAP operations for site types, site search, site locations, VAT numbers,
 * site and channel targets, working days and the dashboard, each as a trio of members. The
 * blocking method hands its arguments in order to Invoke and casts element 0 of the reply. The
 * short Async method forwards to an overload with a userState, which builds a SendOrPostCallback
 * on first use and starts InvokeAsync. When the call ends, the completion method wraps the raw
 * InvokeCompletedEventArgs in a typed args object and raises the matching event, whose handler
 * field is declared with the other events of this class. Each operation sends strDealerCode as its
 * last argument.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LocationDeleteValidate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool LocationDeleteValidate(int iLocationID, string strDealerCode) {
            // Invoke blocks the calling thread until the SOAP reply arrives. A SOAP fault or
            // transport failure is thrown from here as an exception rather than returned. Values
            // in the array are matched to the service parameters by position, so this order must
            // follow the parameter list exactly.
            object[] results = this.Invoke("LocationDeleteValidate", new object[] {
                        iLocationID,
                        strDealerCode});
            // Element 0 of the reply array holds the service's return value. The unboxing cast
            // succeeds only while the service operation keeps returning a boolean.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void LocationDeleteValidateAsync(int iLocationID, string strDealerCode) {
            // A null userState gives the handler nothing to tell this call from another
            // LocationDeleteValidate call. Use the three-argument overload when several calls can
            // be outstanding at once.
            this.LocationDeleteValidateAsync(iLocationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LocationDeleteValidateAsync(int iLocationID, string strDealerCode, object userState) {
            // The callback is created on the first asynchronous call and then kept, so every later
            // call of this operation reuses the same delegate and ends in the same completion
            // method.
            if ((this.LocationDeleteValidateOperationCompleted == null)) {
                // The delegate is bound to this instance, so the client object stays reachable
                // while any call it started is still pending.
                this.LocationDeleteValidateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLocationDeleteValidateOperationCompleted);
            }
            // InvokeAsync returns at once. The callback is posted through the synchronization
            // context that was current when this line ran, so a call started on a UI thread
            // completes on that thread. userState comes back unchanged in the completion args.
            this.InvokeAsync("LocationDeleteValidate", new object[] {
                        iLocationID,
                        strDealerCode}, this.LocationDeleteValidateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished call, whether it succeeded, failed or was cancelled. The
        /// base class supplies arg.
        /// </summary>
        private void OnLocationDeleteValidateOperationCompleted(object arg) {
            // With no handler attached, the completion is dropped together with any error. A
            // failed call then goes unreported, so subscribe before starting the call.
            if ((this.LocationDeleteValidateCompletedEvent != null)) {
                // The cast holds because InvokeAsync always hands its callback an
                // InvokeCompletedEventArgs.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args take over the results, error, cancelled flag and user state as
                // they are. A handler should test Error and Cancelled before using the result,
                // because a failed call carries no service reply.
                this.LocationDeleteValidateCompletedEvent(this, new LocationDeleteValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteType(string strDealerCode) {
            // The only argument is the dealer code. The tables and columns of the returned DataSet
            // are defined by whatever the server serializes, not by this client.
            object[] results = this.Invoke("SiteType", new object[] {
                        strDealerCode});
            // A reply whose element 0 is not a DataSet throws InvalidCastException. A null element
            // passes through the cast as null, so callers should test for it before reading
            // tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteTypeAsync(string strDealerCode) {
            // Forwards with a null state, so the same rule applies as for the other short Async
            // methods.
            this.SiteTypeAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteTypeAsync(string strDealerCode, object userState) {
            if ((this.SiteTypeOperationCompleted == null)) {
                this.SiteTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteTypeOperationCompleted);
            }
            // A single-element array. Its shape must match the blocking SiteType call, since both
            // reach one service operation.
            this.InvokeAsync("SiteType", new object[] {
                        strDealerCode}, this.SiteTypeOperationCompleted, userState);
        }
        
        private void OnSiteTypeOperationCompleted(object arg) {
            // The field is read here and again on the next line. Completion runs on the starting
            // context, so a handler removed on that same thread cannot slip in between.
            if ((this.SiteTypeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteTypeCompletedEvent(this, new SiteTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteSearch(int iCountryID, int iRegionID, string sSiteName, int iSearchOpt, bool ActiveOnly, string strDealerCode) {
            // Six values go out in this order. For example, SiteSearch(1, 2, "North", 0, true,
            // code) sends [1, 2, "North", 0, true, code]. Swapping iCountryID and iRegionID still
            // compiles, because both are int, but the service then receives each value under the
            // other's name.
            object[] results = this.Invoke("SiteSearch", new object[] {
                        iCountryID,
                        iRegionID,
                        sSiteName,
                        iSearchOpt,
                        ActiveOnly,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteSearchAsync(int iCountryID, int iRegionID, string sSiteName, int iSearchOpt, bool ActiveOnly, string strDealerCode) {
            // Passes the six search values straight through with a null state. Changes to the
            // parameter list must be made in all three search members together.
            this.SiteSearchAsync(iCountryID, iRegionID, sSiteName, iSearchOpt, ActiveOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteSearchAsync(int iCountryID, int iRegionID, string sSiteName, int iSearchOpt, bool ActiveOnly, string strDealerCode, object userState) {
            if ((this.SiteSearchOperationCompleted == null)) {
                this.SiteSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteSearchOperationCompleted);
            }
            // The array must list the same values in the same order as the blocking SiteSearch, or
            // the async path would send a different request for the same inputs.
            this.InvokeAsync("SiteSearch", new object[] {
                        iCountryID,
                        iRegionID,
                        sSiteName,
                        iSearchOpt,
                        ActiveOnly,
                        strDealerCode}, this.SiteSearchOperationCompleted, userState);
        }
        
        private void OnSiteSearchOperationCompleted(object arg) {
            if ((this.SiteSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Search results reach handlers only through SiteSearchCompletedEventArgs. The
                // blocking return value and this event never both fire for one call.
                this.SiteSearchCompletedEvent(this, new SiteSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteLocationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteLocationList(int SiteID, string strDealerCode) {
            // This two-argument overload is sent under the SiteLocationList message. The
            // six-argument overload below shares the C# name but is sent as a separate message.
            object[] results = this.Invoke("SiteLocationList", new object[] {
                        SiteID,
                        strDealerCode});
            // Same DataSet cast as the other list calls. A null reply element yields null here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteLocationListAsync(int SiteID, string strDealerCode) {
            // Completion of this overload raises SiteLocationListCompleted, not the event of the
            // filtered overload.
            this.SiteLocationListAsync(SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteLocationListAsync(int SiteID, string strDealerCode, object userState) {
            if ((this.SiteLocationListOperationCompleted == null)) {
                // This callback field belongs to the two-argument overload only. The filtered
                // overload keeps a field of its own.
                this.SiteLocationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteLocationListOperationCompleted);
            }
            this.InvokeAsync("SiteLocationList", new object[] {
                        SiteID,
                        strDealerCode}, this.SiteLocationListOperationCompleted, userState);
        }
        
        private void OnSiteLocationListOperationCompleted(object arg) {
            if ((this.SiteLocationListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteLocationListCompletedEvent(this, new SiteLocationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="SiteLocationList1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteLocationListByOption", RequestElementName="SiteLocationListByOption", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SiteLocationListByOptionResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SiteLocationListByOptionResult")]
        public System.Data.DataSet SiteLocationList(int SiteID, bool bActiveOnly, bool bDefaultOnly, bool bDefaultReturnOnly, bool bSaleOnly, string strDealerCode) {
            // The string passed is the MessageName from the attribute, not the C# name, because
            // both overloads are named SiteLocationList and Invoke needs a distinct key. On the
            // wire the request element is SiteLocationListByOption, and the value is read from
            // SiteLocationListByOptionResult. For example, SiteLocationList(7, true, false, false,
            // true, code) sends [7, true, false, false, true, code].
            object[] results = this.Invoke("SiteLocationList1", new object[] {
                        SiteID,
                        bActiveOnly,
                        bDefaultOnly,
                        bDefaultReturnOnly,
                        bSaleOnly,
                        strDealerCode});
            // The element renaming has no effect on the cast: element 0 is still the deserialized
            // DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteLocationList1Async(int SiteID, bool bActiveOnly, bool bDefaultOnly, bool bDefaultReturnOnly, bool bSaleOnly, string strDealerCode) {
            // Four bools in a row are easy to misplace. Here they must keep the order active,
            // default, default-return, sale used by the blocking overload.
            this.SiteLocationList1Async(SiteID, bActiveOnly, bDefaultOnly, bDefaultReturnOnly, bSaleOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteLocationList1Async(int SiteID, bool bActiveOnly, bool bDefaultOnly, bool bDefaultReturnOnly, bool bSaleOnly, string strDealerCode, object userState) {
            if ((this.SiteLocationList1OperationCompleted == null)) {
                // Keeps its own callback and completion method, so completions of the two
                // SiteLocationList overloads never cross even when both are in flight.
                this.SiteLocationList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteLocationList1OperationCompleted);
            }
            // Uses the same SiteLocationList1 key as the blocking overload, so the async call
            // reaches the ByOption message with the same six values.
            this.InvokeAsync("SiteLocationList1", new object[] {
                        SiteID,
                        bActiveOnly,
                        bDefaultOnly,
                        bDefaultReturnOnly,
                        bSaleOnly,
                        strDealerCode}, this.SiteLocationList1OperationCompleted, userState);
        }
        
        private void OnSiteLocationList1OperationCompleted(object arg) {
            if ((this.SiteLocationList1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises only SiteLocationList1CompletedEvent. Handlers attached for the
                // two-argument list are not called here.
                this.SiteLocationList1CompletedEvent(this, new SiteLocationList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteLocationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteLocationSave(System.Data.DataSet dsChanges, int SiteID, string strDealerCode) {
            // dsChanges is serialized whole and sent with the site id. The returned DataSet is a
            // new object built from the reply, so a caller that wants the saved state must use it
            // instead of dsChanges.
            object[] results = this.Invoke("SiteLocationSave", new object[] {
                        dsChanges,
                        SiteID,
                        strDealerCode});
            // The reply is cast like every other DataSet result. Merging it back into local data
            // is left to the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteLocationSaveAsync(System.Data.DataSet dsChanges, int SiteID, string strDealerCode) {
            // Forwards dsChanges by reference. The request is written after this method returns,
            // so the DataSet should stay unchanged until the completion event fires.
            this.SiteLocationSaveAsync(dsChanges, SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteLocationSaveAsync(System.Data.DataSet dsChanges, int SiteID, string strDealerCode, object userState) {
            if ((this.SiteLocationSaveOperationCompleted == null)) {
                this.SiteLocationSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteLocationSaveOperationCompleted);
            }
            // dsChanges is read when the request body is written, which happens asynchronously.
            // Editing it before the call completes can change what is sent.
            this.InvokeAsync("SiteLocationSave", new object[] {
                        dsChanges,
                        SiteID,
                        strDealerCode}, this.SiteLocationSaveOperationCompleted, userState);
        }
        
        private void OnSiteLocationSaveOperationCompleted(object arg) {
            if ((this.SiteLocationSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The saved DataSet travels inside SiteLocationSaveCompletedEventArgs, built from
                // the raw results.
                this.SiteLocationSaveCompletedEvent(this, new SiteLocationSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteVatRegistrationNumber", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string SiteVatRegistrationNumber(int iSiteID, string strDealerCode) {
            // Returns a plain string rather than a DataSet, unlike most operations in this group.
            object[] results = this.Invoke("SiteVatRegistrationNumber", new object[] {
                        iSiteID,
                        strDealerCode});
            // Casting null to string succeeds, so a reply without a value comes back as null
            // rather than throwing.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void SiteVatRegistrationNumberAsync(int iSiteID, string strDealerCode) {
            this.SiteVatRegistrationNumberAsync(iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteVatRegistrationNumberAsync(int iSiteID, string strDealerCode, object userState) {
            if ((this.SiteVatRegistrationNumberOperationCompleted == null)) {
                this.SiteVatRegistrationNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteVatRegistrationNumberOperationCompleted);
            }
            // Site id first, then dealer code, matching the blocking call.
            this.InvokeAsync("SiteVatRegistrationNumber", new object[] {
                        iSiteID,
                        strDealerCode}, this.SiteVatRegistrationNumberOperationCompleted, userState);
        }
        
        private void OnSiteVatRegistrationNumberOperationCompleted(object arg) {
            if ((this.SiteVatRegistrationNumberCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The string result reaches handlers through the typed args. Check Error first, as
                // with the other operations.
                this.SiteVatRegistrationNumberCompletedEvent(this, new SiteVatRegistrationNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteChannelTargetList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteChannelTargetList(int iSiteID, int iChannelID, int iYear, string strDealerCode) {
            // iYear is sent as a plain int with no range check on this side, so any value reaches
            // the service. Argument order is site, channel, year, dealer code.
            object[] results = this.Invoke("SiteChannelTargetList", new object[] {
                        iSiteID,
                        iChannelID,
                        iYear,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteChannelTargetListAsync(int iSiteID, int iChannelID, int iYear, string strDealerCode) {
            this.SiteChannelTargetListAsync(iSiteID, iChannelID, iYear, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteChannelTargetListAsync(int iSiteID, int iChannelID, int iYear, string strDealerCode, object userState) {
            if ((this.SiteChannelTargetListOperationCompleted == null)) {
                this.SiteChannelTargetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteChannelTargetListOperationCompleted);
            }
            // Same four values in the same order as the blocking SiteChannelTargetList.
            this.InvokeAsync("SiteChannelTargetList", new object[] {
                        iSiteID,
                        iChannelID,
                        iYear,
                        strDealerCode}, this.SiteChannelTargetListOperationCompleted, userState);
        }
        
        private void OnSiteChannelTargetListOperationCompleted(object arg) {
            if ((this.SiteChannelTargetListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteChannelTargetListCompletedEvent(this, new SiteChannelTargetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteChannelTargetListWithSiteNames", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteChannelTargetListWithSiteNames(int iYear, int iSiteChannelID, string strDealerCode) {
            // The order differs from SiteChannelTargetList: the year comes first, then a
            // site-channel id, and there is no separate site id. The two calls cannot share an
            // argument array.
            object[] results = this.Invoke("SiteChannelTargetListWithSiteNames", new object[] {
                        iYear,
                        iSiteChannelID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteChannelTargetListWithSiteNamesAsync(int iYear, int iSiteChannelID, string strDealerCode) {
            this.SiteChannelTargetListWithSiteNamesAsync(iYear, iSiteChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteChannelTargetListWithSiteNamesAsync(int iYear, int iSiteChannelID, string strDealerCode, object userState) {
            if ((this.SiteChannelTargetListWithSiteNamesOperationCompleted == null)) {
                this.SiteChannelTargetListWithSiteNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteChannelTargetListWithSiteNamesOperationCompleted);
            }
            // Keeps year first, as in the blocking call. Reordering here alone would send the
            // site-channel id as the year.
            this.InvokeAsync("SiteChannelTargetListWithSiteNames", new object[] {
                        iYear,
                        iSiteChannelID,
                        strDealerCode}, this.SiteChannelTargetListWithSiteNamesOperationCompleted, userState);
        }
        
        private void OnSiteChannelTargetListWithSiteNamesOperationCompleted(object arg) {
            if ((this.SiteChannelTargetListWithSiteNamesCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteChannelTargetListWithSiteNamesCompletedEvent(this, new SiteChannelTargetListWithSiteNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteChannelTargetSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteChannelTargetSave(System.Data.DataSet dsSiteChannelTarget, string strDealerCode) {
            // The whole dsSiteChannelTarget is sent in one request, and the DataSet returned is
            // built from the reply, separate from the one passed in.
            object[] results = this.Invoke("SiteChannelTargetSave", new object[] {
                        dsSiteChannelTarget,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteChannelTargetSaveAsync(System.Data.DataSet dsSiteChannelTarget, string strDealerCode) {
            this.SiteChannelTargetSaveAsync(dsSiteChannelTarget, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteChannelTargetSaveAsync(System.Data.DataSet dsSiteChannelTarget, string strDealerCode, object userState) {
            if ((this.SiteChannelTargetSaveOperationCompleted == null)) {
                this.SiteChannelTargetSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteChannelTargetSaveOperationCompleted);
            }
            // The DataSet is referenced until the request is written, so leave it untouched while
            // the call is pending.
            this.InvokeAsync("SiteChannelTargetSave", new object[] {
                        dsSiteChannelTarget,
                        strDealerCode}, this.SiteChannelTargetSaveOperationCompleted, userState);
        }
        
        private void OnSiteChannelTargetSaveOperationCompleted(object arg) {
            if ((this.SiteChannelTargetSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteChannelTargetSaveCompletedEvent(this, new SiteChannelTargetSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteTargetList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteTargetList(int iSiteID, string strDealerCode) {
            // A site-level list keyed only by site id. Unlike SiteChannelTargetList, no year or
            // channel is sent.
            object[] results = this.Invoke("SiteTargetList", new object[] {
                        iSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteTargetListAsync(int iSiteID, string strDealerCode) {
            this.SiteTargetListAsync(iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteTargetListAsync(int iSiteID, string strDealerCode, object userState) {
            if ((this.SiteTargetListOperationCompleted == null)) {
                this.SiteTargetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteTargetListOperationCompleted);
            }
            this.InvokeAsync("SiteTargetList", new object[] {
                        iSiteID,
                        strDealerCode}, this.SiteTargetListOperationCompleted, userState);
        }
        
        private void OnSiteTargetListOperationCompleted(object arg) {
            if ((this.SiteTargetListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteTargetListCompletedEvent(this, new SiteTargetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteTargetSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteTargetSave(System.Data.DataSet dsSiteTarget, string strDealerCode) {
            // Same save pattern as SiteChannelTargetSave: a DataSet and the dealer code out, a new
            // DataSet back.
            object[] results = this.Invoke("SiteTargetSave", new object[] {
                        dsSiteTarget,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteTargetSaveAsync(System.Data.DataSet dsSiteTarget, string strDealerCode) {
            this.SiteTargetSaveAsync(dsSiteTarget, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteTargetSaveAsync(System.Data.DataSet dsSiteTarget, string strDealerCode, object userState) {
            if ((this.SiteTargetSaveOperationCompleted == null)) {
                this.SiteTargetSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteTargetSaveOperationCompleted);
            }
            // dsSiteTarget goes out asynchronously. The caller's copy is not updated; the reply
            // arrives only through the completion event.
            this.InvokeAsync("SiteTargetSave", new object[] {
                        dsSiteTarget,
                        strDealerCode}, this.SiteTargetSaveOperationCompleted, userState);
        }
        
        private void OnSiteTargetSaveOperationCompleted(object arg) {
            if ((this.SiteTargetSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteTargetSaveCompletedEvent(this, new SiteTargetSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WorkigDayList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WorkigDayList(string strDealerCode) {
            // The operation name must match the service spelling exactly, since Invoke looks it up
            // by this string.
            object[] results = this.Invoke("WorkigDayList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void WorkigDayListAsync(string strDealerCode) {
            this.WorkigDayListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void WorkigDayListAsync(string strDealerCode, object userState) {
            if ((this.WorkigDayListOperationCompleted == null)) {
                this.WorkigDayListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnWorkigDayListOperationCompleted);
            }
            // Uses the same spelling as the blocking call and the SOAP action in the attribute.
            this.InvokeAsync("WorkigDayList", new object[] {
                        strDealerCode}, this.WorkigDayListOperationCompleted, userState);
        }
        
        private void OnWorkigDayListOperationCompleted(object arg) {
            if ((this.WorkigDayListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.WorkigDayListCompletedEvent(this, new WorkigDayListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TargetSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TargetSave(System.Data.DataSet dsCompanyTargets, System.Data.DataSet dsSiteTargets, System.Data.DataSet dsEmployeeTargets, System.Data.DataSet dsWorkingDays, int iYear, int iChannelID, string strDealerCode) {
            // Seven values: four DataSets, then year, channel id and dealer code. All four sets
            // travel in one request and come back as one result DataSet, so the client sees a
            // single success or failure for the whole save.
            object[] results = this.Invoke("TargetSave", new object[] {
                        dsCompanyTargets,
                        dsSiteTargets,
                        dsEmployeeTargets,
                        dsWorkingDays,
                        iYear,
                        iChannelID,
                        strDealerCode});
            // The single returned DataSet covers the save as a whole. The four inputs are not
            // updated from it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TargetSaveAsync(System.Data.DataSet dsCompanyTargets, System.Data.DataSet dsSiteTargets, System.Data.DataSet dsEmployeeTargets, System.Data.DataSet dsWorkingDays, int iYear, int iChannelID, string strDealerCode) {
            // Passes all four DataSets through by reference with a null state.
            this.TargetSaveAsync(dsCompanyTargets, dsSiteTargets, dsEmployeeTargets, dsWorkingDays, iYear, iChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TargetSaveAsync(System.Data.DataSet dsCompanyTargets, System.Data.DataSet dsSiteTargets, System.Data.DataSet dsEmployeeTargets, System.Data.DataSet dsWorkingDays, int iYear, int iChannelID, string strDealerCode, object userState) {
            if ((this.TargetSaveOperationCompleted == null)) {
                this.TargetSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTargetSaveOperationCompleted);
            }
            // All four DataSets go into one message, so large sets make a large request, and this
            // call keeps them referenced until it completes.
            this.InvokeAsync("TargetSave", new object[] {
                        dsCompanyTargets,
                        dsSiteTargets,
                        dsEmployeeTargets,
                        dsWorkingDays,
                        iYear,
                        iChannelID,
                        strDealerCode}, this.TargetSaveOperationCompleted, userState);
        }
        
        private void OnTargetSaveOperationCompleted(object arg) {
            if ((this.TargetSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Failure of any part of the combined save shows up as a single Error on these
                // args.
                this.TargetSaveCompletedEvent(this, new TargetSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DashBoardList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DashBoardList(System.DateTime Today, int iLogedInEmployeeID, string strDealerCode) {
            // The date is supplied by the caller rather than taken on the server, so the dashboard
            // reflects whatever day the client passes. XmlSerializer writes a local DateTime with
            // the machine's offset and an unspecified one without an offset, which can shift the
            // day the server sees.
            object[] results = this.Invoke("DashBoardList", new object[] {
                        Today,
                        iLogedInEmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DashBoardListAsync(System.DateTime Today, int iLogedInEmployeeID, string strDealerCode) {
            this.DashBoardListAsync(Today, iLogedInEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DashBoardListAsync(System.DateTime Today, int iLogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.DashBoardListOperationCompleted == null)) {
                this.DashBoardListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDashBoardListOperationCompleted);
            }
            // Today is captured in the array now, so the request uses the value from the moment of
            // the call even if it is serialized later.
            this.InvokeAsync("DashBoardList", new object[] {
                        Today,
                        iLogedInEmployeeID,
                        strDealerCode}, this.DashBoardListOperationCompleted, userState);
        }
        
        private void OnDashBoardListOperationCompleted(object arg) {
            if ((this.DashBoardListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Last completion method of the group. Like the others, it raises nothing when no
                // DashBoardList handler is attached.
                this.DashBoardListCompletedEvent(this, new DashBoardListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
