/*
 * Sends SOAP requests for job scheduling, pre-sales pipeline reports, outbound call lists and lead
 * import field lookups, with the dealer code always passed as the last argument. Each operation
 * has a blocking method that calls Invoke and casts the first returned value. Most operations also
 * have Async overloads that call InvokeAsync and report back through a completed event. The async
 * path keeps one SendOrPostCallback field per operation, created on first use and then reused. Its
 * On...Completed method copies the framework's InvokeCompletedEventArgs into the operation's own
 * event args and raises the event, so handlers must be attached before the call finishes or the
 * result is dropped.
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
        /// Each operation has one completion callback. It stays null until the first Async call for
        /// that operation creates it, and is then reused by every later call on this client
        /// instance.
        /// </summary>
        private System.Threading.SendOrPostCallback JobListOperationCompleted;
        private System.Threading.SendOrPostCallback GetJobStatusOperationCompleted;
        private System.Threading.SendOrPostCallback SaveJobOperationCompleted;
        private System.Threading.SendOrPostCallback CampaignJobScheduleListOperationCompleted;
        private System.Threading.SendOrPostCallback SaveCampaignJobScheduleOperationCompleted;
        private System.Threading.SendOrPostCallback StartJobScheduleOperationCompleted;
        /// <summary>
        /// The pipeline callbacks use the same lazy pattern. Each must point at its own
        /// On...Completed method, or the reply would raise the wrong event with the wrong args
        /// type.
        /// </summary>
        private System.Threading.SendOrPostCallback PreSalesPipelineSearchOperationCompleted;
        private System.Threading.SendOrPostCallback PreSalesPipelineHeaderOperationCompleted;
        private System.Threading.SendOrPostCallback PreSalesPipelineBodyOperationCompleted;
        private System.Threading.SendOrPostCallback PreSalePipelineDetailsListOperationCompleted;
        private System.Threading.SendOrPostCallback PreSalePipelineSaleOrderDetailListOperationCompleted;
        private System.Threading.SendOrPostCallback OutboundCallListOperationCompleted;
        /// <summary>
        /// LeadImportFieldListLeadImport_DuplicateValidationRuleList has no callback field in this
        /// list.
        /// </summary>
        private System.Threading.SendOrPostCallback LeadImportFieldListOperationCompleted;
        
        /// <remarks/>
        public event JobListCompletedEventHandler JobListCompleted;
        
        /// <remarks/>
        public event GetJobStatusCompletedEventHandler GetJobStatusCompleted;
        
        /// <remarks/>
        public event SaveJobCompletedEventHandler SaveJobCompleted;
        
        /// <remarks/>
        public event CampaignJobScheduleListCompletedEventHandler CampaignJobScheduleListCompleted;
        
        /// <remarks/>
        public event SaveCampaignJobScheduleCompletedEventHandler SaveCampaignJobScheduleCompleted;
        
        /// <remarks/>
        public event StartJobScheduleCompletedEventHandler StartJobScheduleCompleted;
        
        /// <remarks/>
        public event PreSalesPipelineSearchCompletedEventHandler PreSalesPipelineSearchCompleted;
        
        /// <remarks/>
        public event PreSalesPipelineHeaderCompletedEventHandler PreSalesPipelineHeaderCompleted;
        
        /// <remarks/>
        public event PreSalesPipelineBodyCompletedEventHandler PreSalesPipelineBodyCompleted;
        
        /// <remarks/>
        public event PreSalePipelineDetailsListCompletedEventHandler PreSalePipelineDetailsListCompleted;
        
        /// <remarks/>
        public event PreSalePipelineSaleOrderDetailListCompletedEventHandler PreSalePipelineSaleOrderDetailListCompleted;
        
        /// <remarks/>
        public event OutboundCallListCompletedEventHandler OutboundCallListCompleted;
        
        /// <remarks/>
        public event LeadImportFieldListCompletedEventHandler LeadImportFieldListCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/JobList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet JobList(int intJobId, string strDealerCode) {
            // Invoke matches the name to the method on this class that carries the SOAP attribute
            // above. It maps the array to that method's parameters by position, so the order here
            // must match the signature. It blocks until the reply arrives, and a SOAP fault is
            // thrown as an exception.
            object[] results = this.Invoke("JobList", new object[] {
                        intJobId,
                        strDealerCode});
            // Element 0 holds the service's return value. A null reply stays null through this
            // cast, and any value that is not a DataSet throws InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Forwards with a null userState, so the completed event's UserState is null and cannot
        /// tell two outstanding JobList calls apart.
        /// </summary>
        public void JobListAsync(int intJobId, string strDealerCode) {
            this.JobListAsync(intJobId, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void JobListAsync(int intJobId, string strDealerCode, object userState) {
            // The delegate is built only when the field is still null, so repeated calls share one
            // instance that routes to OnJobListOperationCompleted.
            if ((this.JobListOperationCompleted == null)) {
                this.JobListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnJobListOperationCompleted);
            }
            // Returns at once. InvokeAsync sends the request in the background and later posts the
            // callback through the synchronization context captured here, so a call made on a UI
            // thread completes on that thread.
            this.InvokeAsync("JobList", new object[] {
                        intJobId,
                        strDealerCode}, this.JobListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the completion as a plain object; the four values read below are passed on
        /// unchanged.
        /// </summary>
        private void OnJobListOperationCompleted(object arg) {
            // If no handler is subscribed when the reply arrives, the result and any error are
            // discarded. Because the check happens now, a handler attached after the call started
            // but before it finished still runs.
            if ((this.JobListCompleted != null)) {
                // InvokeAsync hands this callback an InvokeCompletedEventArgs, so this cast
                // matches what it receives.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args are built from the same four values whatever the outcome. A failed or
                // cancelled call still raises the event, with Error or Cancelled set, so handlers
                // should check those first.
                this.JobListCompleted(this, new JobListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetJobStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object GetJobStatus(string strJobName, string strDealerCode) {
            // The job is identified by name rather than by the integer ID that JobList takes.
            object[] results = this.Invoke("GetJobStatus", new object[] {
                        strJobName,
                        strDealerCode});
            // Unlike the other calls, the first result is returned uncast. Callers get whatever
            // type the XML serializer produced for the reply and must test it themselves.
            return results[0];
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Same null-state forwarding as the other short overloads.
        /// </summary>
        public void GetJobStatusAsync(string strJobName, string strDealerCode) {
            this.GetJobStatusAsync(strJobName, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void GetJobStatusAsync(string strJobName, string strDealerCode, object userState) {
            // Created once per client, on the first asynchronous status request.
            if ((this.GetJobStatusOperationCompleted == null)) {
                this.GetJobStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetJobStatusOperationCompleted);
            }
            // The two strings go in the same order as in the blocking GetJobStatus, name first,
            // then dealer code.
            this.InvokeAsync("GetJobStatus", new object[] {
                        strJobName,
                        strDealerCode}, this.GetJobStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the context captured by GetJobStatusAsync.
        /// </summary>
        private void OnGetJobStatusOperationCompleted(object arg) {
            // Skips the event entirely when GetJobStatusCompleted has no subscriber.
            if ((this.GetJobStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // GetJobStatusCompletedEventArgs receives the raw Results array, whose first
                // element is the same uncast object the blocking call returns.
                this.GetJobStatusCompleted(this, new GetJobStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveJob", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveJob(System.Data.DataSet dsJob, string strCampaignIdList, bool blnEnable, bool bRunNow, string strDealerCode) {
            // The whole dsJob DataSet travels as one parameter, written to XML through the
            // DataSet's own serialization. The two booleans follow the campaign ID string in the
            // fixed order of the signature.
            object[] results = this.Invoke("SaveJob", new object[] {
                        dsJob,
                        strCampaignIdList,
                        blnEnable,
                        bRunNow,
                        strDealerCode});
            // Whatever DataSet the service returns is handed back; a null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Passes all five arguments through and adds a null userState.
        /// </summary>
        public void SaveJobAsync(System.Data.DataSet dsJob, string strCampaignIdList, bool blnEnable, bool bRunNow, string strDealerCode) {
            this.SaveJobAsync(dsJob, strCampaignIdList, blnEnable, bRunNow, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void SaveJobAsync(System.Data.DataSet dsJob, string strCampaignIdList, bool blnEnable, bool bRunNow, string strDealerCode, object userState) {
            // Lazily creates the shared SaveJob callback.
            if ((this.SaveJobOperationCompleted == null)) {
                this.SaveJobOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveJobOperationCompleted);
            }
            // The array must keep the same five-value order as the blocking SaveJob, because it is
            // mapped to that method's parameters by position.
            this.InvokeAsync("SaveJob", new object[] {
                        dsJob,
                        strCampaignIdList,
                        blnEnable,
                        bRunNow,
                        strDealerCode}, this.SaveJobOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached when the asynchronous SaveJob finishes, fails or is cancelled.
        /// </summary>
        private void OnSaveJobOperationCompleted(object arg) {
            // No subscriber means the outcome of the save, including any failure, is never seen.
            if ((this.SaveJobCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion in SaveJobCompletedEventArgs and raises it with this client
                // as sender.
                this.SaveJobCompleted(this, new SaveJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignJobScheduleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignJobScheduleList(string strDealerCode) {
            // The array has a single element, and the dealer code is the only filter sent.
            object[] results = this.Invoke("CampaignJobScheduleList", new object[] {
                        strDealerCode});
            // The returned DataSet comes straight from element 0 of the reply.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Convenience form with no state object.
        /// </summary>
        public void CampaignJobScheduleListAsync(string strDealerCode) {
            this.CampaignJobScheduleListAsync(strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void CampaignJobScheduleListAsync(string strDealerCode, object userState) {
            // The CampaignJobScheduleList callback is created on first use.
            if ((this.CampaignJobScheduleListOperationCompleted == null)) {
                this.CampaignJobScheduleListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignJobScheduleListOperationCompleted);
            }
            // Sends the one-element array and returns without waiting.
            this.InvokeAsync("CampaignJobScheduleList", new object[] {
                        strDealerCode}, this.CampaignJobScheduleListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Posted back once the CampaignJobScheduleList reply is processed.
        /// </summary>
        private void OnCampaignJobScheduleListOperationCompleted(object arg) {
            if ((this.CampaignJobScheduleListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with Results, Error, Cancelled and UserState copied as
                // received.
                this.CampaignJobScheduleListCompleted(this, new CampaignJobScheduleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCampaignJobSchedule", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveCampaignJobSchedule(System.Data.DataSet dsSource, string strDealerCode) {
            // dsSource is serialized as a whole DataSet, so every table and row it holds is sent.
            object[] results = this.Invoke("SaveCampaignJobSchedule", new object[] {
                        dsSource,
                        strDealerCode});
            // The cast yields null for a null reply and throws for any non-DataSet value.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Forwards to the stateful overload with a null userState.
        /// </summary>
        public void SaveCampaignJobScheduleAsync(System.Data.DataSet dsSource, string strDealerCode) {
            this.SaveCampaignJobScheduleAsync(dsSource, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void SaveCampaignJobScheduleAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // Built once; later saves reuse the same callback.
            if ((this.SaveCampaignJobScheduleOperationCompleted == null)) {
                this.SaveCampaignJobScheduleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCampaignJobScheduleOperationCompleted);
            }
            // Same two-value order as the blocking SaveCampaignJobSchedule.
            this.InvokeAsync("SaveCampaignJobSchedule", new object[] {
                        dsSource,
                        strDealerCode}, this.SaveCampaignJobScheduleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles completion of an asynchronous schedule save.
        /// </summary>
        private void OnSaveCampaignJobScheduleOperationCompleted(object arg) {
            if ((this.SaveCampaignJobScheduleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A failed save still raises the event, with Error set.
                this.SaveCampaignJobScheduleCompleted(this, new SaveCampaignJobScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StartJobSchedule", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int StartJobSchedule(string strJobName, string strDealerCode) {
            // Like GetJobStatus, it takes a job name plus dealer code, but expects an integer
            // reply.
            object[] results = this.Invoke("StartJobSchedule", new object[] {
                        strJobName,
                        strDealerCode});
            // This unboxes element 0. A boxed int such as 1 returns 1, a null element throws
            // NullReferenceException, and any other boxed type throws InvalidCastException.
            return ((int)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Overload without state; it forwards with a null userState.
        /// </summary>
        public void StartJobScheduleAsync(string strJobName, string strDealerCode) {
            this.StartJobScheduleAsync(strJobName, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void StartJobScheduleAsync(string strJobName, string strDealerCode, object userState) {
            // First asynchronous start creates the callback, which is kept for later starts.
            if ((this.StartJobScheduleOperationCompleted == null)) {
                this.StartJobScheduleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStartJobScheduleOperationCompleted);
            }
            // Sends name and dealer code in the blocking method's order.
            this.InvokeAsync("StartJobSchedule", new object[] {
                        strJobName,
                        strDealerCode}, this.StartJobScheduleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called on the captured context when StartJobSchedule completes.
        /// </summary>
        private void OnStartJobScheduleOperationCompleted(object arg) {
            if ((this.StartJobScheduleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // StartJobScheduleCompletedEventArgs gets the raw Results array; the integer sits
                // in its first element.
                this.StartJobScheduleCompleted(this, new StartJobScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PreSalesPipelineSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PreSalesPipelineSearch(int intCampaignID, int intSearchMode, System.DateTime dtmStartDate, System.DateTime dtmEndDate, string strDealerCode) {
            // The two DateTime values are written as xsd:dateTime. Their Kind decides whether an
            // offset or Z is written, so Local, Utc and Unspecified values of the same clock time
            // reach the service differently.
            object[] results = this.Invoke("PreSalesPipelineSearch", new object[] {
                        intCampaignID,
                        intSearchMode,
                        dtmStartDate,
                        dtmEndDate,
                        strDealerCode});
            // The search result comes back as a DataSet, or null if the reply carries none.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Passes the five search values on with no state object.
        /// </summary>
        public void PreSalesPipelineSearchAsync(int intCampaignID, int intSearchMode, System.DateTime dtmStartDate, System.DateTime dtmEndDate, string strDealerCode) {
            this.PreSalesPipelineSearchAsync(intCampaignID, intSearchMode, dtmStartDate, dtmEndDate, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void PreSalesPipelineSearchAsync(int intCampaignID, int intSearchMode, System.DateTime dtmStartDate, System.DateTime dtmEndDate, string strDealerCode, object userState) {
            // Shared callback for asynchronous searches, created once.
            if ((this.PreSalesPipelineSearchOperationCompleted == null)) {
                this.PreSalesPipelineSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPreSalesPipelineSearchOperationCompleted);
            }
            // The order campaign, mode, start, end, dealer must match the blocking signature.
            this.InvokeAsync("PreSalesPipelineSearch", new object[] {
                        intCampaignID,
                        intSearchMode,
                        dtmStartDate,
                        dtmEndDate,
                        strDealerCode}, this.PreSalesPipelineSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the asynchronous search reply.
        /// </summary>
        private void OnPreSalesPipelineSearchOperationCompleted(object arg) {
            if ((this.PreSalesPipelineSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the four completion values into PreSalesPipelineSearchCompletedEventArgs.
                this.PreSalesPipelineSearchCompleted(this, new PreSalesPipelineSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PreSalesPipelineHeader", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PreSalesPipelineHeader(int intCampaignID, int intSearchMode, int LogedInEmployeeID, int NetworkID, string strDealerCode) {
            // With wrapped literal binding, the parameter names become the request's element
            // names. LogedInEmployeeID and NetworkID must keep these exact spellings, or the
            // service will not match them.
            object[] results = this.Invoke("PreSalesPipelineHeader", new object[] {
                        intCampaignID,
                        intSearchMode,
                        LogedInEmployeeID,
                        NetworkID,
                        strDealerCode});
            // Element 0 is cast to DataSet; other types throw.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Forwards the five header arguments with a null userState.
        /// </summary>
        public void PreSalesPipelineHeaderAsync(int intCampaignID, int intSearchMode, int LogedInEmployeeID, int NetworkID, string strDealerCode) {
            this.PreSalesPipelineHeaderAsync(intCampaignID, intSearchMode, LogedInEmployeeID, NetworkID, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void PreSalesPipelineHeaderAsync(int intCampaignID, int intSearchMode, int LogedInEmployeeID, int NetworkID, string strDealerCode, object userState) {
            // Lazily created header callback.
            if ((this.PreSalesPipelineHeaderOperationCompleted == null)) {
                this.PreSalesPipelineHeaderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPreSalesPipelineHeaderOperationCompleted);
            }
            // Values go in signature order, with the two IDs placed between the search mode and
            // the dealer code.
            this.InvokeAsync("PreSalesPipelineHeader", new object[] {
                        intCampaignID,
                        intSearchMode,
                        LogedInEmployeeID,
                        NetworkID,
                        strDealerCode}, this.PreSalesPipelineHeaderOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the header request completes.
        /// </summary>
        private void OnPreSalesPipelineHeaderOperationCompleted(object arg) {
            if ((this.PreSalesPipelineHeaderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event fires even on failure; Error carries the exception.
                this.PreSalesPipelineHeaderCompleted(this, new PreSalesPipelineHeaderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PreSalesPipelineBody", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PreSalesPipelineBody(int intCampaignID, int intSearchMode, System.DateTime dtmStartDate, System.DateTime dtmEndDate, int LogedInEmployeeID, int NetworkID, string strDealerCode) {
            // Combines the date range of the search with the employee and network IDs of the
            // header, seven values in this order.
            object[] results = this.Invoke("PreSalesPipelineBody", new object[] {
                        intCampaignID,
                        intSearchMode,
                        dtmStartDate,
                        dtmEndDate,
                        LogedInEmployeeID,
                        NetworkID,
                        strDealerCode});
            // Returns the body DataSet from element 0.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Seven-argument form without state.
        /// </summary>
        public void PreSalesPipelineBodyAsync(int intCampaignID, int intSearchMode, System.DateTime dtmStartDate, System.DateTime dtmEndDate, int LogedInEmployeeID, int NetworkID, string strDealerCode) {
            this.PreSalesPipelineBodyAsync(intCampaignID, intSearchMode, dtmStartDate, dtmEndDate, LogedInEmployeeID, NetworkID, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void PreSalesPipelineBodyAsync(int intCampaignID, int intSearchMode, System.DateTime dtmStartDate, System.DateTime dtmEndDate, int LogedInEmployeeID, int NetworkID, string strDealerCode, object userState) {
            // Created once and reused by later body requests.
            if ((this.PreSalesPipelineBodyOperationCompleted == null)) {
                this.PreSalesPipelineBodyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPreSalesPipelineBodyOperationCompleted);
            }
            // The array order mirrors the blocking PreSalesPipelineBody exactly.
            this.InvokeAsync("PreSalesPipelineBody", new object[] {
                        intCampaignID,
                        intSearchMode,
                        dtmStartDate,
                        dtmEndDate,
                        LogedInEmployeeID,
                        NetworkID,
                        strDealerCode}, this.PreSalesPipelineBodyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the body request.
        /// </summary>
        private void OnPreSalesPipelineBodyOperationCompleted(object arg) {
            if ((this.PreSalesPipelineBodyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises PreSalesPipelineBodyCompleted only when a handler is attached.
                this.PreSalesPipelineBodyCompleted(this, new PreSalesPipelineBodyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PreSalePipelineDetailsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PreSalePipelineDetailsList(int CampaingID, string DateFrom, string DateTo, int RowType, int OwnerID, string ProspectStatusID, string strDealerCode) {
            // DateFrom and DateTo are strings here, not DateTime, so the service receives whatever
            // text the caller formats. CampaingID and ProspectStatusID also act as wire element
            // names as spelled.
            object[] results = this.Invoke("PreSalePipelineDetailsList", new object[] {
                        CampaingID,
                        DateFrom,
                        DateTo,
                        RowType,
                        OwnerID,
                        ProspectStatusID,
                        strDealerCode});
            // A null reply yields null; a non-DataSet value throws InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Forwards the seven detail arguments and a null userState.
        /// </summary>
        public void PreSalePipelineDetailsListAsync(int CampaingID, string DateFrom, string DateTo, int RowType, int OwnerID, string ProspectStatusID, string strDealerCode) {
            this.PreSalePipelineDetailsListAsync(CampaingID, DateFrom, DateTo, RowType, OwnerID, ProspectStatusID, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void PreSalePipelineDetailsListAsync(int CampaingID, string DateFrom, string DateTo, int RowType, int OwnerID, string ProspectStatusID, string strDealerCode, object userState) {
            // First asynchronous details request builds the callback.
            if ((this.PreSalePipelineDetailsListOperationCompleted == null)) {
                this.PreSalePipelineDetailsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPreSalePipelineDetailsListOperationCompleted);
            }
            // Keeps the same positional order as the blocking details call.
            this.InvokeAsync("PreSalePipelineDetailsList", new object[] {
                        CampaingID,
                        DateFrom,
                        DateTo,
                        RowType,
                        OwnerID,
                        ProspectStatusID,
                        strDealerCode}, this.PreSalePipelineDetailsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the details-list reply.
        /// </summary>
        private void OnPreSalePipelineDetailsListOperationCompleted(object arg) {
            if ((this.PreSalePipelineDetailsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion in PreSalePipelineDetailsListCompletedEventArgs.
                this.PreSalePipelineDetailsListCompleted(this, new PreSalePipelineDetailsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PreSalePipelineSaleOrderDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PreSalePipelineSaleOrderDetailList(int iCampaingID, string DateFrom, string DateTo, int iSaleOrderStatusID, int iSaleOrderTypeID, int iEmployeeID, int iGroupID, string strDealerCode) {
            // Eight values, with dates again sent as caller-formatted strings. The i-prefixed
            // names are the element names the request uses.
            object[] results = this.Invoke("PreSalePipelineSaleOrderDetailList", new object[] {
                        iCampaingID,
                        DateFrom,
                        DateTo,
                        iSaleOrderStatusID,
                        iSaleOrderTypeID,
                        iEmployeeID,
                        iGroupID,
                        strDealerCode});
            // Returns the sale-order detail DataSet from element 0.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Overload without state, passing all eight arguments on.
        /// </summary>
        public void PreSalePipelineSaleOrderDetailListAsync(int iCampaingID, string DateFrom, string DateTo, int iSaleOrderStatusID, int iSaleOrderTypeID, int iEmployeeID, int iGroupID, string strDealerCode) {
            this.PreSalePipelineSaleOrderDetailListAsync(iCampaingID, DateFrom, DateTo, iSaleOrderStatusID, iSaleOrderTypeID, iEmployeeID, iGroupID, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void PreSalePipelineSaleOrderDetailListAsync(int iCampaingID, string DateFrom, string DateTo, int iSaleOrderStatusID, int iSaleOrderTypeID, int iEmployeeID, int iGroupID, string strDealerCode, object userState) {
            // Callback created on first use only.
            if ((this.PreSalePipelineSaleOrderDetailListOperationCompleted == null)) {
                this.PreSalePipelineSaleOrderDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPreSalePipelineSaleOrderDetailListOperationCompleted);
            }
            // The eight values must stay in signature order, because Invoke maps them to
            // parameters by position.
            this.InvokeAsync("PreSalePipelineSaleOrderDetailList", new object[] {
                        iCampaingID,
                        DateFrom,
                        DateTo,
                        iSaleOrderStatusID,
                        iSaleOrderTypeID,
                        iEmployeeID,
                        iGroupID,
                        strDealerCode}, this.PreSalePipelineSaleOrderDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached when the sale-order detail request ends.
        /// </summary>
        private void OnPreSalePipelineSaleOrderDetailListOperationCompleted(object arg) {
            if ((this.PreSalePipelineSaleOrderDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers should check Error and Cancelled before reading the result.
                this.PreSalePipelineSaleOrderDetailListCompleted(this, new PreSalePipelineSaleOrderDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/OutboundCallList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet OutboundCallList(System.DateTime dtCallStartDate, System.DateTime dtCallEndDate, string strDealerCode) {
            // The call range is given as two DateTime values, so their Kind affects how they are
            // written, as in the pipeline search.
            object[] results = this.Invoke("OutboundCallList", new object[] {
                        dtCallStartDate,
                        dtCallEndDate,
                        strDealerCode});
            // The call list comes back as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void OutboundCallListAsync(System.DateTime dtCallStartDate, System.DateTime dtCallEndDate, string strDealerCode) {
            this.OutboundCallListAsync(dtCallStartDate, dtCallEndDate, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void OutboundCallListAsync(System.DateTime dtCallStartDate, System.DateTime dtCallEndDate, string strDealerCode, object userState) {
            // Lazily creates the outbound call list callback.
            if ((this.OutboundCallListOperationCompleted == null)) {
                this.OutboundCallListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnOutboundCallListOperationCompleted);
            }
            // Sends start, end and dealer code in that order.
            this.InvokeAsync("OutboundCallList", new object[] {
                        dtCallStartDate,
                        dtCallEndDate,
                        strDealerCode}, this.OutboundCallListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the outbound call list.
        /// </summary>
        private void OnOutboundCallListOperationCompleted(object arg) {
            if ((this.OutboundCallListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies Results, Error, Cancelled and UserState into the typed args.
                this.OutboundCallListCompleted(this, new OutboundCallListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadImportFieldList(int intLeadImportFieldID, string strDealerCode) {
            // Sends one field ID plus the dealer code.
            object[] results = this.Invoke("LeadImportFieldList", new object[] {
                        intLeadImportFieldID,
                        strDealerCode});
            // Element 0 is returned as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Short overload; the userState is null.
        /// </summary>
        public void LeadImportFieldListAsync(int intLeadImportFieldID, string strDealerCode) {
            this.LeadImportFieldListAsync(intLeadImportFieldID, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
        
        /// <remarks/>
        public void LeadImportFieldListAsync(int intLeadImportFieldID, string strDealerCode, object userState) {
            // Created once per client for field-list requests.
            if ((this.LeadImportFieldListOperationCompleted == null)) {
                this.LeadImportFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLeadImportFieldListOperationCompleted);
            }
            // Two-value array, in the blocking method's order.
            this.InvokeAsync("LeadImportFieldList", new object[] {
                        intLeadImportFieldID,
                        strDealerCode}, this.LeadImportFieldListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the field-list reply.
        /// </summary>
        private void OnLeadImportFieldListOperationCompleted(object arg) {
            if ((this.LeadImportFieldListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises LeadImportFieldListCompleted with the wrapped result.
                this.LeadImportFieldListCompleted(this, new LeadImportFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportFieldListLeadImport_DuplicateValidationRuleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadImportFieldListLeadImport_DuplicateValidationRuleList(int intLeadImportFieldID, int intDuplicateValidationRuleID, int intLeadImportDuplicateValidationRuleFieldID, string strDealerCode) {
            // The three IDs and the dealer code are mapped by position to this method's
            // parameters. The long method name must match the operation name the service exposes,
            // as given in the attribute above.
            object[] results = this.Invoke("LeadImportFieldListLeadImport_DuplicateValidationRuleList", new object[] {
                        intLeadImportFieldID,
                        intDuplicateValidationRuleID,
                        intLeadImportDuplicateValidationRuleFieldID,
                        strDealerCode});
            // A null reply gives null; other non-DataSet values throw.
            return ((System.Data.DataSet)(results[0]));
        }
    #pragma warning disable 169, 693, 1591
        /// <summary>
        /// Only this state-less async form appears next to the blocking call.
        /// </summary>
        public void LeadImportFieldListLeadImport_DuplicateValidationRuleListAsync(int intLeadImportFieldID, int intDuplicateValidationRuleID, int intLeadImportDuplicateValidationRuleFieldID, string strDealerCode) {
            // Delegates to a five-argument overload, passing null as the final userState argument.
            this.LeadImportFieldListLeadImport_DuplicateValidationRuleListAsync(intLeadImportFieldID, intDuplicateValidationRuleID, intLeadImportDuplicateValidationRuleFieldID, strDealerCode, null);
        }
    #pragma warning restore 169, 693, 1591
    }
}
