/*
 * Client-side stubs for the campaign operations of a SOAP web service, each reachable in two ways.
 * A blocking method packs its arguments in parameter order into an object array, hands it to
 * Invoke under the operation name, casts the first result to the return type and copies any ref
 * results back from the following indexes. The asynchronous path runs from a short overload that
 * adds a null userState, through a long overload that creates its SendOrPostCallback field once
 * and calls InvokeAsync, to a private handler that raises the matching Completed event. Warning
 * 1591, for public members without XML comments, stays off until the restore at the end.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Each SendOrPostCallback field is created lazily on the first asynchronous call of its
        /// operation and then reused, so repeated calls do not allocate a new delegate each time.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignGroupListOperationCompleted;
        
        /// <summary>
        /// Completion callback for CampaignGroupSave, assigned on the first call of the
        /// three-argument CampaignGroupSaveAsync and then handed to InvokeAsync on every later
        /// call.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignGroupSaveOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignList; like the other fields it stays null until its async overload
        /// runs once, so an instance that only makes blocking calls never creates it.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignListOperationCompleted;
        
        /// <summary>
        /// Callback for SaveCampaignForPreviousCustomer, pointing at
        /// OnSaveCampaignForPreviousCustomerOperationCompleted once it has been created.
        /// </summary>
        private System.Threading.SendOrPostCallback SaveCampaignForPreviousCustomerOperationCompleted;
        
        /// <summary>
        /// Callback for SaveCampaign; its handler forwards a results array that carries the updated
        /// error count as well as the DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback SaveCampaignOperationCompleted;
        
        /// <summary>
        /// Callback for SaveCampaignCompressed, whose results hold the decoded byte array at index
        /// 0 and the error count at index 1.
        /// </summary>
        private System.Threading.SendOrPostCallback SaveCampaignCompressedOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignSearch, shared by every pending search started on this instance;
        /// only userState tells those searches apart when they complete.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignSearchOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignCodeValidation; each of the three validation operations has its own
        /// field, so their completions reach separate events.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignCodeValidationOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignCodeAndNameValidation, created from
        /// OnCampaignCodeAndNameValidationOperationCompleted on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignCodeAndNameValidationOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignNameValidation, created on the first call of the long
        /// CampaignNameValidationAsync overload.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignNameValidationOperationCompleted;
        
        /// <summary>
        /// Callback for ListCampaignProspectList, reused by every asynchronous prospect list
        /// request made through this proxy.
        /// </summary>
        private System.Threading.SendOrPostCallback ListCampaignProspectListOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignProspectListByCustomerLeadID, created lazily like the others.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignProspectListByCustomerLeadIDOperationCompleted;
        
        /// <summary>
        /// Callback for CampaignProspectListAdvancedAllocationDetailList; each field is named after
        /// its operation plus OperationCompleted and wraps the private handler of the same name
        /// prefixed with On.
        /// </summary>
        private System.Threading.SendOrPostCallback CampaignProspectListAdvancedAllocationDetailListOperationCompleted;
        
        /// <remarks/>
        public event CampaignGroupListCompletedEventHandler CampaignGroupListCompleted;
        
        /// <remarks/>
        public event CampaignGroupSaveCompletedEventHandler CampaignGroupSaveCompleted;
        
        /// <remarks/>
        public event CampaignListCompletedEventHandler CampaignListCompleted;
        
        /// <remarks/>
        public event SaveCampaignForPreviousCustomerCompletedEventHandler SaveCampaignForPreviousCustomerCompleted;
        
        /// <remarks/>
        public event SaveCampaignCompletedEventHandler SaveCampaignCompleted;
        
        /// <remarks/>
        public event SaveCampaignCompressedCompletedEventHandler SaveCampaignCompressedCompleted;
        
        /// <remarks/>
        public event CampaignSearchCompletedEventHandler CampaignSearchCompleted;
        
        /// <remarks/>
        public event CampaignCodeValidationCompletedEventHandler CampaignCodeValidationCompleted;
        
        /// <remarks/>
        public event CampaignCodeAndNameValidationCompletedEventHandler CampaignCodeAndNameValidationCompleted;
        
        /// <remarks/>
        public event CampaignNameValidationCompletedEventHandler CampaignNameValidationCompleted;
        
        /// <remarks/>
        public event ListCampaignProspectListCompletedEventHandler ListCampaignProspectListCompleted;
        
        /// <remarks/>
        public event CampaignProspectListByCustomerLeadIDCompletedEventHandler CampaignProspectListByCustomerLeadIDCompleted;
        
        /// <remarks/>
        public event CampaignProspectListAdvancedAllocationDetailListCompletedEventHandler CampaignProspectListAdvancedAllocationDetailListCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignGroupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignGroupList(int CampaignGroupID, string strDealerCode) {
            // Invoke blocks the calling thread until the SOAP response arrives, and it throws
            // SoapException or WebException on failure instead of returning a null result.
            object[] results = this.Invoke("CampaignGroupList", new object[] {
                        CampaignGroupID,
                        strDealerCode});
            // In the wrapped document style the return value is always the first element of the
            // results array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignGroupListAsync(int CampaignGroupID, string strDealerCode) {
            // Passing null as userState means the completed event cannot tell this call apart from
            // other calls of the same operation that are still pending.
            this.CampaignGroupListAsync(CampaignGroupID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignGroupListAsync(int CampaignGroupID, string strDealerCode, object userState) {
            // The delegate is built only once; a null check is enough because these fields are set
            // here and nowhere else, and once set they never go back to null.
            if ((this.CampaignGroupListOperationCompleted == null)) {
                // The delegate is bound to this instance's OnCampaignGroupListOperationCompleted,
                // so a completion raises the event on the same proxy that started the call.
                this.CampaignGroupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignGroupListOperationCompleted);
            }
            // InvokeAsync posts the completion callback through the synchronization context
            // captured when the call starts, so when this is started from a Windows Forms UI
            // thread the completed event is raised back on that thread.
            this.InvokeAsync("CampaignGroupList", new object[] {
                        CampaignGroupID,
                        strDealerCode}, this.CampaignGroupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the completion posted by InvokeAsync; if no handler is attached to the event,
        /// the result, including any error, is dropped silently.
        /// </summary>
        private void OnCampaignGroupListOperationCompleted(object arg) {
            // The handler list is tested before any event arguments are built, so a proxy used
            // without subscribers does no wrapping work when a call finishes.
            if ((this.CampaignGroupListCompleted != null)) {
                // The argument is always an InvokeCompletedEventArgs here because InvokeAsync is
                // the only source that calls this callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are forwarded unchanged; when Error is
                // set, reading the result from the event arguments throws instead of returning a
                // value.
                this.CampaignGroupListCompleted(this, new CampaignGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignGroupSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignGroupSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized in full as XML in the request, so the message grows with the
            // number of rows the DataSet holds.
            object[] results = this.Invoke("CampaignGroupSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // A null in results[0] passes through the reference cast as null rather than throwing,
            // so callers should be ready for a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignGroupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards to the three-argument overload with a null userState, so every asynchronous
            // CampaignGroupSave call goes through the one path that sets up the callback.
            this.CampaignGroupSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignGroupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Same lazy set-up as in CampaignGroupListAsync; a second call finds the field already
            // set and reuses the delegate.
            if ((this.CampaignGroupSaveOperationCompleted == null)) {
                // The new delegate wraps OnCampaignGroupSaveOperationCompleted, the handler that
                // raises CampaignGroupSaveCompleted.
                this.CampaignGroupSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignGroupSaveOperationCompleted);
            }
            // InvokeAsync returns without waiting for the reply, so this method gives no result
            // and surfaces no failure of the call itself; a failure comes back as the Error of the
            // completed event.
            this.InvokeAsync("CampaignGroupSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CampaignGroupSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when a CampaignGroupSave call started by InvokeAsync finishes, whether it
        /// succeeded, failed or was cancelled.
        /// </summary>
        private void OnCampaignGroupSaveOperationCompleted(object arg) {
            // Nothing is built or raised unless a handler is attached to
            // CampaignGroupSaveCompleted.
            if ((this.CampaignGroupSaveCompleted != null)) {
                // invokeArgs.Results is the same kind of array the blocking call receives from
                // Invoke, so the saved DataSet sits at index 0.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The proxy itself is passed as sender, which lets one handler serve several
                // proxies and tell them apart.
                this.CampaignGroupSaveCompleted(this, new CampaignGroupSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignList(int CampaignID, string strDealerCode) {
            // The string passed to Invoke has to match the name of this method, because the base
            // class uses that name to find this method's SoapDocumentMethod attribute and build
            // the action and message from it.
            object[] results = this.Invoke("CampaignList", new object[] {
                        CampaignID,
                        strDealerCode});
            // The cast expects a DataSet in the first slot; a value of any other type there raises
            // InvalidCastException instead of returning.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignListAsync(int CampaignID, string strDealerCode) {
            // With two CampaignListAsync calls for different CampaignID values outstanding, a
            // handler cannot tell which reply belongs to which unless the long overload is used
            // with distinct userState values.
            this.CampaignListAsync(CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignListAsync(int CampaignID, string strDealerCode, object userState) {
            // Checked on every call, but true only the first time for this instance.
            if ((this.CampaignListOperationCompleted == null)) {
                // Wraps OnCampaignListOperationCompleted for this instance.
                this.CampaignListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignListOperationCompleted);
            }
            // CampaignID and strDealerCode go in the same order as in the blocking CampaignList;
            // both arrays have to be changed together when the signature changes.
            this.InvokeAsync("CampaignList", new object[] {
                        CampaignID,
                        strDealerCode}, this.CampaignListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignList; it only repackages the InvokeAsync outcome into
        /// CampaignListCompletedEventArgs.
        /// </summary>
        private void OnCampaignListOperationCompleted(object arg) {
            // Skipped when nothing listens to CampaignListCompleted.
            if ((this.CampaignListCompleted != null)) {
                // Casts the posted state object back to the type InvokeAsync supplies.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed along untouched, so a handler has to check them
                // before using the result.
                this.CampaignListCompleted(this, new CampaignListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCampaignForPreviousCustomer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveCampaignForPreviousCustomer(System.Data.DataSet dsChanges, string strDealerCode) {
            // Same shape as CampaignGroupSave, a DataSet of changes plus the dealer code, with no
            // ref argument, so only index 0 of the results is read.
            object[] results = this.Invoke("SaveCampaignForPreviousCustomer", new object[] {
                        dsChanges,
                        strDealerCode});
            // Returns the DataSet from the reply; a null in the first slot comes back as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveCampaignForPreviousCustomerAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards with a null userState to the overload that does the work.
            this.SaveCampaignForPreviousCustomerAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveCampaignForPreviousCustomerAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The first call creates the callback and later calls reuse it.
            if ((this.SaveCampaignForPreviousCustomerOperationCompleted == null)) {
                // Bound to OnSaveCampaignForPreviousCustomerOperationCompleted.
                this.SaveCampaignForPreviousCustomerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCampaignForPreviousCustomerOperationCompleted);
            }
            // Starts the request and returns at once; the DataSet reply arrives through
            // SaveCampaignForPreviousCustomerCompleted.
            this.InvokeAsync("SaveCampaignForPreviousCustomer", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveCampaignForPreviousCustomerOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SaveCampaignForPreviousCustomer, called with the state object
        /// InvokeAsync posts.
        /// </summary>
        private void OnSaveCampaignForPreviousCustomerOperationCompleted(object arg) {
            // No work is done without a subscriber.
            if ((this.SaveCampaignForPreviousCustomerCompleted != null)) {
                // Unwraps the state object posted by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with this proxy as sender and the original userState, so a
                // caller can match the reply to its request.
                this.SaveCampaignForPreviousCustomerCompleted(this, new SaveCampaignForPreviousCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCampaign", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveCampaign(System.Data.DataSet dsChanges, ref int iErrorCount, string strDealerCode) {
            // iErrorCount sits between dsChanges and strDealerCode, matching its place in the
            // signature, so its current value is sent in the request as well.
            object[] results = this.Invoke("SaveCampaign", new object[] {
                        dsChanges,
                        iErrorCount,
                        strDealerCode});
            // The service returns ref parameters after the return value, so results[0] is the
            // DataSet and results[1] is the updated error count; copying it back into iErrorCount
            // is what makes the ref argument carry the server's count to the caller.
            iErrorCount = ((int)(results[1]));
            // Example: a caller passing iErrorCount = 0 whose reply array is {dataset, 3} gets the
            // dataset back with iErrorCount now 3; since the ref is written first, a failing cast
            // at index 1 throws before anything is returned.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveCampaignAsync(System.Data.DataSet dsChanges, int iErrorCount, string strDealerCode) {
            // The short overload keeps iErrorCount by value and adds a null userState.
            this.SaveCampaignAsync(dsChanges, iErrorCount, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveCampaignAsync(System.Data.DataSet dsChanges, int iErrorCount, string strDealerCode, object userState) {
            // Lazy creation, as in every other long async overload here.
            if ((this.SaveCampaignOperationCompleted == null)) {
                // Bound to OnSaveCampaignOperationCompleted.
                this.SaveCampaignOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCampaignOperationCompleted);
            }
            // The asynchronous form takes iErrorCount by value, not by ref, so the updated count
            // cannot come back through the argument; a caller has to read it from the completed
            // event's arguments instead.
            this.InvokeAsync("SaveCampaign", new object[] {
                        dsChanges,
                        iErrorCount,
                        strDealerCode}, this.SaveCampaignOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SaveCampaign; the results it forwards keep the layout the
        /// blocking method reads, the DataSet at index 0 and the updated error count at index 1.
        /// </summary>
        private void OnSaveCampaignOperationCompleted(object arg) {
            // Runs only when a handler is attached.
            if ((this.SaveCampaignCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The whole results array, error count included, is handed to
                // SaveCampaignCompletedEventArgs.
                this.SaveCampaignCompleted(this, new SaveCampaignCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCampaignCompressed", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaveCampaignCompressed([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] arrData, ref int iErrorCount, string strDealerCode) {
            // arrData is sent as base64Binary in the SOAP body because of the XmlElement attribute
            // on the parameter; the same attribute on the return value decodes the reply back into
            // a byte array.
            object[] results = this.Invoke("SaveCampaignCompressed", new object[] {
                        arrData,
                        iErrorCount,
                        strDealerCode});
            // Same layout as SaveCampaign: index 0 is the base64-decoded byte array returned by
            // the service and index 1 is the error count written back into the ref argument.
            iErrorCount = ((int)(results[1]));
            // The bytes are returned as received after base64 decoding; nothing in this method
            // transforms them further.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaveCampaignCompressedAsync(byte[] arrData, int iErrorCount, string strDealerCode) {
            // Forwards with a null userState; iErrorCount is passed by value here too.
            this.SaveCampaignCompressedAsync(arrData, iErrorCount, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveCampaignCompressedAsync(byte[] arrData, int iErrorCount, string strDealerCode, object userState) {
            // Lazy creation of the callback on the first asynchronous SaveCampaignCompressed call.
            if ((this.SaveCampaignCompressedOperationCompleted == null)) {
                // Bound to OnSaveCampaignCompressedOperationCompleted.
                this.SaveCampaignCompressedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCampaignCompressedOperationCompleted);
            }
            // As with SaveCampaignAsync, the error count is passed by value here, so the server's
            // updated count is only available through the completion event, not through the
            // argument.
            this.InvokeAsync("SaveCampaignCompressed", new object[] {
                        arrData,
                        iErrorCount,
                        strDealerCode}, this.SaveCampaignCompressedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for SaveCampaignCompressed; the forwarded results hold the byte array
        /// at index 0 and the error count at index 1.
        /// </summary>
        private void OnSaveCampaignCompressedOperationCompleted(object arg) {
            // Skipped when no handler is attached.
            if ((this.SaveCampaignCompressedCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState go into
                // SaveCampaignCompressedCompletedEventArgs together, so the error count travels
                // with the bytes.
                this.SaveCampaignCompressedCompleted(this, new SaveCampaignCompressedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignSearch(int CampaignID, string sName, string sCampaignCode, int iCampaignStatusID, int iCampaignChannelID, int iCampaignCategoryID, int iCampaignGroupID, int iCallListAllocationTypeID, string sManagerEmployee, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode, bool bNotCompleted, string strOwnerName, int iLoginUserID) {
            // The fifteen arguments are matched to the service by position, so this array has to
            // follow the parameter order of CampaignSearch exactly; swapping two int filters would
            // still compile and send, but with the wrong meaning.
            object[] results = this.Invoke("CampaignSearch", new object[] {
                        CampaignID,
                        sName,
                        sCampaignCode,
                        iCampaignStatusID,
                        iCampaignChannelID,
                        iCampaignCategoryID,
                        iCampaignGroupID,
                        iCallListAllocationTypeID,
                        sManagerEmployee,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode,
                        bNotCompleted,
                        strOwnerName,
                        iLoginUserID});
            // dtStartDate and dtEndDate are value types, so both are always present in the
            // request; the only way to express a date filter is through the values chosen.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignSearchAsync(int CampaignID, string sName, string sCampaignCode, int iCampaignStatusID, int iCampaignChannelID, int iCampaignCategoryID, int iCampaignGroupID, int iCallListAllocationTypeID, string sManagerEmployee, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode, bool bNotCompleted, string strOwnerName, int iLoginUserID) {
            // The short overload forwards every argument in the same order and adds a null
            // userState.
            this.CampaignSearchAsync(CampaignID, sName, sCampaignCode, iCampaignStatusID, iCampaignChannelID, iCampaignCategoryID, iCampaignGroupID, iCallListAllocationTypeID, sManagerEmployee, dtStartDate, dtEndDate, strDealerCode, bNotCompleted, strOwnerName, iLoginUserID, null);
        }
        
        /// <remarks/>
        public void CampaignSearchAsync(int CampaignID, string sName, string sCampaignCode, int iCampaignStatusID, int iCampaignChannelID, int iCampaignCategoryID, int iCampaignGroupID, int iCallListAllocationTypeID, string sManagerEmployee, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode, bool bNotCompleted, string strOwnerName, int iLoginUserID, object userState) {
            // Created once, like the other callbacks.
            if ((this.CampaignSearchOperationCompleted == null)) {
                // Bound to OnCampaignSearchOperationCompleted.
                this.CampaignSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignSearchOperationCompleted);
            }
            // This array repeats the one in the blocking CampaignSearch, so adding or moving a
            // filter means changing both arrays and both async overloads in the same order.
            this.InvokeAsync("CampaignSearch", new object[] {
                        CampaignID,
                        sName,
                        sCampaignCode,
                        iCampaignStatusID,
                        iCampaignChannelID,
                        iCampaignCategoryID,
                        iCampaignGroupID,
                        iCallListAllocationTypeID,
                        sManagerEmployee,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode,
                        bNotCompleted,
                        strOwnerName,
                        iLoginUserID}, this.CampaignSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignSearch; it raises one event per finished search.
        /// </summary>
        private void OnCampaignSearchOperationCompleted(object arg) {
            // Nothing happens without a subscriber.
            if ((this.CampaignSearchCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The userState given to the long overload comes back here, which is how
                // overlapping searches are told apart.
                this.CampaignSearchCompleted(this, new CampaignSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignCodeValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignCodeValidation(string CampaignCode, int CampaignID, string strDealerCode) {
            // CampaignID is sent together with the code, so the check on the service side can take
            // the campaign being edited into account.
            object[] results = this.Invoke("CampaignCodeValidation", new object[] {
                        CampaignCode,
                        CampaignID,
                        strDealerCode});
            // The outcome of the check comes back inside a DataSet rather than as a flag, so the
            // caller has to read the tables to learn the verdict.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignCodeValidationAsync(string CampaignCode, int CampaignID, string strDealerCode) {
            // Forwards with a null userState.
            this.CampaignCodeValidationAsync(CampaignCode, CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignCodeValidationAsync(string CampaignCode, int CampaignID, string strDealerCode, object userState) {
            // Lazy creation on first use.
            if ((this.CampaignCodeValidationOperationCompleted == null)) {
                // Bound to OnCampaignCodeValidationOperationCompleted.
                this.CampaignCodeValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignCodeValidationOperationCompleted);
            }
            // Sends the same three values in the same order as the blocking
            // CampaignCodeValidation.
            this.InvokeAsync("CampaignCodeValidation", new object[] {
                        CampaignCode,
                        CampaignID,
                        strDealerCode}, this.CampaignCodeValidationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignCodeValidation.
        /// </summary>
        private void OnCampaignCodeValidationOperationCompleted(object arg) {
            // Skipped without a subscriber.
            if ((this.CampaignCodeValidationCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the outcome unchanged to CampaignCodeValidationCompleted.
                this.CampaignCodeValidationCompleted(this, new CampaignCodeValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignCodeAndNameValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignCodeAndNameValidation(string CampaignCode, string CampaignName, int CampaignID, string strDealerCode) {
            // CampaignCode and CampaignName are both strings in adjacent slots, so swapping them
            // would compile and send without complaint but check the wrong values.
            object[] results = this.Invoke("CampaignCodeAndNameValidation", new object[] {
                        CampaignCode,
                        CampaignName,
                        CampaignID,
                        strDealerCode});
            // The verdict comes back inside the DataSet in the first slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignCodeAndNameValidationAsync(string CampaignCode, string CampaignName, int CampaignID, string strDealerCode) {
            // Forwards with a null userState.
            this.CampaignCodeAndNameValidationAsync(CampaignCode, CampaignName, CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignCodeAndNameValidationAsync(string CampaignCode, string CampaignName, int CampaignID, string strDealerCode, object userState) {
            // Lazy creation on first use.
            if ((this.CampaignCodeAndNameValidationOperationCompleted == null)) {
                // Bound to OnCampaignCodeAndNameValidationOperationCompleted.
                this.CampaignCodeAndNameValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignCodeAndNameValidationOperationCompleted);
            }
            // Keeps the code, name, ID, dealer order of the blocking method.
            this.InvokeAsync("CampaignCodeAndNameValidation", new object[] {
                        CampaignCode,
                        CampaignName,
                        CampaignID,
                        strDealerCode}, this.CampaignCodeAndNameValidationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignCodeAndNameValidation.
        /// </summary>
        private void OnCampaignCodeAndNameValidationOperationCompleted(object arg) {
            // Skipped without a subscriber.
            if ((this.CampaignCodeAndNameValidationCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the outcome unchanged to CampaignCodeAndNameValidationCompleted.
                this.CampaignCodeAndNameValidationCompleted(this, new CampaignCodeAndNameValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignNameValidation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignNameValidation(string CampaignName, int CampaignID, string strDealerCode) {
            // Checks a name instead of a code, with the same CampaignID and dealer code that
            // CampaignCodeValidation sends.
            object[] results = this.Invoke("CampaignNameValidation", new object[] {
                        CampaignName,
                        CampaignID,
                        strDealerCode});
            // The verdict comes back inside the DataSet in the first slot.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignNameValidationAsync(string CampaignName, int CampaignID, string strDealerCode) {
            // Forwards with a null userState.
            this.CampaignNameValidationAsync(CampaignName, CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignNameValidationAsync(string CampaignName, int CampaignID, string strDealerCode, object userState) {
            // Lazy creation on first use.
            if ((this.CampaignNameValidationOperationCompleted == null)) {
                // Bound to OnCampaignNameValidationOperationCompleted.
                this.CampaignNameValidationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignNameValidationOperationCompleted);
            }
            // Same argument order as the blocking CampaignNameValidation.
            this.InvokeAsync("CampaignNameValidation", new object[] {
                        CampaignName,
                        CampaignID,
                        strDealerCode}, this.CampaignNameValidationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignNameValidation.
        /// </summary>
        private void OnCampaignNameValidationOperationCompleted(object arg) {
            // Skipped without a subscriber.
            if ((this.CampaignNameValidationCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the outcome unchanged to CampaignNameValidationCompleted.
                this.CampaignNameValidationCompleted(this, new CampaignNameValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCampaignProspectList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCampaignProspectList(int CampaignID, string strDealerCode) {
            // Takes only the campaign ID and dealer code; the prospect list comes back as a
            // DataSet.
            object[] results = this.Invoke("ListCampaignProspectList", new object[] {
                        CampaignID,
                        strDealerCode});
            // A null in the first slot comes back as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListCampaignProspectListAsync(int CampaignID, string strDealerCode) {
            // Forwards with a null userState.
            this.ListCampaignProspectListAsync(CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListCampaignProspectListAsync(int CampaignID, string strDealerCode, object userState) {
            // Lazy creation on first use.
            if ((this.ListCampaignProspectListOperationCompleted == null)) {
                // Bound to OnListCampaignProspectListOperationCompleted.
                this.ListCampaignProspectListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCampaignProspectListOperationCompleted);
            }
            // Same two arguments in the same order as the blocking call.
            this.InvokeAsync("ListCampaignProspectList", new object[] {
                        CampaignID,
                        strDealerCode}, this.ListCampaignProspectListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for ListCampaignProspectList.
        /// </summary>
        private void OnListCampaignProspectListOperationCompleted(object arg) {
            // Skipped without a subscriber.
            if ((this.ListCampaignProspectListCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the outcome unchanged to ListCampaignProspectListCompleted.
                this.ListCampaignProspectListCompleted(this, new ListCampaignProspectListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProspectListByCustomerLeadID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignProspectListByCustomerLeadID(int OwnerID, int ProspectTypeID, string strDealerCode) {
            // OwnerID and ProspectTypeID are passed in this order, and both are ints, so swapping
            // them would still compile but would query with the wrong values.
            object[] results = this.Invoke("CampaignProspectListByCustomerLeadID", new object[] {
                        OwnerID,
                        ProspectTypeID,
                        strDealerCode});
            // Returns the DataSet from the first slot of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignProspectListByCustomerLeadIDAsync(int OwnerID, int ProspectTypeID, string strDealerCode) {
            // Forwards with a null userState, keeping OwnerID before ProspectTypeID.
            this.CampaignProspectListByCustomerLeadIDAsync(OwnerID, ProspectTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignProspectListByCustomerLeadIDAsync(int OwnerID, int ProspectTypeID, string strDealerCode, object userState) {
            // Lazy creation on first use.
            if ((this.CampaignProspectListByCustomerLeadIDOperationCompleted == null)) {
                // Bound to OnCampaignProspectListByCustomerLeadIDOperationCompleted.
                this.CampaignProspectListByCustomerLeadIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignProspectListByCustomerLeadIDOperationCompleted);
            }
            // Same OwnerID, ProspectTypeID, dealer order as the blocking method.
            this.InvokeAsync("CampaignProspectListByCustomerLeadID", new object[] {
                        OwnerID,
                        ProspectTypeID,
                        strDealerCode}, this.CampaignProspectListByCustomerLeadIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignProspectListByCustomerLeadID.
        /// </summary>
        private void OnCampaignProspectListByCustomerLeadIDOperationCompleted(object arg) {
            // Skipped without a subscriber.
            if ((this.CampaignProspectListByCustomerLeadIDCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the outcome unchanged to CampaignProspectListByCustomerLeadIDCompleted.
                this.CampaignProspectListByCustomerLeadIDCompleted(this, new CampaignProspectListByCustomerLeadIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProspectListAdvancedAllocat" +
            "ionDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignProspectListAdvancedAllocationDetailList(int CampaignID, string strDealerCode) {
            // The two literals in the attribute above are joined at compile time into one action
            // string, so the line break changes nothing in what is sent.
            object[] results = this.Invoke("CampaignProspectListAdvancedAllocationDetailList", new object[] {
                        CampaignID,
                        strDealerCode});
            // Returns the DataSet from the first slot of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CampaignProspectListAdvancedAllocationDetailListAsync(int CampaignID, string strDealerCode) {
            // Forwards with a null userState.
            this.CampaignProspectListAdvancedAllocationDetailListAsync(CampaignID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CampaignProspectListAdvancedAllocationDetailListAsync(int CampaignID, string strDealerCode, object userState) {
            // Lazy creation on first use.
            if ((this.CampaignProspectListAdvancedAllocationDetailListOperationCompleted == null)) {
                // Bound to OnCampaignProspectListAdvancedAllocationDetailListOperationCompleted.
                this.CampaignProspectListAdvancedAllocationDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignProspectListAdvancedAllocationDetailListOperationCompleted);
            }
            // Same two arguments in the same order as the blocking call.
            this.InvokeAsync("CampaignProspectListAdvancedAllocationDetailList", new object[] {
                        CampaignID,
                        strDealerCode}, this.CampaignProspectListAdvancedAllocationDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for CampaignProspectListAdvancedAllocationDetailList.
        /// </summary>
        private void OnCampaignProspectListAdvancedAllocationDetailListOperationCompleted(object arg) {
            // Skipped without a subscriber.
            if ((this.CampaignProspectListAdvancedAllocationDetailListCompleted != null)) {
                // Unwraps the InvokeAsync state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the outcome unchanged to
                // CampaignProspectListAdvancedAllocationDetailListCompleted.
                this.CampaignProspectListAdvancedAllocationDetailListCompleted(this, new CampaignProspectListAdvancedAllocationDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignLookUpList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CampaignLookUpList(int CampaignID, int intProspectTypeID, int intCallListAllocationDetailId, string strFreeTextSearch, string strCampaignProspectIdList, int intCampaignProspectStatusID, int intAgeOver, int intTopRowCount, bool bToday, bool bUseOwner, int OwnerID, bool bProcessed, ref bool bUnallocated, ref int intRecordCount, int intSiteID, bool bDisplayOtherCampaigns, string strDealerCode) {
            // The object array must list arguments in exactly the order of the method's
            // parameters, since Invoke serializes them by position against the parameter list; the
            // ref values bUnallocated and intRecordCount are sent with their current values as
            // well as read back.
            object[] results = this.Invoke("CampaignLookUpList", new object[] {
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
                        strDealerCode});
            // For CampaignLookUpList the results array holds the byte[] return value at index 0,
            // then the ref parameters in declaration order: bUnallocated at index 1 and
            // intRecordCount at index 2. Reordering the ref parameters in the signature shifts
            // these indexes and breaks the casts.
            bUnallocated = ((bool)(results[1]));
            // Example: a reply array of {bytes, true, 42} leaves bUnallocated true and
            // intRecordCount 42 for the caller, whatever values were passed in.
            intRecordCount = ((int)(results[2]));
            // The byte array is returned only after both ref values are written, so a failing cast
            // on either ref slot throws before any data reaches the caller.
            return ((byte[])(results[0]));
        }
    }
}

#pragma warning restore 1591
