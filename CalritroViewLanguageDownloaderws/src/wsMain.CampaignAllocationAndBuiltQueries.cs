#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        public void CampaignLookUpListAsync(int CampaignID, int intProspectTypeID, int intCallListAllocationDetailId, string strFreeTextSearch, string strCampaignProspectIdList, int intCampaignProspectStatusID, int intAgeOver, int intTopRowCount, bool bToday, bool bUseOwner, int OwnerID, bool bProcessed, bool bUnallocated, int intRecordCount, int intSiteID, bool bDisplayOtherCampaigns, string strDealerCode) {
            // Convenience overload: passes a null userState, so the completion args carry no
            // caller token. Use the longer overload when several lookups may be outstanding at
            // once and their results must be told apart.
            this.CampaignLookUpListAsync(CampaignID, intProspectTypeID, intCallListAllocationDetailId, strFreeTextSearch, strCampaignProspectIdList, intCampaignProspectStatusID, intAgeOver, intTopRowCount, bToday, bUseOwner, OwnerID, bProcessed, bUnallocated, intRecordCount, intSiteID, bDisplayOtherCampaigns, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignLookUpListAsync(int CampaignID, int intProspectTypeID, int intCallListAllocationDetailId, string strFreeTextSearch, string strCampaignProspectIdList, int intCampaignProspectStatusID, int intAgeOver, int intTopRowCount, bool bToday, bool bUseOwner, int OwnerID, bool bProcessed, bool bUnallocated, int intRecordCount, int intSiteID, bool bDisplayOtherCampaigns, string strDealerCode, object userState) {
            // The callback is created on the first async call and then reused. Every later call
            // routes its completion through the same OnCampaignLookUpListOperationCompleted
            // instance instead of allocating a new delegate.
            if ((this.CampaignLookUpListOperationCompleted == null)) {
                // SendOrPostCallback is the delegate shape InvokeAsync expects. The framework
                // posts it back through the synchronization context captured when the call starts,
                // so a UI caller gets the completion on its own thread.
                this.CampaignLookUpListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignLookUpListOperationCompleted);
            }
            // InvokeAsync returns at once and sends the request in the background. The seventeen
            // values must stay in exactly the order of the CampaignLookUpList parameters, because
            // the framework pairs them with that method's parameter list by position when writing
            // the SOAP body. Adding a parameter here without adding it in the same place there
            // breaks serialization. The string must also stay equal to the C# method name, because
            // it is used to find that method's SOAP metadata.
            this.InvokeAsync("CampaignLookUpList", new object[] {
                        CampaignID,
                        intProspectTypeID,
                        intCallListAllocationDetailId,
                        strFreeTextSearch,
                        strCampaignProspectIdList,
                        intCampaignProspectStatusID,
                        intAgeOver,
                        intTopRowCount,
                        bToday,
                        bUseOwner,
                        OwnerID,
                        bProcessed,
                        bUnallocated,
                        intRecordCount,
                        intSiteID,
                        bDisplayOtherCampaigns,
                        strDealerCode}, this.CampaignLookUpListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the background call has finished, whether it succeeded, failed or was
        /// cancelled. arg is the InvokeCompletedEventArgs the framework produced for this call.
        /// </summary>
        private void OnCampaignLookUpListOperationCompleted(object arg) {
            // With no subscribers the handler does nothing, so the returned data and any error
            // from the call are silently discarded.
            if ((this.CampaignLookUpListCompleted != null)) {
                // The framework always passes an InvokeCompletedEventArgs to this callback, so the
                // hard cast does not fail in normal use.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results holds the deserialized return value at index 0. Error, Cancelled and
                // UserState are copied over so the subscriber can check for a fault or
                // cancellation before reading the result.
                this.CampaignLookUpListCompleted(this, new CampaignLookUpListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CampaignChannelList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignChannelList(int CampaignChannelID, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives or the request fails. It
            // returns an object array whose element 0 is the operation's return value,
            // deserialized according to the declared return type.
            object[] results = this.Invoke("CampaignChannelList", new object[] {
                        CampaignChannelID,
                        strDealerCode});
            // The cast does not convert anything; the element is already a DataSet built from the
            // response's schema and rows. A SOAP fault from the server surfaces as an exception
            // from Invoke above, so this line is reached only on success.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignChannelListAsync(int CampaignChannelID, string strDealerCode) {
            // Same as the three-argument form with userState left null. Two such calls running
            // together cannot be told apart in their completion events.
            this.CampaignChannelListAsync(CampaignChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignChannelListAsync(int CampaignChannelID, string strDealerCode, object userState) {
            // Caching the callback means only the first CampaignChannelListAsync call allocates
            // it; later calls find the field set and skip this block.
            if ((this.CampaignChannelListOperationCompleted == null)) {
                // The delegate is bound to this proxy instance, so completions are raised as
                // events on the same object that started the call.
                this.CampaignChannelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignChannelListOperationCompleted);
            }
            // The argument order CampaignChannelID, then strDealerCode, must match the
            // CampaignChannelList signature, which is the method whose metadata the operation name
            // selects.
            this.InvokeAsync("CampaignChannelList", new object[] {
                        CampaignChannelID,
                        strDealerCode}, this.CampaignChannelListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignChannelList. It turns the framework's untyped completion
        /// data into CampaignChannelListCompletedEventArgs for subscribers.
        /// </summary>
        private void OnCampaignChannelListOperationCompleted(object arg) {
            // Without a subscriber the outcome, including any fault, is not reported anywhere.
            if ((this.CampaignChannelListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender passed to subscribers is this proxy. UserState is whatever object was
                // given to the three-argument Async overload, or null from the two-argument one.
                this.CampaignChannelListCompleted(this, new CampaignChannelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CampaignStatusList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignStatusList(int CampaignStatusID, string strDealerCode) {
            // The request is a wrapped literal SOAP message: one element named after the operation
            // containing CampaignStatusID and strDealerCode as child elements, in the declared
            // order.
            object[] results = this.Invoke("CampaignStatusList", new object[] {
                        CampaignStatusID,
                        strDealerCode});
            // Network errors, timeouts and server faults all throw from Invoke before this line,
            // so callers needing a fallback must catch around the whole call.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignStatusListAsync(int CampaignStatusID, string strDealerCode) {
            // Forwards with a null userState.
            this.CampaignStatusListAsync(CampaignStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignStatusListAsync(int CampaignStatusID, string strDealerCode, object userState) {
            // The callback field is shared by all CampaignStatusListAsync calls on this instance,
            // while each call's own identity travels in userState.
            if ((this.CampaignStatusListOperationCompleted == null)) {
                this.CampaignStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignStatusListOperationCompleted);
            }
            // Starts the background request. The proxy's Url, Timeout and credentials at this
            // moment are the ones the request uses.
            this.InvokeAsync("CampaignStatusList", new object[] {
                        CampaignStatusID,
                        strDealerCode}, this.CampaignStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignStatusList, invoked once per started async call.
        /// </summary>
        private void OnCampaignStatusListOperationCompleted(object arg) {
            // Checking for subscribers first avoids a null delegate call when nobody listens.
            if ((this.CampaignStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args take the whole Results array; the return value is element 0 of
                // it.
                this.CampaignStatusListCompleted(this, new CampaignStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CallListAllocationList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallListAllocationList(int CallListAllocationID, string strDealerCode) {
            // Blocks until the call-list allocation rows for CallListAllocationID and
            // strDealerCode come back.
            object[] results = this.Invoke("CallListAllocationList", new object[] {
                        CallListAllocationID,
                        strDealerCode});
            // Element 0 is the only return value, since this operation declares no out or ref
            // parameters.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CallListAllocationListAsync(int CallListAllocationID, string strDealerCode) {
            // Null userState variant of CallListAllocationListAsync.
            this.CallListAllocationListAsync(CallListAllocationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallListAllocationListAsync(int CallListAllocationID, string strDealerCode, object userState) {
            // Created on demand so that a proxy never used asynchronously never allocates the
            // callback.
            if ((this.CallListAllocationListOperationCompleted == null)) {
                this.CallListAllocationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallListAllocationListOperationCompleted);
            }
            // The object array is written into the request body in order, so CallListAllocationID
            // goes first and strDealerCode second.
            this.InvokeAsync("CallListAllocationList", new object[] {
                        CallListAllocationID,
                        strDealerCode}, this.CallListAllocationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the finished CallListAllocationList call from the framework and forwards it to
        /// subscribers.
        /// </summary>
        private void OnCallListAllocationListOperationCompleted(object arg) {
            // If the event has no handlers, the completed call leaves no trace.
            if ((this.CallListAllocationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error is set instead of a usable result when the call failed; Cancelled is true
                // when it was cancelled, for example through CancelAsync with the same userState.
                this.CallListAllocationListCompleted(this, new CallListAllocationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CallListAllocationOptionList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallListAllocationOptionList(int CallListAllocationOptionID, string strDealerCode) {
            // Synchronous fetch of allocation options for CallListAllocationOptionID and
            // strDealerCode.
            object[] results = this.Invoke("CallListAllocationOptionList", new object[] {
                        CallListAllocationOptionID,
                        strDealerCode});
            // The returned DataSet is deserialized from the response, so it is a new object owned
            // by the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CallListAllocationOptionListAsync(int CallListAllocationOptionID, string strDealerCode) {
            // Delegates to the four-argument form with no user state.
            this.CallListAllocationOptionListAsync(CallListAllocationOptionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallListAllocationOptionListAsync(int CallListAllocationOptionID, string strDealerCode, object userState) {
            // One cached callback per operation. CallListAllocationOptionList completions never
            // mix with those of other operations, because each has its own field and handler.
            if ((this.CallListAllocationOptionListOperationCompleted == null)) {
                this.CallListAllocationOptionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallListAllocationOptionListOperationCompleted);
            }
            // Starts the background request with the two values in signature order.
            this.InvokeAsync("CallListAllocationOptionList", new object[] {
                        CallListAllocationOptionID,
                        strDealerCode}, this.CallListAllocationOptionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for finished CallListAllocationOptionList calls.
        /// </summary>
        private void OnCallListAllocationOptionListOperationCompleted(object arg) {
            // Unsubscribed completions are ignored.
            if ((this.CallListAllocationOptionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the results into CallListAllocationOptionListCompletedEventArgs and raises
                // the event on this proxy.
                this.CallListAllocationOptionListCompleted(this, new CallListAllocationOptionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/AllocationOptionListForOriginatingSiteA" +
            "ndAccountManager", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AllocationOptionListForOriginatingSiteAndAccountManager(int CampaignID, int AllocationType, string strDealerCode) {
            // Sends three values, CampaignID, AllocationType and strDealerCode, in that order. The
            // operation name string must match the C# method name exactly, even though the SOAP
            // action in the attribute above is split across two concatenated literals.
            object[] results = this.Invoke("AllocationOptionListForOriginatingSiteAndAccountManager", new object[] {
                        CampaignID,
                        AllocationType,
                        strDealerCode});
            // The first result is cast to DataSet; with this operation, as with the others, the
            // array has just that one entry.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AllocationOptionListForOriginatingSiteAndAccountManagerAsync(int CampaignID, int AllocationType, string strDealerCode) {
            // Forwards with null userState so the completion cannot be matched to a specific
            // request.
            this.AllocationOptionListForOriginatingSiteAndAccountManagerAsync(CampaignID, AllocationType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AllocationOptionListForOriginatingSiteAndAccountManagerAsync(int CampaignID, int AllocationType, string strDealerCode, object userState) {
            // Lazy one-time creation of the completion callback for this operation.
            if ((this.AllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted == null)) {
                // Binds the callback to
                // OnAllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted,
                // which raises the typed event.
                this.AllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted);
            }
            // Background request; the three arguments must stay in the order the method declares
            // them.
            this.InvokeAsync("AllocationOptionListForOriginatingSiteAndAccountManager", new object[] {
                        CampaignID,
                        AllocationType,
                        strDealerCode}, this.AllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the untyped completion into the typed args for this operation.
        /// </summary>
        private void OnAllocationOptionListForOriginatingSiteAndAccountManagerOperationCompleted(object arg) {
            // Nothing happens for a finished call unless a handler is attached to the Completed
            // event.
            if ((this.AllocationOptionListForOriginatingSiteAndAccountManagerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive the deserialized DataSet through the args, together with the
                // error, cancellation flag and user state.
                this.AllocationOptionListForOriginatingSiteAndAccountManagerCompleted(this, new AllocationOptionListForOriginatingSiteAndAccountManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CampaignAttachmentList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignAttachmentList(int CampaignID, string strDealerCode) {
            // Blocking fetch of attachment rows for CampaignID under strDealerCode.
            object[] results = this.Invoke("CampaignAttachmentList", new object[] {
                        CampaignID,
                        strDealerCode});
            // Reached only when the call succeeded; faults throw from Invoke.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignAttachmentListAsync(int CampaignID, string strDealerCode) {
            // Null userState shortcut.
            this.CampaignAttachmentListAsync(CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignAttachmentListAsync(int CampaignID, string strDealerCode, object userState) {
            // Shares one callback across all CampaignAttachmentListAsync calls on this instance.
            if ((this.CampaignAttachmentListOperationCompleted == null)) {
                this.CampaignAttachmentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignAttachmentListOperationCompleted);
            }
            // The request carries CampaignID then strDealerCode.
            this.InvokeAsync("CampaignAttachmentList", new object[] {
                        CampaignID,
                        strDealerCode}, this.CampaignAttachmentListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that raises CampaignAttachmentListCompleted.
        /// </summary>
        private void OnCampaignAttachmentListOperationCompleted(object arg) {
            // Results are dropped when no one has subscribed.
            if ((this.CampaignAttachmentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args keep UserState so a subscriber can match this completion to the call
                // that started it.
                this.CampaignAttachmentListCompleted(this, new CampaignAttachmentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/SaveCommunicationHistoryForMarketingCam" +
            "paign", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveCommunicationHistoryForMarketingCampaign(System.Data.DataSet dsChanges, string strDealerCode) {
            // The whole dsChanges DataSet, schema included, is serialized into the request body,
            // so large change sets make large requests and block this thread for the full round
            // trip.
            object[] results = this.Invoke("SaveCommunicationHistoryForMarketingCampaign", new object[] {
                        dsChanges,
                        strDealerCode});
            // The return value is unboxed to int, so the response element must hold an integer; an
            // empty or non-numeric value fails during deserialization inside Invoke.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SaveCommunicationHistoryForMarketingCampaignAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards dsChanges and strDealerCode with a null userState.
            this.SaveCommunicationHistoryForMarketingCampaignAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveCommunicationHistoryForMarketingCampaignAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Callback cached on first use, as with the read operations.
            if ((this.SaveCommunicationHistoryForMarketingCampaignOperationCompleted == null)) {
                // Completions go to
                // OnSaveCommunicationHistoryForMarketingCampaignOperationCompleted.
                this.SaveCommunicationHistoryForMarketingCampaignOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCommunicationHistoryForMarketingCampaignOperationCompleted);
            }
            // dsChanges is serialized when the request is written in the background, so changing
            // it after this call returns can affect what is sent.
            this.InvokeAsync("SaveCommunicationHistoryForMarketingCampaign", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveCommunicationHistoryForMarketingCampaignOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for finished SaveCommunicationHistoryForMarketingCampaign calls.
        /// </summary>
        private void OnSaveCommunicationHistoryForMarketingCampaignOperationCompleted(object arg) {
            // A save started without a subscriber gives no sign of failure, since any Error is
            // dropped here.
            if ((this.SaveCommunicationHistoryForMarketingCampaignCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The integer result travels inside Results for the typed args to expose.
                this.SaveCommunicationHistoryForMarketingCampaignCompleted(this, new SaveCommunicationHistoryForMarketingCampaignCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/BuiltQueryList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BuiltQueryList(string strQueryName, string strDealerCode) {
            // Looks up built queries by strQueryName for strDealerCode; both arguments are text
            // and are sent as written.
            object[] results = this.Invoke("BuiltQueryList", new object[] {
                        strQueryName,
                        strDealerCode});
            // The result rows are returned as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BuiltQueryListAsync(string strQueryName, string strDealerCode) {
            // Convenience form with null userState.
            this.BuiltQueryListAsync(strQueryName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BuiltQueryListAsync(string strQueryName, string strDealerCode, object userState) {
            // First BuiltQueryListAsync call creates the callback; later calls reuse it.
            if ((this.BuiltQueryListOperationCompleted == null)) {
                this.BuiltQueryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBuiltQueryListOperationCompleted);
            }
            // Starts the background request with strQueryName first and strDealerCode second.
            this.InvokeAsync("BuiltQueryList", new object[] {
                        strQueryName,
                        strDealerCode}, this.BuiltQueryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises BuiltQueryListCompleted with the outcome.
        /// </summary>
        private void OnBuiltQueryListOperationCompleted(object arg) {
            // Skips everything when the event has no handlers.
            if ((this.BuiltQueryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args wrap Results, Error, Cancelled and UserState unchanged.
                this.BuiltQueryListCompleted(this, new BuiltQueryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/BuiltQueryListById", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BuiltQueryListById(int intBuiltQueryId, string strDealerCode) {
            // Fetches one built query by its integer id instead of by name.
            object[] results = this.Invoke("BuiltQueryListById", new object[] {
                        intBuiltQueryId,
                        strDealerCode});
            // Returns the DataSet taken from element 0 of the results.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BuiltQueryListByIdAsync(int intBuiltQueryId, string strDealerCode) {
            // Null userState variant.
            this.BuiltQueryListByIdAsync(intBuiltQueryId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BuiltQueryListByIdAsync(int intBuiltQueryId, string strDealerCode, object userState) {
            // Cached callback for BuiltQueryListById completions.
            if ((this.BuiltQueryListByIdOperationCompleted == null)) {
                this.BuiltQueryListByIdOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBuiltQueryListByIdOperationCompleted);
            }
            // intBuiltQueryId must precede strDealerCode to match the method signature.
            this.InvokeAsync("BuiltQueryListById", new object[] {
                        intBuiltQueryId,
                        strDealerCode}, this.BuiltQueryListByIdOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for BuiltQueryListById.
        /// </summary>
        private void OnBuiltQueryListByIdOperationCompleted(object arg) {
            // No subscriber means the completion is lost.
            if ((this.BuiltQueryListByIdCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with this proxy as sender.
                this.BuiltQueryListByIdCompleted(this, new BuiltQueryListByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/BuiltQueryListByCampaignId", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BuiltQueryListByCampaignId(int intCampaignId, string strDealerCode) {
            // Lists the built queries tied to intCampaignId.
            object[] results = this.Invoke("BuiltQueryListByCampaignId", new object[] {
                        intCampaignId,
                        strDealerCode});
            // The DataSet cast relies on the operation's declared return type, which the framework
            // uses when reading the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BuiltQueryListByCampaignIdAsync(int intCampaignId, string strDealerCode) {
            // Forwards with null userState.
            this.BuiltQueryListByCampaignIdAsync(intCampaignId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BuiltQueryListByCampaignIdAsync(int intCampaignId, string strDealerCode, object userState) {
            // One-time callback creation for BuiltQueryListByCampaignId.
            if ((this.BuiltQueryListByCampaignIdOperationCompleted == null)) {
                this.BuiltQueryListByCampaignIdOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBuiltQueryListByCampaignIdOperationCompleted);
            }
            // Sends intCampaignId and strDealerCode in declared order.
            this.InvokeAsync("BuiltQueryListByCampaignId", new object[] {
                        intCampaignId,
                        strDealerCode}, this.BuiltQueryListByCampaignIdOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the finished call into BuiltQueryListByCampaignIdCompletedEventArgs.
        /// </summary>
        private void OnBuiltQueryListByCampaignIdOperationCompleted(object arg) {
            // Ignored when unsubscribed.
            if ((this.BuiltQueryListByCampaignIdCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the full outcome to subscribers.
                this.BuiltQueryListByCampaignIdCompleted(this, new BuiltQueryListByCampaignIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CheckQueryNameExistency", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckQueryNameExistency(string strQueryName, string strDealerCode) {
            // Asks the service whether strQueryName already exists for strDealerCode. The answer
            // reflects the moment of the call, so another save can still follow it.
            object[] results = this.Invoke("CheckQueryNameExistency", new object[] {
                        strQueryName,
                        strDealerCode});
            // Unboxes the first result to bool.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CheckQueryNameExistencyAsync(string strQueryName, string strDealerCode) {
            // Null userState shortcut.
            this.CheckQueryNameExistencyAsync(strQueryName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CheckQueryNameExistencyAsync(string strQueryName, string strDealerCode, object userState) {
            // Callback cached per proxy instance for CheckQueryNameExistency.
            if ((this.CheckQueryNameExistencyOperationCompleted == null)) {
                this.CheckQueryNameExistencyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckQueryNameExistencyOperationCompleted);
            }
            // Background request with the name first and the dealer code second.
            this.InvokeAsync("CheckQueryNameExistency", new object[] {
                        strQueryName,
                        strDealerCode}, this.CheckQueryNameExistencyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CheckQueryNameExistencyCompleted when handlers are attached.
        /// </summary>
        private void OnCheckQueryNameExistencyOperationCompleted(object arg) {
            // Without handlers the true or false answer is discarded.
            if ((this.CheckQueryNameExistencyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bool stays boxed inside Results until the typed args read it.
                this.CheckQueryNameExistencyCompleted(this, new CheckQueryNameExistencyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/SaveBuiltQuery", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveBuiltQuery(System.Data.DataSet dsSource, string strDealerCode) {
            // Sends dsSource whole and blocks until the service replies with a DataSet.
            object[] results = this.Invoke("SaveBuiltQuery", new object[] {
                        dsSource,
                        strDealerCode});
            // The returned DataSet is rebuilt from the response, so anything the service filled in
            // appears only there and not in dsSource.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveBuiltQueryAsync(System.Data.DataSet dsSource, string strDealerCode) {
            // Forwards with null userState.
            this.SaveBuiltQueryAsync(dsSource, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveBuiltQueryAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // Lazy creation of the SaveBuiltQuery completion callback.
            if ((this.SaveBuiltQueryOperationCompleted == null)) {
                this.SaveBuiltQueryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveBuiltQueryOperationCompleted);
            }
            // dsSource is read when the request body is written in the background, so keep it
            // unchanged until the call completes.
            this.InvokeAsync("SaveBuiltQuery", new object[] {
                        dsSource,
                        strDealerCode}, this.SaveBuiltQueryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SaveBuiltQuery.
        /// </summary>
        private void OnSaveBuiltQueryOperationCompleted(object arg) {
            // Failures of an unsubscribed save go unreported.
            if ((this.SaveBuiltQueryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get the server's DataSet through the typed args.
                this.SaveBuiltQueryCompleted(this, new SaveBuiltQueryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/CountQueryResult", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int CountQueryResult(string strSql, string strDealerCode) {
            // Sends strSql as plain text to the service, which returns an integer count of the
            // rows it yields.
            object[] results = this.Invoke("CountQueryResult", new object[] {
                        strSql,
                        strDealerCode});
            // Unboxes the count to int.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void CountQueryResultAsync(string strSql, string strDealerCode) {
            // Null userState variant of CountQueryResultAsync.
            this.CountQueryResultAsync(strSql, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CountQueryResultAsync(string strSql, string strDealerCode, object userState) {
            // Callback created once per proxy for CountQueryResult.
            if ((this.CountQueryResultOperationCompleted == null)) {
                this.CountQueryResultOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCountQueryResultOperationCompleted);
            }
            // The SQL text goes first, the dealer code second.
            this.InvokeAsync("CountQueryResult", new object[] {
                        strSql,
                        strDealerCode}, this.CountQueryResultOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler that raises CountQueryResultCompleted.
        /// </summary>
        private void OnCountQueryResultOperationCompleted(object arg) {
            // Dropped when nobody listens.
            if ((this.CountQueryResultCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The count is carried inside Results for the typed args.
                this.CountQueryResultCompleted(this, new CountQueryResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/BuiltQueryConfigurationList", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BuiltQueryConfigurationList(int intBuiltQueryId, string strDealerCode) {
            // Fetches configuration rows for one built query id.
            object[] results = this.Invoke("BuiltQueryConfigurationList", new object[] {
                        intBuiltQueryId,
                        strDealerCode});
            // Returns element 0 as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void BuiltQueryConfigurationListAsync(int intBuiltQueryId, string strDealerCode) {
            // Forwards with null userState.
            this.BuiltQueryConfigurationListAsync(intBuiltQueryId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void BuiltQueryConfigurationListAsync(int intBuiltQueryId, string strDealerCode, object userState) {
            // Cached callback for BuiltQueryConfigurationList completions.
            if ((this.BuiltQueryConfigurationListOperationCompleted == null)) {
                this.BuiltQueryConfigurationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBuiltQueryConfigurationListOperationCompleted);
            }
            // Sends intBuiltQueryId then strDealerCode.
            this.InvokeAsync("BuiltQueryConfigurationList", new object[] {
                        intBuiltQueryId,
                        strDealerCode}, this.BuiltQueryConfigurationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for BuiltQueryConfigurationList.
        /// </summary>
        private void OnBuiltQueryConfigurationListOperationCompleted(object arg) {
            // Unsubscribed completions are ignored.
            if ((this.BuiltQueryConfigurationListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the typed event with the full outcome.
                this.BuiltQueryConfigurationListCompleted(this, new BuiltQueryConfigurationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salestarservices/wsMain/SaveBuiltQueryConfiguration", RequestNamespace="http://tempuri.org/salestarservices/wsMain", ResponseNamespace="http://tempuri.org/salestarservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveBuiltQueryConfiguration(System.Data.DataSet dsSource, string strDealerCode) {
            // Sends the configuration DataSet and blocks until the service answers.
            object[] results = this.Invoke("SaveBuiltQueryConfiguration", new object[] {
                        dsSource,
                        strDealerCode});
            // The service's reply, not dsSource, holds the saved state it returns.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveBuiltQueryConfigurationAsync(System.Data.DataSet dsSource, string strDealerCode) {
            // Passes a null userState to the three-argument overload, so this save cannot be told
            // apart from other concurrent ones in its completion.
            this.SaveBuiltQueryConfigurationAsync(dsSource, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
