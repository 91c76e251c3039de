/*
 * Client-side SOAP calls for wsMain covering calls, communication history, audio content and
 * sales, prospects, proof categories, sale sources, lead sources and campaign categories. Most
 * operations come as a blocking method, a pair of async overloads and a private completion
 * handler. The blocking method packs its arguments into an object array for Invoke and casts slot
 * zero of the returned array. The async overload starts InvokeAsync with a SendOrPostCallback that
 * is cached in a per-operation field on first use. That callback later turns the raw completion
 * into a typed Completed event, which is raised only when a handler is attached. Each request
 * carries strDealerCode as its last argument.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Starts the request and returns at once; the outcome arrives later through
        /// CommunicationHistoryForLeadScreenListCompleted. The nine values are forwarded unchanged.
        /// The array below is positional, so it must keep the same order as this parameter list.
        /// userState is not read by this code; it is only handed back in the completed event args.
        /// </summary>
        public void CommunicationHistoryForLeadScreenListAsync(int iCustomerID, int iLeadID, int iProspectID, int iCustomerHistoryID, int iMediaTypeID, int iSaleOrderID, int iSearchType, int iEmployeeID, string strDealerCode, object userState) {
            // The delegate is built on the first async call and reused by later ones, so repeated
            // calls do not allocate a new callback each time.
            if ((this.CommunicationHistoryForLeadScreenListOperationCompleted == null)) {
                this.CommunicationHistoryForLeadScreenListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommunicationHistoryForLeadScreenListOperationCompleted);
            }
            // InvokeAsync finds the operation by this method-name string, so the string must match
            // the name of the synchronous proxy method exactly. A mismatch compiles fine and fails
            // only at run time. Reordering the array silently sends values under the wrong
            // parameters.
            this.InvokeAsync("CommunicationHistoryForLeadScreenList", new object[] {
                        iCustomerID,
                        iLeadID,
                        iProspectID,
                        iCustomerHistoryID,
                        iMediaTypeID,
                        iSaleOrderID,
                        iSearchType,
                        iEmployeeID,
                        strDealerCode}, this.CommunicationHistoryForLeadScreenListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the call finishes. It is posted to the synchronization context captured when
        /// InvokeAsync was called, so in a Windows Forms or WPF app the handlers usually run on the
        /// UI thread that started the call.
        /// </summary>
        private void OnCommunicationHistoryForLeadScreenListOperationCompleted(object arg) {
            // With no subscriber attached, the result, any error and the cancellation flag are all
            // dropped without notice.
            if ((this.CommunicationHistoryForLeadScreenListCompleted != null)) {
                // The base class hands over InvokeCompletedEventArgs here. It carries the raw
                // result array, the exception if the call failed, the cancel flag and the original
                // userState.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The four values are copied into the operation-specific args, so subscribers
                // receive the proxy as sender and the whole outcome in one object.
                this.CommunicationHistoryForLeadScreenListCompleted(this, new CommunicationHistoryForLeadScreenListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AudioContentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AudioContentList(int iCustomerHistoryId, int iCallId, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives or the proxy's Timeout
            // elapses. The attribute above makes this a document/literal wrapped call: the three
            // values are written as child elements named after the parameters, in this order.
            // Renaming or reordering the parameters therefore changes the SOAP body the server
            // receives. A SOAP fault from the server surfaces as a SoapException, and a transport
            // failure as a WebException.
            object[] results = this.Invoke("AudioContentList", new object[] {
                        iCustomerHistoryId,
                        iCallId,
                        strDealerCode});
            // Invoke returns the response's output values as an array with the return value in
            // slot zero; with no out parameters, that is its only element. The reference cast
            // gives null rather than throwing when no DataSet came back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AudioContentListAsync(int iCustomerHistoryId, int iCallId, string strDealerCode) {
            // Passes null as userState. The completed event then reports a null UserState, so
            // handlers cannot use it to tell overlapping AudioContentList calls apart.
            this.AudioContentListAsync(iCustomerHistoryId, iCallId, strDealerCode, null);
        }

        /// <summary>
        /// Each operation has its own callback field and event, so completions of different
        /// operations never reach each other's handlers. Two overlapping AudioContentList calls do
        /// share this one and can be told apart only by the userState they were given.
        /// </summary>
        public void AudioContentListAsync(int iCustomerHistoryId, int iCallId, string strDealerCode, object userState) {
            if ((this.AudioContentListOperationCompleted == null)) {
                this.AudioContentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAudioContentListOperationCompleted);
            }
            // The operation name here must be the same string the synchronous AudioContentList
            // passes to Invoke, because both resolve to the same attributed method.
            this.InvokeAsync("AudioContentList", new object[] {
                        iCustomerHistoryId,
                        iCallId,
                        strDealerCode}, this.AudioContentListOperationCompleted, userState);
        }
        
        /// <summary>
        /// A failed or cancelled call still reaches this handler, so subscribers must check Error
        /// and Cancelled on the args before using the result.
        /// </summary>
        private void OnAudioContentListOperationCompleted(object arg) {
            if ((this.AudioContentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AudioContentListCompleted(this, new AudioContentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCommunicationHistory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveCommunicationHistory(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized through the DataSet's own XML form, which writes its schema
            // together with its rows, so the request grows with the size of the DataSet passed.
            // The dealer code follows it as the second element.
            object[] results = this.Invoke("SaveCommunicationHistory", new object[] {
                        dsChanges,
                        strDealerCode});
            // The result is unboxed to int. A failure the server reports as a SOAP fault throws
            // from Invoke before this line, so reaching it means the server answered normally.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SaveCommunicationHistoryAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Delegates with a null userState. A handler still sees the outcome, but not which of
            // several overlapping saves it belongs to.
            this.SaveCommunicationHistoryAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveCommunicationHistoryAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveCommunicationHistoryOperationCompleted == null)) {
                this.SaveCommunicationHistoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCommunicationHistoryOperationCompleted);
            }
            // The dsChanges reference is placed in the argument array and written out while the
            // call is in flight. Changing the DataSet before SaveCommunicationHistoryCompleted
            // fires may therefore change what is sent.
            this.InvokeAsync("SaveCommunicationHistory", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveCommunicationHistoryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Failed saves also arrive here, so check Error before trusting the returned number.
        /// </summary>
        private void OnSaveCommunicationHistoryOperationCompleted(object arg) {
            if ((this.SaveCommunicationHistoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveCommunicationHistoryCompleted(this, new SaveCommunicationHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveAudioSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveAudioSale(System.Data.DataSet dsChanges, string strDealerCode) {
            // Same request shape as SaveCommunicationHistory, a DataSet followed by the dealer
            // code, but routed to the SaveAudioSale action. The int result is taken from slot zero
            // in the same way.
            object[] results = this.Invoke("SaveAudioSale", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SaveAudioSaleAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Null userState, as in the other single-argument-set overloads.
            this.SaveAudioSaleAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveAudioSaleAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveAudioSaleOperationCompleted == null)) {
                this.SaveAudioSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveAudioSaleOperationCompleted);
            }
            // Like the other async starters, this returns before any network work is done. Errors
            // therefore never throw here; they arrive in SaveAudioSaleCompleted through the Error
            // property.
            this.InvokeAsync("SaveAudioSale", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveAudioSaleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised once for each started SaveAudioSale call, whether it succeeded, failed or was
        /// cancelled.
        /// </summary>
        private void OnSaveAudioSaleOperationCompleted(object arg) {
            if ((this.SaveAudioSaleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveAudioSaleCompleted(this, new SaveAudioSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallList(int iCallID, string strDealerCode) {
            // Returns whatever DataSet the server builds for iCallID. The cast yields null if slot
            // zero is null, so callers should test for null before reading tables.
            object[] results = this.Invoke("CallList", new object[] {
                        iCallID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CallListAsync(int iCallID, string strDealerCode) {
            this.CallListAsync(iCallID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallListAsync(int iCallID, string strDealerCode, object userState) {
            if ((this.CallListOperationCompleted == null)) {
                this.CallListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallListOperationCompleted);
            }
            // Calls started here run independently. Their completions arrive in the order the
            // server answers, not the order they were started, so a handler should match results
            // to requests through userState.
            this.InvokeAsync("CallList", new object[] {
                        iCallID,
                        strDealerCode}, this.CallListOperationCompleted, userState);
        }
        
        private void OnCallListOperationCompleted(object arg) {
            if ((this.CallListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CallListCompleted(this, new CallListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallTypeList(int iCallTypeID, string strDealerCode) {
            // The calling thread waits for the whole round trip, up to the proxy's Timeout.
            // Calling this from a UI thread freezes the interface for that time; CallTypeListAsync
            // avoids this.
            object[] results = this.Invoke("CallTypeList", new object[] {
                        iCallTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CallTypeListAsync(int iCallTypeID, string strDealerCode) {
            this.CallTypeListAsync(iCallTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallTypeListAsync(int iCallTypeID, string strDealerCode, object userState) {
            if ((this.CallTypeListOperationCompleted == null)) {
                this.CallTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallTypeListOperationCompleted);
            }
            this.InvokeAsync("CallTypeList", new object[] {
                        iCallTypeID,
                        strDealerCode}, this.CallTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The raw Results array passes into the typed args as is, so the DataSet sits in slot zero
        /// there just as in the blocking path.
        /// </summary>
        private void OnCallTypeListOperationCompleted(object arg) {
            if ((this.CallTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CallTypeListCompleted(this, new CallTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CallResultList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CallResultList(int iCallResultID, string strDealerCode) {
            // The request carries only the ID and the dealer code. How the server treats a
            // particular ID value is not decided anywhere in this proxy.
            object[] results = this.Invoke("CallResultList", new object[] {
                        iCallResultID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CallResultListAsync(int iCallResultID, string strDealerCode) {
            this.CallResultListAsync(iCallResultID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CallResultListAsync(int iCallResultID, string strDealerCode, object userState) {
            if ((this.CallResultListOperationCompleted == null)) {
                this.CallResultListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCallResultListOperationCompleted);
            }
            // The two values go out in the order of the parameter list, ID first.
            this.InvokeAsync("CallResultList", new object[] {
                        iCallResultID,
                        strDealerCode}, this.CallResultListOperationCompleted, userState);
        }
        
        private void OnCallResultListOperationCompleted(object arg) {
            if ((this.CallResultListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CallResultListCompleted(this, new CallResultListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetNextProspectToCall", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetNextProspectToCall(int iCampaignID, int iLogedInSiteID, int iLogedInEmployeeID, int iCampaignProspectListID, bool bGetNext, string strDealerCode) {
            // Six values go out in this order; bGetNext is written as an XML boolean. Swapping
            // iLogedInSiteID and iLogedInEmployeeID in the array would still compile but send each
            // value under the wrong element, because the array is matched to parameters by
            // position.
            object[] results = this.Invoke("GetNextProspectToCall", new object[] {
                        iCampaignID,
                        iLogedInSiteID,
                        iLogedInEmployeeID,
                        iCampaignProspectListID,
                        bGetNext,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetNextProspectToCallAsync(int iCampaignID, int iLogedInSiteID, int iLogedInEmployeeID, int iCampaignProspectListID, bool bGetNext, string strDealerCode) {
            // Forwards all six values unchanged, plus a null userState.
            this.GetNextProspectToCallAsync(iCampaignID, iLogedInSiteID, iLogedInEmployeeID, iCampaignProspectListID, bGetNext, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetNextProspectToCallAsync(int iCampaignID, int iLogedInSiteID, int iLogedInEmployeeID, int iCampaignProspectListID, bool bGetNext, string strDealerCode, object userState) {
            if ((this.GetNextProspectToCallOperationCompleted == null)) {
                this.GetNextProspectToCallOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetNextProspectToCallOperationCompleted);
            }
            this.InvokeAsync("GetNextProspectToCall", new object[] {
                        iCampaignID,
                        iLogedInSiteID,
                        iLogedInEmployeeID,
                        iCampaignProspectListID,
                        bGetNext,
                        strDealerCode}, this.GetNextProspectToCallOperationCompleted, userState);
        }
        
        /// <summary>
        /// The args carry the DataSet in slot zero of Results, the same value the blocking
        /// GetNextProspectToCall would have returned.
        /// </summary>
        private void OnGetNextProspectToCallOperationCompleted(object arg) {
            if ((this.GetNextProspectToCallCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetNextProspectToCallCompleted(this, new GetNextProspectToCallCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProspectDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProspectDetailList(int iOwnerID, int iProspectTypeID, string iEmployeeID, string strDealerCode) {
            // iEmployeeID is declared as string, unlike the int IDs in the other operations, so it
            // is serialized as text and may be null.
            object[] results = this.Invoke("ProspectDetailList", new object[] {
                        iOwnerID,
                        iProspectTypeID,
                        iEmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProspectDetailListAsync(int iOwnerID, int iProspectTypeID, string iEmployeeID, string strDealerCode) {
            this.ProspectDetailListAsync(iOwnerID, iProspectTypeID, iEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProspectDetailListAsync(int iOwnerID, int iProspectTypeID, string iEmployeeID, string strDealerCode, object userState) {
            // Lazily created once per proxy instance, as for every other operation in this class.
            if ((this.ProspectDetailListOperationCompleted == null)) {
                this.ProspectDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProspectDetailListOperationCompleted);
            }
            this.InvokeAsync("ProspectDetailList", new object[] {
                        iOwnerID,
                        iProspectTypeID,
                        iEmployeeID,
                        strDealerCode}, this.ProspectDetailListOperationCompleted, userState);
        }
        
        private void OnProspectDetailListOperationCompleted(object arg) {
            if ((this.ProspectDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProspectDetailListCompleted(this, new ProspectDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofCategoryListAndProofFieldValues"
            , RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProofCategoryListAndProofFieldValues(int ProofCategoryID, int ProofFieldValueID, string strDealerCode) {
            // The string passed to Invoke names this C# method; the base class uses it to find the
            // SOAP attribute above. Renaming the method without updating the string breaks the
            // call at run time.
            object[] results = this.Invoke("ProofCategoryListAndProofFieldValues", new object[] {
                        ProofCategoryID,
                        ProofFieldValueID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofCategoryListAndProofFieldValuesAsync(int ProofCategoryID, int ProofFieldValueID, string strDealerCode) {
            this.ProofCategoryListAndProofFieldValuesAsync(ProofCategoryID, ProofFieldValueID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofCategoryListAndProofFieldValuesAsync(int ProofCategoryID, int ProofFieldValueID, string strDealerCode, object userState) {
            if ((this.ProofCategoryListAndProofFieldValuesOperationCompleted == null)) {
                this.ProofCategoryListAndProofFieldValuesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofCategoryListAndProofFieldValuesOperationCompleted);
            }
            this.InvokeAsync("ProofCategoryListAndProofFieldValues", new object[] {
                        ProofCategoryID,
                        ProofFieldValueID,
                        strDealerCode}, this.ProofCategoryListAndProofFieldValuesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handlers attached after the call started still receive this completion, because the
        /// event field is read only at this point.
        /// </summary>
        private void OnProofCategoryListAndProofFieldValuesOperationCompleted(object arg) {
            if ((this.ProofCategoryListAndProofFieldValuesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProofCategoryListAndProofFieldValuesCompleted(this, new ProofCategoryListAndProofFieldValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleSourceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleSourceList(int SaleSourceID, string strDealerCode) {
            // Each blocking call sends its own HTTP request using the proxy's Url, Timeout and
            // credentials as they are set when the call is made, so changing those properties
            // affects only later calls.
            object[] results = this.Invoke("SaleSourceList", new object[] {
                        SaleSourceID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleSourceListAsync(int SaleSourceID, string strDealerCode) {
            // Null userState; the completed args report UserState as null.
            this.SaleSourceListAsync(SaleSourceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleSourceListAsync(int SaleSourceID, string strDealerCode, object userState) {
            if ((this.SaleSourceListOperationCompleted == null)) {
                this.SaleSourceListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleSourceListOperationCompleted);
            }
            this.InvokeAsync("SaleSourceList", new object[] {
                        SaleSourceID,
                        strDealerCode}, this.SaleSourceListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Only the SaleSourceList outcome comes through here; SaleSourceSave has its own handler
        /// and event.
        /// </summary>
        private void OnSaleSourceListOperationCompleted(object arg) {
            if ((this.SaleSourceListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleSourceListCompleted(this, new SaleSourceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleSourceSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleSourceSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Unlike SaveCommunicationHistory and SaveAudioSale, which return an int, this save
            // returns a DataSet taken from slot zero, which may be null.
            object[] results = this.Invoke("SaleSourceSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleSourceSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.SaleSourceSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleSourceSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaleSourceSaveOperationCompleted == null)) {
                this.SaleSourceSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleSourceSaveOperationCompleted);
            }
            // As with the other saves, the DataSet passed in is referenced while the call is in
            // flight, not copied first by this code.
            this.InvokeAsync("SaleSourceSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaleSourceSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Fires once for each started SaleSourceSave call. Check Error and Cancelled first, since
        /// a failure still raises the event.
        /// </summary>
        private void OnSaleSourceSaveOperationCompleted(object arg) {
            if ((this.SaleSourceSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleSourceSaveCompleted(this, new SaleSourceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadSourceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadSourceList(int LeadSourceID, string strDealerCode) {
            // Request shape matches SaleSourceList: one int ID and the dealer code, with a DataSet
            // coming back.
            object[] results = this.Invoke("LeadSourceList", new object[] {
                        LeadSourceID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadSourceListAsync(int LeadSourceID, string strDealerCode) {
            this.LeadSourceListAsync(LeadSourceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadSourceListAsync(int LeadSourceID, string strDealerCode, object userState) {
            if ((this.LeadSourceListOperationCompleted == null)) {
                this.LeadSourceListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadSourceListOperationCompleted);
            }
            this.InvokeAsync("LeadSourceList", new object[] {
                        LeadSourceID,
                        strDealerCode}, this.LeadSourceListOperationCompleted, userState);
        }
        
        private void OnLeadSourceListOperationCompleted(object arg) {
            if ((this.LeadSourceListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadSourceListCompleted(this, new LeadSourceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadSourceSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadSourceSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Sends the changed DataSet and returns the server's DataSet reply. This is a full
            // round trip on the calling thread.
            object[] results = this.Invoke("LeadSourceSave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void LeadSourceSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.LeadSourceSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void LeadSourceSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The callback field is checked on every start but assigned only the first time.
            if ((this.LeadSourceSaveOperationCompleted == null)) {
                this.LeadSourceSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadSourceSaveOperationCompleted);
            }
            this.InvokeAsync("LeadSourceSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.LeadSourceSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Subscribers get the server's reply DataSet through the typed args once the call ends.
        /// </summary>
        private void OnLeadSourceSaveOperationCompleted(object arg) {
            if ((this.LeadSourceSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LeadSourceSaveCompleted(this, new LeadSourceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignCategoryList(int CampaignCategoryID, string strDealerCode) {
            // Same one-ID-plus-dealer-code request as the other list lookups in this class,
            // returning a DataSet or null.
            object[] results = this.Invoke("CampaignCategoryList", new object[] {
                        CampaignCategoryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignCategoryListAsync(int CampaignCategoryID, string strDealerCode) {
            this.CampaignCategoryListAsync(CampaignCategoryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignCategoryListAsync(int CampaignCategoryID, string strDealerCode, object userState) {
            if ((this.CampaignCategoryListOperationCompleted == null)) {
                this.CampaignCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignCategoryListOperationCompleted);
            }
            this.InvokeAsync("CampaignCategoryList", new object[] {
                        CampaignCategoryID,
                        strDealerCode}, this.CampaignCategoryListOperationCompleted, userState);
        }
        
        private void OnCampaignCategoryListOperationCompleted(object arg) {
            if ((this.CampaignCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignCategoryListCompleted(this, new CampaignCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignCategorySave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The change set travels in full in the request, and a DataSet comes back from slot
            // zero.
            object[] results = this.Invoke("CampaignCategorySave", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignCategorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CampaignCategorySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignCategorySaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Passing the same userState to overlapping calls leaves handlers unable to tell which
            // completion belongs to which save.
            if ((this.CampaignCategorySaveOperationCompleted == null)) {
                this.CampaignCategorySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignCategorySaveOperationCompleted);
            }
            this.InvokeAsync("CampaignCategorySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CampaignCategorySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Last completion handler in this group. As with the others, no subscriber means the
        /// result and any error are discarded.
        /// </summary>
        private void OnCampaignCategorySaveOperationCompleted(object arg) {
            if ((this.CampaignCategorySaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignCategorySaveCompleted(this, new CampaignCategorySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
