/*
 * Calls remote SOAP operations for leads, customers and product costs, returning a DataSet, bool
 * or byte[] to the caller. Each synchronous method packs its arguments, in declared order, into an
 * object array for the inherited Invoke and casts element zero of the reply. Most operations also
 * have an async pair: the userState overload creates one SendOrPostCallback per operation on first
 * use, keeps it in a field, and hands it to InvokeAsync, whose completion runs the matching
 * On...Completed method to raise that operation's Completed event. Three operations also send the
 * cCalritroAuthenticationValue member as a SOAP header. Warning 1591 is off until the file's end.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadAllDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadAllDataLoad(int iLeadID, string strDealerCode) {
            // Invoke uses this name string to find the method whose SoapDocumentMethod attribute
            // describes the call, so it must stay equal to the C# method name. It serializes the
            // array into a wrapped, literal request under the RequestNamespace above, then blocks
            // until the HTTP reply arrives. A SOAP fault or transport failure comes out of this
            // call as an exception, not as a null result.
            object[] results = this.Invoke("LeadAllDataLoad", new object[] {
                        iLeadID,
                        strDealerCode});
            // Element zero of the reply array holds the operation's return value. The cast only
            // retypes it, so if that value came back null the caller receives null and must check
            // before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadAllDataLoadAsync(int iLeadID, string strDealerCode) {
            // Passes a null userState, so the Completed event reports null in UserState and a
            // caller cannot tell overlapping calls apart by it.
            this.LeadAllDataLoadAsync(iLeadID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadAllDataLoadAsync(int iLeadID, string strDealerCode, object userState) {
            // The callback delegate is built once per client instance and reused by every later
            // LeadAllDataLoadAsync call. The null check keeps repeat calls from allocating a new
            // delegate each time.
            if ((this.LeadAllDataLoadOperationCompleted == null)) {
                this.LeadAllDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadAllDataLoadOperationCompleted);
            }
            // InvokeAsync returns at once. When the reply, a failure or a cancellation arrives, it
            // posts the callback above through the synchronization context captured here, passing
            // an InvokeCompletedEventArgs that carries userState back unchanged.
            this.InvokeAsync("LeadAllDataLoad", new object[] {
                        iLeadID,
                        strDealerCode}, this.LeadAllDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the async call finishes. If no handler is attached to LeadAllDataLoadCompleted
        /// by then, the result, any error and the cancellation flag are dropped without notice.
        /// </summary>
        private void OnLeadAllDataLoadOperationCompleted(object arg) {
            if ((this.LeadAllDataLoadCompleted != null)) {
                // SendOrPostCallback hands its state over as object, so it must be cast back to
                // the InvokeCompletedEventArgs the framework built for this call.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are wrapped in this operation's own
                // event args type, in the same order as InvokeCompletedEventArgs holds them.
                this.LeadAllDataLoadCompleted(this, new LeadAllDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadSave(System.Data.DataSet dsLead, System.Data.DataSet dsLeadContact, System.Data.DataSet dsLeadContactAddress, System.Data.DataSet dsContactCommuni, System.Data.DataSet dsLeadOpportunity, string strDealerCode, System.Data.DataSet dsLeadContactOther, System.Data.DataSet dsContactCommuniOther) {
            // Unlike the load calls, this operation carries no cCalritroAuthenticationValue
            // header. The dealer code sits in the middle of the argument list, after
            // dsLeadOpportunity and before the two "Other" data sets. All the data set arguments
            // share one type, so reordering them would compile and silently send tables to the
            // wrong parameters.
            object[] results = this.Invoke("LeadSave", new object[] {
                        dsLead,
                        dsLeadContact,
                        dsLeadContactAddress,
                        dsContactCommuni,
                        dsLeadOpportunity,
                        strDealerCode,
                        dsLeadContactOther,
                        dsContactCommuniOther});
            // The eight arguments are only read for serialization, not updated. Any change the
            // server makes is seen only through this returned DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadSaveAsync(System.Data.DataSet dsLead, System.Data.DataSet dsLeadContact, System.Data.DataSet dsLeadContactAddress, System.Data.DataSet dsContactCommuni, System.Data.DataSet dsLeadOpportunity, string strDealerCode, System.Data.DataSet dsLeadContactOther, System.Data.DataSet dsContactCommuniOther) {
            // Delegates to the nine-parameter overload with a null userState.
            this.LeadSaveAsync(dsLead, dsLeadContact, dsLeadContactAddress, dsContactCommuni, dsLeadOpportunity, strDealerCode, dsLeadContactOther, dsContactCommuniOther, null);
        }
        
        /// <remarks/>
        public void LeadSaveAsync(System.Data.DataSet dsLead, System.Data.DataSet dsLeadContact, System.Data.DataSet dsLeadContactAddress, System.Data.DataSet dsContactCommuni, System.Data.DataSet dsLeadOpportunity, string strDealerCode, System.Data.DataSet dsLeadContactOther, System.Data.DataSet dsContactCommuniOther, object userState) {
            // Set only on first use and shared by every later LeadSaveAsync call on this instance.
            if ((this.LeadSaveOperationCompleted == null)) {
                this.LeadSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadSaveOperationCompleted);
            }
            // Invoke maps each array slot to the parameter at the same position in LeadSave's
            // signature. The attribute metadata comes from that signature, so this list must keep
            // its order.
            this.InvokeAsync("LeadSave", new object[] {
                        dsLead,
                        dsLeadContact,
                        dsLeadContactAddress,
                        dsContactCommuni,
                        dsLeadOpportunity,
                        strDealerCode,
                        dsLeadContactOther,
                        dsContactCommuniOther}, this.LeadSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Callback for LeadSaveAsync. It raises LeadSaveCompleted only when a handler is attached,
        /// and that handler runs on the context captured when the call started.
        /// </summary>
        private void OnLeadSaveOperationCompleted(object arg) {
            if ((this.LeadSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the four completion values into the save-specific event args before
                // raising the event.
                this.LeadSaveCompleted(this, new LeadSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadDetailLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadDetailLoad(int iLeadID, string strDealerCode) {
            // Like LeadAllDataLoad and CustomerAllDataLoad, this call sends the
            // cCalritroAuthenticationValue member as a SOAP header. Whatever that member holds
            // when the call starts is what the server receives.
            object[] results = this.Invoke("LeadDetailLoad", new object[] {
                        iLeadID,
                        strDealerCode});
            // Invoke has already thrown on a SOAP fault, so reaching this line means a normal
            // reply arrived. Element zero is returned as a DataSet, or null if the reply held
            // none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadDetailLoadAsync(int iLeadID, string strDealerCode) {
            // Forwards with a null userState, leaving UserState null in the event.
            this.LeadDetailLoadAsync(iLeadID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadDetailLoadAsync(int iLeadID, string strDealerCode, object userState) {
            // Lazy, one-time creation of the shared completion delegate for LeadDetailLoadAsync.
            if ((this.LeadDetailLoadOperationCompleted == null)) {
                this.LeadDetailLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadDetailLoadOperationCompleted);
            }
            // The async request goes through the LeadDetailLoad method metadata, so it also sends
            // the cCalritroAuthenticationValue header. Whatever that member holds when InvokeAsync
            // starts is what is sent.
            this.InvokeAsync("LeadDetailLoad", new object[] {
                        iLeadID,
                        strDealerCode}, this.LeadDetailLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LeadDetailLoadCompleted only when a handler is attached. Without one, the outcome
        /// of the call is discarded.
        /// </summary>
        private void OnLeadDetailLoadOperationCompleted(object arg) {
            if ((this.LeadDetailLoadCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadDetailLoadCompleted(this, new LeadDetailLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadAddressList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadAddressList(int iID, string strDealerCode) {
            // In the wrapped request, elements are named after these parameters, so this key goes
            // out as iID. Renaming a parameter changes the XML the server receives.
            object[] results = this.Invoke("LeadAddressList", new object[] {
                        iID,
                        strDealerCode});
            // Returns the reply's DataSet from element zero, passing null through unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadAddressListAsync(int iID, string strDealerCode) {
            // Null userState overload of LeadAddressListAsync.
            this.LeadAddressListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadAddressListAsync(int iID, string strDealerCode, object userState) {
            // Created once and reused by every later LeadAddressListAsync call on this instance.
            if ((this.LeadAddressListOperationCompleted == null)) {
                this.LeadAddressListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadAddressListOperationCompleted);
            }
            // The same two values as the synchronous call, in the same order, plus the callback
            // and the caller's userState.
            this.InvokeAsync("LeadAddressList", new object[] {
                        iID,
                        strDealerCode}, this.LeadAddressListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for LeadAddressListAsync. It does nothing if
        /// LeadAddressListCompleted has no handler.
        /// </summary>
        private void OnLeadAddressListOperationCompleted(object arg) {
            if ((this.LeadAddressListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadAddressListCompleted(this, new LeadAddressListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadDataList(int iLeadID, string strDealerCode) {
            // Sends iLeadID and strDealerCode in that order as the LeadDataList request.
            object[] results = this.Invoke("LeadDataList", new object[] {
                        iLeadID,
                        strDealerCode});
            // The result is whatever DataSet the server put at element zero, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadDataListAsync(int iLeadID, string strDealerCode) {
            // Forwards with a null userState.
            this.LeadDataListAsync(iLeadID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadDataListAsync(int iLeadID, string strDealerCode, object userState) {
            // One-time creation of the shared LeadDataListAsync completion delegate.
            if ((this.LeadDataListOperationCompleted == null)) {
                this.LeadDataListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadDataListOperationCompleted);
            }
            this.InvokeAsync("LeadDataList", new object[] {
                        iLeadID,
                        strDealerCode}, this.LeadDataListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LeadDataListCompleted with the wrapped results only when a handler is attached.
        /// </summary>
        private void OnLeadDataListOperationCompleted(object arg) {
            if ((this.LeadDataListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadDataListCompleted(this, new LeadDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadContactCommunicationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadContactCommunicationList(int iLeadContactID, string strDealerCode) {
            // The key is sent as iLeadContactID, the element name taken from this parameter.
            object[] results = this.Invoke("LeadContactCommunicationList", new object[] {
                        iLeadContactID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadContactCommunicationListAsync(int iLeadContactID, string strDealerCode) {
            // Forwards with a null userState.
            this.LeadContactCommunicationListAsync(iLeadContactID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadContactCommunicationListAsync(int iLeadContactID, string strDealerCode, object userState) {
            // Built on first use, then reused for every later LeadContactCommunicationListAsync
            // call.
            if ((this.LeadContactCommunicationListOperationCompleted == null)) {
                this.LeadContactCommunicationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadContactCommunicationListOperationCompleted);
            }
            this.InvokeAsync("LeadContactCommunicationList", new object[] {
                        iLeadContactID,
                        strDealerCode}, this.LeadContactCommunicationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback that forwards results, error, cancellation flag and userState to
        /// LeadContactCommunicationListCompleted, if anyone listens.
        /// </summary>
        private void OnLeadContactCommunicationListOperationCompleted(object arg) {
            if ((this.LeadContactCommunicationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadContactCommunicationListCompleted(this, new LeadContactCommunicationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadOpportunitySelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadOpportunitySelect(int LeadID, string PhoneNo, string Note, int NetworkID, int status, int BandID, string strDealerCode) {
            // Seven values go out in declared order. Four are int and three are string, so
            // swapping NetworkID, status and BandID, or PhoneNo and Note, would compile and send
            // wrong values.
            object[] results = this.Invoke("LeadOpportunitySelect", new object[] {
                        LeadID,
                        PhoneNo,
                        Note,
                        NetworkID,
                        status,
                        BandID,
                        strDealerCode});
            // Casts element zero of the reply to DataSet, passing null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadOpportunitySelectAsync(int LeadID, string PhoneNo, string Note, int NetworkID, int status, int BandID, string strDealerCode) {
            // Passes all seven values through unchanged with a null userState.
            this.LeadOpportunitySelectAsync(LeadID, PhoneNo, Note, NetworkID, status, BandID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadOpportunitySelectAsync(int LeadID, string PhoneNo, string Note, int NetworkID, int status, int BandID, string strDealerCode, object userState) {
            // One shared completion delegate per instance, set on the first
            // LeadOpportunitySelectAsync call.
            if ((this.LeadOpportunitySelectOperationCompleted == null)) {
                this.LeadOpportunitySelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadOpportunitySelectOperationCompleted);
            }
            // The slot order must match LeadOpportunitySelect's parameter list, because Invoke
            // maps slots to those parameters by position.
            this.InvokeAsync("LeadOpportunitySelect", new object[] {
                        LeadID,
                        PhoneNo,
                        Note,
                        NetworkID,
                        status,
                        BandID,
                        strDealerCode}, this.LeadOpportunitySelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LeadOpportunitySelectCompleted only when a handler is attached.
        /// </summary>
        private void OnLeadOpportunitySelectOperationCompleted(object arg) {
            if ((this.LeadOpportunitySelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadOpportunitySelectCompleted(this, new LeadOpportunitySelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchLeadForDisplaying", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchLeadForDisplaying(string strName, string strPostCode, string strStreet, string strCity, string strState, string strMobile, string strPhoneNo, string strLeadRef, string strHandSet, string strTariff, int ibSuspected, int ibDeleted, string strTown, string strNetworkReference, string strCustomerReference, int LeadSourceID, string strCompanyName, string strDealerCode, int CustomerTypeID, int bVerified, int bShowAll) {
            // All 21 arguments are sent by position in declared order: 15 strings and 6 ints.
            // ibSuspected, ibDeleted, bVerified and bShowAll are ints, not bools, so the wire
            // carries whatever number the caller passes.
            object[] results = this.Invoke("SearchLeadForDisplaying", new object[] {
                        strName,
                        strPostCode,
                        strStreet,
                        strCity,
                        strState,
                        strMobile,
                        strPhoneNo,
                        strLeadRef,
                        strHandSet,
                        strTariff,
                        ibSuspected,
                        ibDeleted,
                        strTown,
                        strNetworkReference,
                        strCustomerReference,
                        LeadSourceID,
                        strCompanyName,
                        strDealerCode,
                        CustomerTypeID,
                        bVerified,
                        bShowAll});
            // Returns the search result DataSet from element zero, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SearchLeadForDisplayingAsync(string strName, string strPostCode, string strStreet, string strCity, string strState, string strMobile, string strPhoneNo, string strLeadRef, string strHandSet, string strTariff, int ibSuspected, int ibDeleted, string strTown, string strNetworkReference, string strCustomerReference, int LeadSourceID, string strCompanyName, string strDealerCode, int CustomerTypeID, int bVerified, int bShowAll) {
            // Passes the 21 search values straight through with a null userState. Since most are
            // strings, a shifted argument would usually still compile.
            this.SearchLeadForDisplayingAsync(strName, strPostCode, strStreet, strCity, strState, strMobile, strPhoneNo, strLeadRef, strHandSet, strTariff, ibSuspected, ibDeleted, strTown, strNetworkReference, strCustomerReference, LeadSourceID, strCompanyName, strDealerCode, CustomerTypeID, bVerified, bShowAll, null);
        }
        
        /// <remarks/>
        public void SearchLeadForDisplayingAsync(string strName, string strPostCode, string strStreet, string strCity, string strState, string strMobile, string strPhoneNo, string strLeadRef, string strHandSet, string strTariff, int ibSuspected, int ibDeleted, string strTown, string strNetworkReference, string strCustomerReference, int LeadSourceID, string strCompanyName, string strDealerCode, int CustomerTypeID, int bVerified, int bShowAll, object userState) {
            // Created once per instance for SearchLeadForDisplayingAsync.
            if ((this.SearchLeadForDisplayingOperationCompleted == null)) {
                this.SearchLeadForDisplayingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchLeadForDisplayingOperationCompleted);
            }
            // This array must list the values in the same order as the synchronous signature.
            // strDealerCode is the eighteenth of the 21 entries.
            this.InvokeAsync("SearchLeadForDisplaying", new object[] {
                        strName,
                        strPostCode,
                        strStreet,
                        strCity,
                        strState,
                        strMobile,
                        strPhoneNo,
                        strLeadRef,
                        strHandSet,
                        strTariff,
                        ibSuspected,
                        ibDeleted,
                        strTown,
                        strNetworkReference,
                        strCustomerReference,
                        LeadSourceID,
                        strCompanyName,
                        strDealerCode,
                        CustomerTypeID,
                        bVerified,
                        bShowAll}, this.SearchLeadForDisplayingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completed search to SearchLeadForDisplayingCompleted when a handler is
        /// attached.
        /// </summary>
        private void OnSearchLeadForDisplayingOperationCompleted(object arg) {
            if ((this.SearchLeadForDisplayingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchLeadForDisplayingCompleted(this, new SearchLeadForDisplayingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadDeleteAsMark", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool LeadDeleteAsMark(int iLeadID, string strDealerCode) {
            // Sends the lead key and dealer code. The server's answer is a single flag rather than
            // a DataSet.
            object[] results = this.Invoke("LeadDeleteAsMark", new object[] {
                        iLeadID,
                        strDealerCode});
            // Element zero is unboxed to bool. Unlike the DataSet calls, a null there would throw
            // NullReferenceException instead of reaching the caller.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void LeadDeleteAsMarkAsync(int iLeadID, string strDealerCode) {
            // Forwards with a null userState.
            this.LeadDeleteAsMarkAsync(iLeadID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadDeleteAsMarkAsync(int iLeadID, string strDealerCode, object userState) {
            // Lazily creates the shared LeadDeleteAsMarkAsync completion delegate.
            if ((this.LeadDeleteAsMarkOperationCompleted == null)) {
                this.LeadDeleteAsMarkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadDeleteAsMarkOperationCompleted);
            }
            // Starts the delete call without blocking. Its outcome is known only through
            // LeadDeleteAsMarkCompleted.
            this.InvokeAsync("LeadDeleteAsMark", new object[] {
                        iLeadID,
                        strDealerCode}, this.LeadDeleteAsMarkOperationCompleted, userState);
        }
        
        /// <summary>
        /// If no handler is attached, the result of the async delete is never reported.
        /// </summary>
        private void OnLeadDeleteAsMarkOperationCompleted(object arg) {
            if ((this.LeadDeleteAsMarkCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadDeleteAsMarkCompleted(this, new LeadDeleteAsMarkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAllDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerAllDataLoad(int iCustomerID, string strDealerCode) {
            // This call carries the cCalritroAuthenticationValue SOAP header.
            // CustomerAllDataLoadByte, which takes the same arguments, does not.
            object[] results = this.Invoke("CustomerAllDataLoad", new object[] {
                        iCustomerID,
                        strDealerCode});
            // Returns the customer DataSet from element zero, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerAllDataLoadAsync(int iCustomerID, string strDealerCode) {
            // Forwards with a null userState.
            this.CustomerAllDataLoadAsync(iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerAllDataLoadAsync(int iCustomerID, string strDealerCode, object userState) {
            // One-time creation of the shared CustomerAllDataLoadAsync completion delegate.
            if ((this.CustomerAllDataLoadOperationCompleted == null)) {
                this.CustomerAllDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAllDataLoadOperationCompleted);
            }
            // Uses the CustomerAllDataLoad metadata, so the async form sends the same
            // authentication header as the synchronous call.
            this.InvokeAsync("CustomerAllDataLoad", new object[] {
                        iCustomerID,
                        strDealerCode}, this.CustomerAllDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerAllDataLoadCompleted with the wrapped outcome only when a handler is
        /// attached.
        /// </summary>
        private void OnCustomerAllDataLoadOperationCompleted(object arg) {
            if ((this.CustomerAllDataLoadCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAllDataLoadCompleted(this, new CustomerAllDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAllDataLoadByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerAllDataLoadByte(int iCustomerID, string strDealerCode) {
            // The return attribute above makes the reply element base64 text. The serializer
            // decodes it into the byte array found at element zero.
            object[] results = this.Invoke("CustomerAllDataLoadByte", new object[] {
                        iCustomerID,
                        strDealerCode});
            // The bytes come back uninterpreted; turning them into anything else is left to the
            // caller.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void CustomerAllDataLoadByteAsync(int iCustomerID, string strDealerCode) {
            // Forwards with a null userState.
            this.CustomerAllDataLoadByteAsync(iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerAllDataLoadByteAsync(int iCustomerID, string strDealerCode, object userState) {
            // Built once per instance for CustomerAllDataLoadByteAsync.
            if ((this.CustomerAllDataLoadByteOperationCompleted == null)) {
                this.CustomerAllDataLoadByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAllDataLoadByteOperationCompleted);
            }
            // Same two arguments as the synchronous call, with no header attached.
            this.InvokeAsync("CustomerAllDataLoadByte", new object[] {
                        iCustomerID,
                        strDealerCode}, this.CustomerAllDataLoadByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the decoded result and status to CustomerAllDataLoadByteCompleted, if anyone
        /// listens.
        /// </summary>
        private void OnCustomerAllDataLoadByteOperationCompleted(object arg) {
            if ((this.CustomerAllDataLoadByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAllDataLoadByteCompleted(this, new CustomerAllDataLoadByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCountryAverageCostListForMultipleProducts", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCountryAverageCostListForMultipleProducts(string strProductIDs, int iCountryID, string strDealerCode) {
            // strProductIDs is one string rather than an array, so the request always has a single
            // element for it, however many IDs it holds.
            object[] results = this.Invoke("ProductCountryAverageCostListForMultipleProducts", new object[] {
                        strProductIDs,
                        iCountryID,
                        strDealerCode});
            // Returns the cost DataSet from element zero, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCountryAverageCostListForMultipleProductsAsync(string strProductIDs, int iCountryID, string strDealerCode) {
            // Forwards all three values with a null userState.
            this.ProductCountryAverageCostListForMultipleProductsAsync(strProductIDs, iCountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCountryAverageCostListForMultipleProductsAsync(string strProductIDs, int iCountryID, string strDealerCode, object userState) {
            // Created on first use and reused by every later
            // ProductCountryAverageCostListForMultipleProductsAsync call.
            if ((this.ProductCountryAverageCostListForMultipleProductsOperationCompleted == null)) {
                this.ProductCountryAverageCostListForMultipleProductsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCountryAverageCostListForMultipleProductsOperationCompleted);
            }
            // Keeps the synchronous order: product string, country int, dealer code.
            this.InvokeAsync("ProductCountryAverageCostListForMultipleProducts", new object[] {
                        strProductIDs,
                        iCountryID,
                        strDealerCode}, this.ProductCountryAverageCostListForMultipleProductsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the completed event only when a handler is attached.
        /// </summary>
        private void OnProductCountryAverageCostListForMultipleProductsOperationCompleted(object arg) {
            if ((this.ProductCountryAverageCostListForMultipleProductsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCountryAverageCostListForMultipleProductsCompleted(this, new ProductCountryAverageCostListForMultipleProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCountryAverageCostSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProductCountryAverageCostSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized as a whole DataSet alongside the dealer code. Nothing but a
            // flag comes back.
            object[] results = this.Invoke("ProductCountryAverageCostSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxes the reply flag; a null there would throw rather than return.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProductCountryAverageCostSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null userState.
            this.ProductCountryAverageCostSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductCountryAverageCostSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // One-time creation of the shared save completion delegate.
            if ((this.ProductCountryAverageCostSaveOperationCompleted == null)) {
                this.ProductCountryAverageCostSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCountryAverageCostSaveOperationCompleted);
            }
            // Starts the save without blocking; the flag arrives later through
            // ProductCountryAverageCostSaveCompleted.
            this.InvokeAsync("ProductCountryAverageCostSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProductCountryAverageCostSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Drops the outcome when no handler is attached to ProductCountryAverageCostSaveCompleted.
        /// </summary>
        private void OnProductCountryAverageCostSaveOperationCompleted(object arg) {
            if ((this.ProductCountryAverageCostSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCountryAverageCostSaveCompleted(this, new ProductCountryAverageCostSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductPriceHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductPriceHistoryList(int ProductID, int SupplierID, int CountryID, int SiteID, short TypeID, int HandsetID, int TariffID, bool IsCombination, string strDealerCode) {
            // Nine values are sent in order. TypeID is a short and IsCombination a bool, so they
            // serialize as those XML types, while the other six IDs are ints.
            object[] results = this.Invoke("ProductPriceHistoryList", new object[] {
                        ProductID,
                        SupplierID,
                        CountryID,
                        SiteID,
                        TypeID,
                        HandsetID,
                        TariffID,
                        IsCombination,
                        strDealerCode});
            // Returns the price history DataSet from element zero, passing null through unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}

#pragma warning restore 1591
