/*
 * Client-side SOAP calls to the wsMain service for activity types, tasks, stock-take requests and
 * notifications, contract renewal reports, credit categories, site-level product stock and
 * supplier order statuses. Each synchronous method puts its arguments into an object array in
 * parameter order, passes it to Invoke under an operation name, and casts element 0 of the reply
 * to its return type. Each async pair calls one overload, which creates and caches a
 * SendOrPostCallback field on first use and then calls InvokeAsync. When the call finishes, that
 * callback wraps the base InvokeCompletedEventArgs in a typed args object and raises the matching
 * Completed event if a handler is attached. The overloaded TaskList and TaskUpdate methods are
 * told apart by their MessageName, so each string passed to Invoke must match it.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ActivityTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ActivityTypeList(int iActivityTypeID, string strDealerCode) {
            // Invoke looks up the SOAP mapping by this name, which is the method's own name
            // because no MessageName is set. Arguments map to request elements by position, so the
            // array must list them in signature order.
            object[] results = this.Invoke("ActivityTypeList", new object[] {
                        iActivityTypeID,
                        strDealerCode});
            // Element 0 holds the deserialized return element. A SOAP fault is thrown by Invoke as
            // a SoapException before this line is reached. The cast throws InvalidCastException if
            // the element is not a DataSet, and a null reply passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ActivityTypeListAsync(int iActivityTypeID, string strDealerCode) {
            // The handler sees a null UserState for calls made through this overload, so several
            // outstanding ActivityTypeList requests cannot be told apart by state.
            this.ActivityTypeListAsync(iActivityTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ActivityTypeListAsync(int iActivityTypeID, string strDealerCode, object userState) {
            // The delegate is built once and kept in the field, so later calls reuse the same
            // callback instead of allocating a new one.
            if ((this.ActivityTypeListOperationCompleted == null)) {
                this.ActivityTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnActivityTypeListOperationCompleted);
            }
            // InvokeAsync returns at once. The cached callback is posted through the
            // synchronization context captured here, so a call started on a UI thread gets its
            // completion back on that thread.
            this.InvokeAsync("ActivityTypeList", new object[] {
                        iActivityTypeID,
                        strDealerCode}, this.ActivityTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the framework's untyped completion into the ActivityTypeListCompleted event. With
        /// no handler attached, the returned DataSet and any Error are dropped.
        /// </summary>
        private void OnActivityTypeListOperationCompleted(object arg) {
            if ((this.ActivityTypeListCompleted != null)) {
                // The framework hands this callback an InvokeCompletedEventArgs as its argument,
                // which is what makes the cast hold.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState pass unchanged into the typed args, and
                // the handler receives this proxy as sender.
                this.ActivityTypeListCompleted(this, new ActivityTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaskList01", RequestElementName="TaskList01", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TaskList01Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TaskList01Result")]
        public System.Data.DataSet TaskList(int AudienceID, int Status, string strDealerCode) {
            // The request element on the wire is TaskList01, but Invoke takes the message name.
            // This overload has no MessageName, so TaskList reaches it, while the date-range
            // overload is reached as TaskList1.
            object[] results = this.Invoke("TaskList", new object[] {
                        AudienceID,
                        Status,
                        strDealerCode});
            // Element 0 is the TaskList01Result element read back as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TaskListAsync(int AudienceID, int Status, string strDealerCode) {
            // Forwards with a null userState, so handlers cannot tell concurrent TaskList calls
            // apart.
            this.TaskListAsync(AudienceID, Status, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TaskListAsync(int AudienceID, int Status, string strDealerCode, object userState) {
            // The callback is created lazily and shared by every later TaskListAsync call on this
            // instance.
            if ((this.TaskListOperationCompleted == null)) {
                this.TaskListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTaskListOperationCompleted);
            }
            // The name here must be TaskList, not TaskList01, because the lookup uses the message
            // name and not the request element name in the attribute.
            this.InvokeAsync("TaskList", new object[] {
                        AudienceID,
                        Status,
                        strDealerCode}, this.TaskListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TaskListCompleted with the wrapped result. Nothing happens if no handler is
        /// subscribed.
        /// </summary>
        private void OnTaskListOperationCompleted(object arg) {
            if ((this.TaskListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TaskListCompleted(this, new TaskListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaskList02", RequestElementName="TaskList02", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TaskList02Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TaskList02Result")]
        [System.Web.Services.WebMethodAttribute(MessageName="TaskList1")]
        public System.Data.DataSet TaskList(int AudienceID, int Status, System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode) {
            // MessageName TaskList1 is what lets Invoke choose this five-argument overload over
            // the three-argument one. This string and that MessageName must change together, or
            // the call resolves to the wrong mapping or fails.
            object[] results = this.Invoke("TaskList1", new object[] {
                        AudienceID,
                        Status,
                        DateFrom,
                        DateTo,
                        strDealerCode});
            // The reply element is TaskList02Result, read back as a DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TaskList1Async(int AudienceID, int Status, System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode) {
            // Forwards with null state. The public async name is TaskList1Async because an
            // overloaded TaskListAsync would clash with the three-argument pair.
            this.TaskList1Async(AudienceID, Status, DateFrom, DateTo, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TaskList1Async(int AudienceID, int Status, System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode, object userState) {
            // This callback field is separate from the TaskList one, so the two overloads report
            // through separate events.
            if ((this.TaskList1OperationCompleted == null)) {
                this.TaskList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTaskList1OperationCompleted);
            }
            // DateFrom and DateTo are written as XML dateTime values, and their Kind decides
            // whether an offset or Z suffix is written. Local and UTC values of the same clock
            // time therefore reach the service differently.
            this.InvokeAsync("TaskList1", new object[] {
                        AudienceID,
                        Status,
                        DateFrom,
                        DateTo,
                        strDealerCode}, this.TaskList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TaskList1Completed, not TaskListCompleted, so handlers must subscribe to the
        /// event that matches the overload they called.
        /// </summary>
        private void OnTaskList1OperationCompleted(object arg) {
            if ((this.TaskList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TaskList1Completed(this, new TaskList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaskUpdate01", RequestElementName="TaskUpdate01", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TaskUpdate01Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TaskUpdate01Result")]
        public int TaskUpdate(int Status, int TaskID, string strDealerCode) {
            // Status comes before TaskID in both the signature and the array. Both are int, so a
            // call with the two swapped still compiles: TaskUpdate(12, 5, code) sends 12 as Status
            // and 5 as TaskID.
            object[] results = this.Invoke("TaskUpdate", new object[] {
                        Status,
                        TaskID,
                        strDealerCode});
            // Unboxing to int throws NullReferenceException if the reply held null, and
            // InvalidCastException if the element read back as another type. No default value is
            // substituted.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void TaskUpdateAsync(int Status, int TaskID, string strDealerCode) {
            // Passes null state to the full overload.
            this.TaskUpdateAsync(Status, TaskID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TaskUpdateAsync(int Status, int TaskID, string strDealerCode, object userState) {
            // The callback field is filled on the first asynchronous update and reused afterwards.
            if ((this.TaskUpdateOperationCompleted == null)) {
                this.TaskUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTaskUpdateOperationCompleted);
            }
            // TaskUpdate is the name of this overload's mapping because it has no MessageName. The
            // three-int and DateTime variants use TaskUpdate1 and TaskUpdate2.
            this.InvokeAsync("TaskUpdate", new object[] {
                        Status,
                        TaskID,
                        strDealerCode}, this.TaskUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TaskUpdateCompleted. The int result stays inside the boxed Results array until
        /// the typed args read it.
        /// </summary>
        private void OnTaskUpdateOperationCompleted(object arg) {
            if ((this.TaskUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TaskUpdateCompleted(this, new TaskUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaskUpdate02", RequestElementName="TaskUpdate02", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TaskUpdate02Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TaskUpdate02Result")]
        [System.Web.Services.WebMethodAttribute(MessageName="TaskUpdate1")]
        public int TaskUpdate(int Status, int TaskID, int CallID, int AssignedEmployeeID, string strDealerCode) {
            // MessageName TaskUpdate1 selects this overload. CallID and AssignedEmployeeID sit
            // between TaskID and the dealer code, so four int values go in a fixed order that the
            // compiler cannot check.
            object[] results = this.Invoke("TaskUpdate1", new object[] {
                        Status,
                        TaskID,
                        CallID,
                        AssignedEmployeeID,
                        strDealerCode});
            // The int result is unboxed from element 0, with the same null and type failures as
            // the three-argument overload.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void TaskUpdate1Async(int Status, int TaskID, int CallID, int AssignedEmployeeID, string strDealerCode) {
            // Forwards with null state. This async name carries the 1 suffix so that it does not
            // clash with the three-argument TaskUpdateAsync.
            this.TaskUpdate1Async(Status, TaskID, CallID, AssignedEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TaskUpdate1Async(int Status, int TaskID, int CallID, int AssignedEmployeeID, string strDealerCode, object userState) {
            // The cached callback is separate from TaskUpdateOperationCompleted, so each
            // overload's completion routes to its own event.
            if ((this.TaskUpdate1OperationCompleted == null)) {
                this.TaskUpdate1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTaskUpdate1OperationCompleted);
            }
            // The four ints go in the same order as in the synchronous call. A change in one array
            // must be repeated here.
            this.InvokeAsync("TaskUpdate1", new object[] {
                        Status,
                        TaskID,
                        CallID,
                        AssignedEmployeeID,
                        strDealerCode}, this.TaskUpdate1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TaskUpdate1Completed with the wrapped result, or discards the completion when no
        /// handler is attached.
        /// </summary>
        private void OnTaskUpdate1OperationCompleted(object arg) {
            if ((this.TaskUpdate1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TaskUpdate1Completed(this, new TaskUpdate1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaskUpdate03", RequestElementName="TaskUpdate03", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="TaskUpdate03Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("TaskUpdate03Result")]
        [System.Web.Services.WebMethodAttribute(MessageName="TaskUpdate2")]
        public int TaskUpdate(int Status, int TaskID, System.DateTime RemindLater, string strDealerCode) {
            // In C#, a DateTime argument in the third position selects this overload. On the wire,
            // the string TaskUpdate2 selects the mapping that matches MessageName TaskUpdate2.
            object[] results = this.Invoke("TaskUpdate2", new object[] {
                        Status,
                        TaskID,
                        RemindLater,
                        strDealerCode});
            // The reply is TaskUpdate03Result, unboxed to int.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void TaskUpdate2Async(int Status, int TaskID, System.DateTime RemindLater, string strDealerCode) {
            // Forwards with null state.
            this.TaskUpdate2Async(Status, TaskID, RemindLater, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TaskUpdate2Async(int Status, int TaskID, System.DateTime RemindLater, string strDealerCode, object userState) {
            // The callback is created on first use and reused.
            if ((this.TaskUpdate2OperationCompleted == null)) {
                this.TaskUpdate2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnTaskUpdate2OperationCompleted);
            }
            // RemindLater is written as an XML dateTime, so its Kind affects whether an offset is
            // sent.
            this.InvokeAsync("TaskUpdate2", new object[] {
                        Status,
                        TaskID,
                        RemindLater,
                        strDealerCode}, this.TaskUpdate2OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TaskUpdate2Completed for this overload only.
        /// </summary>
        private void OnTaskUpdate2OperationCompleted(object arg) {
            if ((this.TaskUpdate2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TaskUpdate2Completed(this, new TaskUpdate2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeRequestJobList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeRequestJobList(int JobID, string strDealerCode) {
            // JobID and the dealer code are the only inputs, sent in that order.
            object[] results = this.Invoke("StockTakeRequestJobList", new object[] {
                        JobID,
                        strDealerCode});
            // The cast to DataSet fails with InvalidCastException if the reply element has another
            // type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockTakeRequestJobListAsync(int JobID, string strDealerCode) {
            // Forwards with null state to the overload that does the work.
            this.StockTakeRequestJobListAsync(JobID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockTakeRequestJobListAsync(int JobID, string strDealerCode, object userState) {
            // The delegate is built once per proxy instance and reused by later calls.
            if ((this.StockTakeRequestJobListOperationCompleted == null)) {
                this.StockTakeRequestJobListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeRequestJobListOperationCompleted);
            }
            // The same two values are passed in the same order as the synchronous call.
            this.InvokeAsync("StockTakeRequestJobList", new object[] {
                        JobID,
                        strDealerCode}, this.StockTakeRequestJobListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises StockTakeRequestJobListCompleted, or drops the result when nobody listens.
        /// </summary>
        private void OnStockTakeRequestJobListOperationCompleted(object arg) {
            if ((this.StockTakeRequestJobListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTakeRequestJobListCompleted(this, new StockTakeRequestJobListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeNotifications", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeNotifications(int userId, int siteId, string strDealerCode) {
            // userId and siteId are both int and sit next to each other, so swapping them compiles
            // but sends each under the other's element name.
            object[] results = this.Invoke("StockTakeNotifications", new object[] {
                        userId,
                        siteId,
                        strDealerCode});
            // Element 0 is returned as the notifications DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockTakeNotificationsAsync(int userId, int siteId, string strDealerCode) {
            // Forwards with null state.
            this.StockTakeNotificationsAsync(userId, siteId, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockTakeNotificationsAsync(int userId, int siteId, string strDealerCode, object userState) {
            // The callback field is filled lazily.
            if ((this.StockTakeNotificationsOperationCompleted == null)) {
                this.StockTakeNotificationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeNotificationsOperationCompleted);
            }
            // The order matches the synchronous call: user, site, dealer code.
            this.InvokeAsync("StockTakeNotifications", new object[] {
                        userId,
                        siteId,
                        strDealerCode}, this.StockTakeNotificationsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises StockTakeNotificationsCompleted with the wrapped Results, Error, Cancelled and
        /// UserState.
        /// </summary>
        private void OnStockTakeNotificationsOperationCompleted(object arg) {
            if ((this.StockTakeNotificationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTakeNotificationsCompleted(this, new StockTakeNotificationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeRequestList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeRequestList(int StockTakeRequestID, string strDealerCode) {
            // StockTakeRequestID is the only filter sent with the dealer code.
            object[] results = this.Invoke("StockTakeRequestList", new object[] {
                        StockTakeRequestID,
                        strDealerCode});
            // The reply DataSet is cast from element 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockTakeRequestListAsync(int StockTakeRequestID, string strDealerCode) {
            // Forwards with null state.
            this.StockTakeRequestListAsync(StockTakeRequestID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockTakeRequestListAsync(int StockTakeRequestID, string strDealerCode, object userState) {
            // Created once and reused for every StockTakeRequestListAsync call.
            if ((this.StockTakeRequestListOperationCompleted == null)) {
                this.StockTakeRequestListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeRequestListOperationCompleted);
            }
            // The arguments match the synchronous call in order.
            this.InvokeAsync("StockTakeRequestList", new object[] {
                        StockTakeRequestID,
                        strDealerCode}, this.StockTakeRequestListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises StockTakeRequestListCompleted, or discards the result without a handler.
        /// </summary>
        private void OnStockTakeRequestListOperationCompleted(object arg) {
            if ((this.StockTakeRequestListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTakeRequestListCompleted(this, new StockTakeRequestListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockTakeRequestSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockTakeRequestSave(System.Data.DataSet dsChanges, System.Data.DataSet dsJob, string strDealerCode) {
            // Both DataSets are serialized into the request with their schema, and the dealer code
            // follows. The order of dsChanges before dsJob matters because the two share a type
            // and a swap would compile.
            object[] results = this.Invoke("StockTakeRequestSave", new object[] {
                        dsChanges,
                        dsJob,
                        strDealerCode});
            // The DataSet returned here is a new object built from the reply. It is not dsChanges
            // or dsJob updated in place.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StockTakeRequestSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsJob, string strDealerCode) {
            // Forwards with null state. The caller's DataSet references are handed on to the full
            // overload.
            this.StockTakeRequestSaveAsync(dsChanges, dsJob, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StockTakeRequestSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsJob, string strDealerCode, object userState) {
            // The callback field is created on first use.
            if ((this.StockTakeRequestSaveOperationCompleted == null)) {
                this.StockTakeRequestSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStockTakeRequestSaveOperationCompleted);
            }
            // The two DataSets and the dealer code are passed in the same order as the synchronous
            // save.
            this.InvokeAsync("StockTakeRequestSave", new object[] {
                        dsChanges,
                        dsJob,
                        strDealerCode}, this.StockTakeRequestSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises StockTakeRequestSaveCompleted. The saved DataSet reaches the handler only through
        /// the wrapped Results.
        /// </summary>
        private void OnStockTakeRequestSaveOperationCompleted(object arg) {
            if ((this.StockTakeRequestSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StockTakeRequestSaveCompleted(this, new StockTakeRequestSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContractRenewalProgressReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContractRenewalProgressReport(int iNetworkID, int iChannelID, bool bBasedOnContractEndDate, int iDays, System.DateTime DateFrom, System.DateTime DateTo, bool bIncludeDealerConnection, bool bOnlyRenewalPending, bool bDetail, string strDealerCode) {
            // The request has ten arguments: two ints, a bool, an int, two dates, three bools and
            // the dealer code. Adding a parameter means editing the signature and this array, plus
            // both async overloads and their array, all in the same order.
            object[] results = this.Invoke("ContractRenewalProgressReport", new object[] {
                        iNetworkID,
                        iChannelID,
                        bBasedOnContractEndDate,
                        iDays,
                        DateFrom,
                        DateTo,
                        bIncludeDealerConnection,
                        bOnlyRenewalPending,
                        bDetail,
                        strDealerCode});
            // The report is returned as the DataSet at element 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ContractRenewalProgressReportAsync(int iNetworkID, int iChannelID, bool bBasedOnContractEndDate, int iDays, System.DateTime DateFrom, System.DateTime DateTo, bool bIncludeDealerConnection, bool bOnlyRenewalPending, bool bDetail, string strDealerCode) {
            // Forwards all ten values plus a null state. Nothing is defaulted here.
            this.ContractRenewalProgressReportAsync(iNetworkID, iChannelID, bBasedOnContractEndDate, iDays, DateFrom, DateTo, bIncludeDealerConnection, bOnlyRenewalPending, bDetail, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ContractRenewalProgressReportAsync(int iNetworkID, int iChannelID, bool bBasedOnContractEndDate, int iDays, System.DateTime DateFrom, System.DateTime DateTo, bool bIncludeDealerConnection, bool bOnlyRenewalPending, bool bDetail, string strDealerCode, object userState) {
            // The callback is cached after the first asynchronous report request.
            if ((this.ContractRenewalProgressReportOperationCompleted == null)) {
                this.ContractRenewalProgressReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContractRenewalProgressReportOperationCompleted);
            }
            // The order must match the synchronous call exactly, since the three adjacent bools
            // can be shuffled without a compile error.
            this.InvokeAsync("ContractRenewalProgressReport", new object[] {
                        iNetworkID,
                        iChannelID,
                        bBasedOnContractEndDate,
                        iDays,
                        DateFrom,
                        DateTo,
                        bIncludeDealerConnection,
                        bOnlyRenewalPending,
                        bDetail,
                        strDealerCode}, this.ContractRenewalProgressReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ContractRenewalProgressReportCompleted with the wrapped result, or drops it with
        /// no handler attached.
        /// </summary>
        private void OnContractRenewalProgressReportOperationCompleted(object arg) {
            if ((this.ContractRenewalProgressReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ContractRenewalProgressReportCompleted(this, new ContractRenewalProgressReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreditCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CreditCategoryList(int intCreditCategoryID, string strDealerCode) {
            // intCreditCategoryID is sent with the dealer code, in that order.
            object[] results = this.Invoke("CreditCategoryList", new object[] {
                        intCreditCategoryID,
                        strDealerCode});
            // Element 0 is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CreditCategoryListAsync(int intCreditCategoryID, string strDealerCode) {
            // Forwards with null state.
            this.CreditCategoryListAsync(intCreditCategoryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CreditCategoryListAsync(int intCreditCategoryID, string strDealerCode, object userState) {
            // The delegate is created once and kept for later calls.
            if ((this.CreditCategoryListOperationCompleted == null)) {
                this.CreditCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCreditCategoryListOperationCompleted);
            }
            // The same two arguments as the synchronous call, in the same order.
            this.InvokeAsync("CreditCategoryList", new object[] {
                        intCreditCategoryID,
                        strDealerCode}, this.CreditCategoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CreditCategoryListCompleted with the typed args.
        /// </summary>
        private void OnCreditCategoryListOperationCompleted(object arg) {
            if ((this.CreditCategoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CreditCategoryListCompleted(this, new CreditCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSiteLevelStockSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSiteLevelStockSearch(string strProductName, int intProductDepartmentID, int intProductCategoryID, int intSiteID, string strDealerCode) {
            // The name string goes first, then the department, category and site ints. Reordering
            // the array without the signature sends each int under the wrong element name.
            object[] results = this.Invoke("ProductSiteLevelStockSearch", new object[] {
                        strProductName,
                        intProductDepartmentID,
                        intProductCategoryID,
                        intSiteID,
                        strDealerCode});
            // The search result is returned as the DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSiteLevelStockSearchAsync(string strProductName, int intProductDepartmentID, int intProductCategoryID, int intSiteID, string strDealerCode) {
            // Forwards with null state.
            this.ProductSiteLevelStockSearchAsync(strProductName, intProductDepartmentID, intProductCategoryID, intSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSiteLevelStockSearchAsync(string strProductName, int intProductDepartmentID, int intProductCategoryID, int intSiteID, string strDealerCode, object userState) {
            // The callback is created lazily and reused.
            if ((this.ProductSiteLevelStockSearchOperationCompleted == null)) {
                this.ProductSiteLevelStockSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSiteLevelStockSearchOperationCompleted);
            }
            // The argument order matches the synchronous search.
            this.InvokeAsync("ProductSiteLevelStockSearch", new object[] {
                        strProductName,
                        intProductDepartmentID,
                        intProductCategoryID,
                        intSiteID,
                        strDealerCode}, this.ProductSiteLevelStockSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSiteLevelStockSearchCompleted, or drops the result without a handler.
        /// </summary>
        private void OnProductSiteLevelStockSearchOperationCompleted(object arg) {
            if ((this.ProductSiteLevelStockSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSiteLevelStockSearchCompleted(this, new ProductSiteLevelStockSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSiteLevelStockUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSiteLevelStockUpdate(System.Data.DataSet dsSource, string strDealerCode) {
            // dsSource is serialized as XML with its schema and sent ahead of the dealer code.
            object[] results = this.Invoke("ProductSiteLevelStockUpdate", new object[] {
                        dsSource,
                        strDealerCode});
            // The returned DataSet is a fresh object read from the reply, separate from dsSource.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSiteLevelStockUpdateAsync(System.Data.DataSet dsSource, string strDealerCode) {
            // Forwards with null state.
            this.ProductSiteLevelStockUpdateAsync(dsSource, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProductSiteLevelStockUpdateAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // The callback field is filled on first use.
            if ((this.ProductSiteLevelStockUpdateOperationCompleted == null)) {
                this.ProductSiteLevelStockUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSiteLevelStockUpdateOperationCompleted);
            }
            // dsSource and the dealer code are passed in the same order as the synchronous update.
            this.InvokeAsync("ProductSiteLevelStockUpdate", new object[] {
                        dsSource,
                        strDealerCode}, this.ProductSiteLevelStockUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductSiteLevelStockUpdateCompleted with the wrapped reply.
        /// </summary>
        private void OnProductSiteLevelStockUpdateOperationCompleted(object arg) {
            if ((this.ProductSiteLevelStockUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSiteLevelStockUpdateCompleted(this, new ProductSiteLevelStockUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FulfillmentSupplierOrderStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FulfillmentSupplierOrderStatusList(string strDealerCode) {
            // Only the dealer code is sent, but it still goes in a one-element array because
            // Invoke takes an object array.
            object[] results = this.Invoke("FulfillmentSupplierOrderStatusList", new object[] {
                        strDealerCode});
            // The status list is read from element 0 and cast to DataSet. A reply of another type
            // throws InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
