/*
 * Client-side proxy for a SOAP web service that builds and saves prospect query configurations,
 * reads query, filter, lookup and status lists, runs prospect queries, and reads or saves campaign
 * prospect lists. Most operations come as a trio: a blocking method passes its arguments in
 * declared order to Invoke and casts the first result element, and two Async overloads send the
 * same argument array through InvokeAsync with a callback field created on first use. When a call
 * finishes, that callback wraps the base class's completion data in an operation-specific
 * event-args object and raises the matching Completed event, but only if a handler is attached.
 * Every operation sends a dealer code string as its last service argument.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts the SaveBuiltQueryConfiguration operation without blocking, sending the data set
        /// and dealer code in that order. The outcome, including a server error or a cancellation,
        /// is delivered through SaveBuiltQueryConfigurationCompleted rather than returned from this
        /// call.
        /// </summary>
        public void SaveBuiltQueryConfigurationAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // The callback delegate is built once, on the first asynchronous call, and the same
            // instance is reused by every later call. It must target the matching On...Completed
            // method, or results would be raised on the wrong event.
            if ((this.SaveBuiltQueryConfigurationOperationCompleted == null)) {
                this.SaveBuiltQueryConfigurationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveBuiltQueryConfigurationOperationCompleted);
            }
            // The operation name string is matched against a service method this class declares,
            // and the array is serialized by position against that method's parameters. Reordering
            // or dropping an element therefore sends values under the wrong element names.
            // userState comes back in the event args, so callers with several calls in flight can
            // tell them apart.
            this.InvokeAsync("SaveBuiltQueryConfiguration", new object[] {
                        dsSource,
                        strDealerCode}, this.SaveBuiltQueryConfigurationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs through the callback given to InvokeAsync once the call ends. The handler is
        /// checked at completion time, not at start. If none is attached then, the result and any
        /// error are dropped without notice.
        /// </summary>
        private void OnSaveBuiltQueryConfigurationOperationCompleted(object arg) {
            if ((this.SaveBuiltQueryConfigurationCompleted != null)) {
                // The base class hands over its completion data as a plain object. It is cast back
                // here so Results, Error, Cancelled and UserState can be forwarded.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is passed through unread, so an event is still raised when Error is set
                // or the call was cancelled. Handlers should check Error before touching the
                // returned value.
                this.SaveBuiltQueryConfigurationCompleted(this, new SaveBuiltQueryConfigurationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal and wrapped: the request body is one element named after the operation,
        /// with each parameter as a child element named exactly like the C# parameter. Renaming a
        /// parameter here changes the XML the service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BaseQueryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BaseQueryList(int intQueryTypeId, int intBaseQueryId, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. A SOAP fault from the
            // service is thrown as an exception here. Otherwise the returned array holds the
            // return value at index 0, followed by any ref or out values.
            object[] results = this.Invoke("BaseQueryList", new object[] {
                        intQueryTypeId,
                        intBaseQueryId,
                        strDealerCode});
            // This operation has no ref or out parameters, so only index 0 is read and cast to the
            // declared return type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that passes null as userState. It suits a single outstanding call,
        /// but handlers then cannot use UserState to tell overlapping calls apart.
        /// </summary>
        public void BaseQueryListAsync(int intQueryTypeId, int intBaseQueryId, string strDealerCode) {
            this.BaseQueryListAsync(intQueryTypeId, intBaseQueryId, strDealerCode, null);
        }
        
        /// <summary>
        /// Sends the same three values as BaseQueryList, in the same order, but returns at once.
        /// The DataSet later reaches BaseQueryListCompleted through its event args.
        /// </summary>
        public void BaseQueryListAsync(int intQueryTypeId, int intBaseQueryId, string strDealerCode, object userState) {
            // Created lazily, as in the other operations. Concurrent first calls may each build a
            // delegate, but every one targets the same method, so either assignment works.
            if ((this.BaseQueryListOperationCompleted == null)) {
                this.BaseQueryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBaseQueryListOperationCompleted);
            }
            this.InvokeAsync("BaseQueryList", new object[] {
                        intQueryTypeId,
                        intBaseQueryId,
                        strDealerCode}, this.BaseQueryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the finished BaseQueryList call to its event. Errors are carried in the args,
        /// not thrown on this path.
        /// </summary>
        private void OnBaseQueryListOperationCompleted(object arg) {
            if ((this.BaseQueryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BaseQueryListCompleted(this, new BaseQueryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameter names differ in casing from other operations (intQueryTypeID and
        /// intBaseQueryID here, intQueryTypeId elsewhere). In wrapped literal style these names are
        /// the XML element names, so the casing must stay as the service expects.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/QueryFilterFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet QueryFilterFieldList(int intFilterSectionId, int intQueryTypeID, int intBaseQueryID, string strDealerCode) {
            // Four values go to the service in declared order: filter section id, query type id,
            // base query id, then dealer code.
            object[] results = this.Invoke("QueryFilterFieldList", new object[] {
                        intFilterSectionId,
                        intQueryTypeID,
                        intBaseQueryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState to the five-argument overload.
        /// </summary>
        public void QueryFilterFieldListAsync(int intFilterSectionId, int intQueryTypeID, int intBaseQueryID, string strDealerCode) {
            this.QueryFilterFieldListAsync(intFilterSectionId, intQueryTypeID, intBaseQueryID, strDealerCode, null);
        }
        
        /// <summary>
        /// Keeps the same four-value order as the blocking call, so both paths serialize
        /// identically.
        /// </summary>
        public void QueryFilterFieldListAsync(int intFilterSectionId, int intQueryTypeID, int intBaseQueryID, string strDealerCode, object userState) {
            if ((this.QueryFilterFieldListOperationCompleted == null)) {
                this.QueryFilterFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnQueryFilterFieldListOperationCompleted);
            }
            this.InvokeAsync("QueryFilterFieldList", new object[] {
                        intFilterSectionId,
                        intQueryTypeID,
                        intBaseQueryID,
                        strDealerCode}, this.QueryFilterFieldListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises QueryFilterFieldListCompleted with the wrapped results, or does nothing when no
        /// handler is attached.
        /// </summary>
        private void OnQueryFilterFieldListOperationCompleted(object arg) {
            if ((this.QueryFilterFieldListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.QueryFilterFieldListCompleted(this, new QueryFilterFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Needs only a filter field id and the dealer code. The service works out the lookup from
        /// that id, whereas QueryFilterFieldList needs section, query type and base query ids.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExecuteLookUpQuery", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExecuteLookUpQuery(int intQueryFilterFieldId, string strDealerCode) {
            // The integer id is serialized as an XML int element and the dealer code as a string
            // element.
            object[] results = this.Invoke("ExecuteLookUpQuery", new object[] {
                        intQueryFilterFieldId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExecuteLookUpQueryAsync(int intQueryFilterFieldId, string strDealerCode) {
            this.ExecuteLookUpQueryAsync(intQueryFilterFieldId, strDealerCode, null);
        }
        
        /// <summary>
        /// Same two-value array as ExecuteLookUpQuery, with the outcome delivered through
        /// ExecuteLookUpQueryCompleted.
        /// </summary>
        public void ExecuteLookUpQueryAsync(int intQueryFilterFieldId, string strDealerCode, object userState) {
            if ((this.ExecuteLookUpQueryOperationCompleted == null)) {
                this.ExecuteLookUpQueryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExecuteLookUpQueryOperationCompleted);
            }
            this.InvokeAsync("ExecuteLookUpQuery", new object[] {
                        intQueryFilterFieldId,
                        strDealerCode}, this.ExecuteLookUpQueryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for ExecuteLookUpQuery, following the same wrap-and-raise pattern.
        /// </summary>
        private void OnExecuteLookUpQueryOperationCompleted(object arg) {
            if ((this.ExecuteLookUpQueryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExecuteLookUpQueryCompleted(this, new ExecuteLookUpQueryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Differs from ExecuteLookUpQuery by sending query text instead of an id. The string
        /// travels unchanged as element content, and the XML serializer escapes characters such as
        /// &lt; and &amp; so they arrive intact.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExecuteLookUpQueryString", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExecuteLookUpQueryString(string strQuery, string strDealerCode) {
            // strQuery goes first and the dealer code second. The service reads them by element
            // name inside the wrapper, so the C# names must not change.
            object[] results = this.Invoke("ExecuteLookUpQueryString", new object[] {
                        strQuery,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ExecuteLookUpQueryStringAsync(string strQuery, string strDealerCode) {
            this.ExecuteLookUpQueryStringAsync(strQuery, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form of ExecuteLookUpQueryString, sending the same text and dealer code in
        /// the same order.
        /// </summary>
        public void ExecuteLookUpQueryStringAsync(string strQuery, string strDealerCode, object userState) {
            if ((this.ExecuteLookUpQueryStringOperationCompleted == null)) {
                this.ExecuteLookUpQueryStringOperationCompleted = new System.Threading.SendOrPostCallback(this.OnExecuteLookUpQueryStringOperationCompleted);
            }
            this.InvokeAsync("ExecuteLookUpQueryString", new object[] {
                        strQuery,
                        strDealerCode}, this.ExecuteLookUpQueryStringOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ExecuteLookUpQueryStringCompleted with the completion data, if anyone is
        /// subscribed.
        /// </summary>
        private void OnExecuteLookUpQueryStringOperationCompleted(object arg) {
            if ((this.ExecuteLookUpQueryStringCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ExecuteLookUpQueryStringCompleted(this, new ExecuteLookUpQueryStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Looks up operators by a single field id plus the dealer code, and returns them as a
        /// DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DataTypeOperatorListByFieldId", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DataTypeOperatorListByFieldId(int intFieldId, string strDealerCode) {
            // Two-element argument array, matching the two declared parameters one for one.
            object[] results = this.Invoke("DataTypeOperatorListByFieldId", new object[] {
                        intFieldId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DataTypeOperatorListByFieldIdAsync(int intFieldId, string strDealerCode) {
            this.DataTypeOperatorListByFieldIdAsync(intFieldId, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the result arrives via DataTypeOperatorListByFieldIdCompleted.
        /// </summary>
        public void DataTypeOperatorListByFieldIdAsync(int intFieldId, string strDealerCode, object userState) {
            if ((this.DataTypeOperatorListByFieldIdOperationCompleted == null)) {
                this.DataTypeOperatorListByFieldIdOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataTypeOperatorListByFieldIdOperationCompleted);
            }
            this.InvokeAsync("DataTypeOperatorListByFieldId", new object[] {
                        intFieldId,
                        strDealerCode}, this.DataTypeOperatorListByFieldIdOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards completion data for the operator list call to its event args type.
        /// </summary>
        private void OnDataTypeOperatorListByFieldIdOperationCompleted(object arg) {
            if ((this.DataTypeOperatorListByFieldIdCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DataTypeOperatorListByFieldIdCompleted(this, new DataTypeOperatorListByFieldIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// intResultType is a short despite its int prefix, so it travels as an XML short and is
        /// limited to -32768 through 32767. A caller converting a larger int with an unchecked cast
        /// sends a wrapped value: 40000 becomes -25536.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/QueryResultFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet QueryResultFieldList(int intQueryTypeId, short intResultType, string strDealerCode) {
            // The array boxes intResultType as a short, which matches the declared parameter type
            // the serializer expects at that position.
            object[] results = this.Invoke("QueryResultFieldList", new object[] {
                        intQueryTypeId,
                        intResultType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Also takes a short, so callers must narrow to short before calling either overload.
        /// </summary>
        public void QueryResultFieldListAsync(int intQueryTypeId, short intResultType, string strDealerCode) {
            this.QueryResultFieldListAsync(intQueryTypeId, intResultType, strDealerCode, null);
        }
        
        /// <summary>
        /// Keeps the short type in the array, so the asynchronous request matches the blocking one
        /// exactly.
        /// </summary>
        public void QueryResultFieldListAsync(int intQueryTypeId, short intResultType, string strDealerCode, object userState) {
            if ((this.QueryResultFieldListOperationCompleted == null)) {
                this.QueryResultFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnQueryResultFieldListOperationCompleted);
            }
            this.InvokeAsync("QueryResultFieldList", new object[] {
                        intQueryTypeId,
                        intResultType,
                        strDealerCode}, this.QueryResultFieldListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises QueryResultFieldListCompleted with the wrapped completion data.
        /// </summary>
        private void OnQueryResultFieldListOperationCompleted(object arg) {
            if ((this.QueryResultFieldListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.QueryResultFieldListCompleted(this, new QueryResultFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends query text, a table name and the dealer code. strTableName is a separate element,
        /// so it reaches the service apart from the query text.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetProspectQueryResult", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetProspectQueryResult(string strQuery, string strTableName, string strDealerCode) {
            // Three strings are serialized in declared order. A null string is sent in its
            // serialized null form rather than as an empty string.
            object[] results = this.Invoke("GetProspectQueryResult", new object[] {
                        strQuery,
                        strTableName,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetProspectQueryResultAsync(string strQuery, string strTableName, string strDealerCode) {
            this.GetProspectQueryResultAsync(strQuery, strTableName, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking counterpart carrying the same three strings, with the outcome delivered
        /// through GetProspectQueryResultCompleted.
        /// </summary>
        public void GetProspectQueryResultAsync(string strQuery, string strTableName, string strDealerCode, object userState) {
            if ((this.GetProspectQueryResultOperationCompleted == null)) {
                this.GetProspectQueryResultOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetProspectQueryResultOperationCompleted);
            }
            this.InvokeAsync("GetProspectQueryResult", new object[] {
                        strQuery,
                        strTableName,
                        strDealerCode}, this.GetProspectQueryResultOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completed GetProspectQueryResult call and raises its event when a handler
        /// exists.
        /// </summary>
        private void OnGetProspectQueryResultOperationCompleted(object arg) {
            if ((this.GetProspectQueryResultCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetProspectQueryResultCompleted(this, new GetProspectQueryResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns a plain int rather than a DataSet. It sends the same query text and dealer code
        /// as GetProspectQueryResult, minus the table name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetProspectQueryCount", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetProspectQueryCount(string strQuery, string strDealerCode) {
            object[] results = this.Invoke("GetProspectQueryCount", new object[] {
                        strQuery,
                        strDealerCode});
            // This is an unbox, so index 0 must hold a boxed int. An element of any other type
            // throws InvalidCastException, and a null element throws instead of giving zero.
            return ((int)(results[0]));
        }
        
        public void GetProspectQueryCountAsync(string strQuery, string strDealerCode) {
            this.GetProspectQueryCountAsync(strQuery, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form; the count reaches GetProspectQueryCountCompleted inside the Results
        /// array rather than as a return value.
        /// </summary>
        public void GetProspectQueryCountAsync(string strQuery, string strDealerCode, object userState) {
            if ((this.GetProspectQueryCountOperationCompleted == null)) {
                this.GetProspectQueryCountOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetProspectQueryCountOperationCompleted);
            }
            this.InvokeAsync("GetProspectQueryCount", new object[] {
                        strQuery,
                        strDealerCode}, this.GetProspectQueryCountOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetProspectQueryCountCompleted, or does nothing if there is no subscriber.
        /// </summary>
        private void OnGetProspectQueryCountOperationCompleted(object arg) {
            if ((this.GetProspectQueryCountCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetProspectQueryCountCompleted(this, new GetProspectQueryCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// iErrorCount is a ref parameter, so it is both sent and received: the caller's current
        /// value goes out with the request, and the service's value replaces it on return.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProspectListSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CampaignProspectListSave(System.Data.DataSet dsSource, ref int iErrorCount, string strDealerCode) {
            // iErrorCount sits in the middle of the argument array, matching its position among
            // the declared parameters.
            object[] results = this.Invoke("CampaignProspectListSave", new object[] {
                        dsSource,
                        iErrorCount,
                        strDealerCode});
            // Returned ref values follow the return value in declaration order, so index 1 is the
            // error count. For example, if the service returns true and reports 3 errors,
            // iErrorCount is 3 after the call, whatever value was sent.
            iErrorCount = ((int)(results[1]));
            // The bool result is read last; both reads happen only after Invoke returned without
            // throwing.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Takes iErrorCount by value, so the updated count cannot flow back into the caller's
        /// variable. It exists only in the Results array given to the completion event args.
        /// </summary>
        public void CampaignProspectListSaveAsync(System.Data.DataSet dsSource, int iErrorCount, string strDealerCode) {
            this.CampaignProspectListSaveAsync(dsSource, iErrorCount, strDealerCode, null);
        }
        
        /// <summary>
        /// Sends the initial error count exactly as the blocking call does.
        /// </summary>
        public void CampaignProspectListSaveAsync(System.Data.DataSet dsSource, int iErrorCount, string strDealerCode, object userState) {
            if ((this.CampaignProspectListSaveOperationCompleted == null)) {
                this.CampaignProspectListSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignProspectListSaveOperationCompleted);
            }
            this.InvokeAsync("CampaignProspectListSave", new object[] {
                        dsSource,
                        iErrorCount,
                        strDealerCode}, this.CampaignProspectListSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the save outcome, including the returned error count in Results, to
        /// CampaignProspectListSaveCompleted.
        /// </summary>
        private void OnCampaignProspectListSaveOperationCompleted(object arg) {
            if ((this.CampaignProspectListSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignProspectListSaveCompleted(this, new CampaignProspectListSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return value is a byte array, marked here as base64Binary.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProspectList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CampaignProspectList(int intCampaignId, int intProspectTypeID, int intCallListAllocationDetailId, string strFreeTextSearch, string strCampaignProspectIdList, int intCampaignProspectStatusID, int intAgeOver, int intTopRowCount, bool bToday, bool bUseOwner, int OwnerID, bool bProcessed, ref bool bUnallocated, ref int intRecordCount, int intSiteID, bool bDisplayOtherCampaigns, string strDealerCode) {
            // Seventeen values in declared parameter order. bUnallocated and intRecordCount (the
            // two ref parameters) are sent with their current values and come back updated.
            object[] results = this.Invoke("CampaignProspectList", new object[] {
                        intCampaignId,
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
            // Index 1 is bUnallocated and index 2 is intRecordCount, because returned ref values
            // follow the return value in declaration order. Their positions in the argument list
            // do not affect this.
            bUnallocated = ((bool)(results[1]));
            intRecordCount = ((int)(results[2]));
            // The byte array is returned as received; this method does not interpret its contents.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// bUnallocated and intRecordCount are plain values here, so their returned versions reach
        /// the caller only through the completion event's results.
        /// </summary>
        public void CampaignProspectListAsync(int intCampaignId, int intProspectTypeID, int intCallListAllocationDetailId, string strFreeTextSearch, string strCampaignProspectIdList, int intCampaignProspectStatusID, int intAgeOver, int intTopRowCount, bool bToday, bool bUseOwner, int OwnerID, bool bProcessed, bool bUnallocated, int intRecordCount, int intSiteID, bool bDisplayOtherCampaigns, string strDealerCode) {
            this.CampaignProspectListAsync(intCampaignId, intProspectTypeID, intCallListAllocationDetailId, strFreeTextSearch, strCampaignProspectIdList, intCampaignProspectStatusID, intAgeOver, intTopRowCount, bToday, bUseOwner, OwnerID, bProcessed, bUnallocated, intRecordCount, intSiteID, bDisplayOtherCampaigns, strDealerCode, null);
        }
        
        /// <summary>
        /// Takes the same 17 values plus userState. The array below must keep the blocking method's
        /// exact order, or values shift into the wrong elements.
        /// </summary>
        public void CampaignProspectListAsync(int intCampaignId, int intProspectTypeID, int intCallListAllocationDetailId, string strFreeTextSearch, string strCampaignProspectIdList, int intCampaignProspectStatusID, int intAgeOver, int intTopRowCount, bool bToday, bool bUseOwner, int OwnerID, bool bProcessed, bool bUnallocated, int intRecordCount, int intSiteID, bool bDisplayOtherCampaigns, string strDealerCode, object userState) {
            if ((this.CampaignProspectListOperationCompleted == null)) {
                this.CampaignProspectListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignProspectListOperationCompleted);
            }
            this.InvokeAsync("CampaignProspectList", new object[] {
                        intCampaignId,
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
                        strDealerCode}, this.CampaignProspectListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CampaignProspectListCompleted with the byte array and both returned ref values
        /// still packed in Results.
        /// </summary>
        private void OnCampaignProspectListOperationCompleted(object arg) {
            if ((this.CampaignProspectListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignProspectListCompleted(this, new CampaignProspectListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code and returns the status list as a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProspectStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignProspectStatusList(string strDealerCode) {
            object[] results = this.Invoke("CampaignProspectStatusList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CampaignProspectStatusListAsync(string strDealerCode) {
            this.CampaignProspectStatusListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous form with the one-element argument array.
        /// </summary>
        public void CampaignProspectStatusListAsync(string strDealerCode, object userState) {
            if ((this.CampaignProspectStatusListOperationCompleted == null)) {
                this.CampaignProspectStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCampaignProspectStatusListOperationCompleted);
            }
            this.InvokeAsync("CampaignProspectStatusList", new object[] {
                        strDealerCode}, this.CampaignProspectStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the status list result to its event when a handler is attached.
        /// </summary>
        private void OnCampaignProspectStatusListOperationCompleted(object arg) {
            if ((this.CampaignProspectStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CampaignProspectStatusListCompleted(this, new CampaignProspectStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name is spelled ProspecTypeList in the method name, the action and the
        /// Invoke strings. All three must stay identical to what the service exposes, or the
        /// request no longer maps to an operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProspecTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProspecTypeList(string strDealerCode) {
            // The string passed to Invoke must equal this method's own name, since the base class
            // finds the call's metadata by that name.
            object[] results = this.Invoke("ProspecTypeList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProspecTypeListAsync(string strDealerCode) {
            this.ProspecTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Uses the same spelling in the InvokeAsync name as the blocking method.
        /// </summary>
        public void ProspecTypeListAsync(string strDealerCode, object userState) {
            if ((this.ProspecTypeListOperationCompleted == null)) {
                this.ProspecTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProspecTypeListOperationCompleted);
            }
            this.InvokeAsync("ProspecTypeList", new object[] {
                        strDealerCode}, this.ProspecTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProspecTypeListCompleted with the wrapped completion data.
        /// </summary>
        private void OnProspecTypeListOperationCompleted(object arg) {
            if ((this.ProspecTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProspecTypeListCompleted(this, new ProspecTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// userId and siteId keep their lower-case names, and those names become the element names
        /// in the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingCallsNotifications", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PendingCallsNotifications(int userId, int siteId, string strDealerCode) {
            // User id, then site id, then dealer code, matching the declared parameter order.
            object[] results = this.Invoke("PendingCallsNotifications", new object[] {
                        userId,
                        siteId,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void PendingCallsNotificationsAsync(int userId, int siteId, string strDealerCode) {
            this.PendingCallsNotificationsAsync(userId, siteId, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the DataSet arrives through PendingCallsNotificationsCompleted.
        /// </summary>
        public void PendingCallsNotificationsAsync(int userId, int siteId, string strDealerCode, object userState) {
            if ((this.PendingCallsNotificationsOperationCompleted == null)) {
                this.PendingCallsNotificationsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPendingCallsNotificationsOperationCompleted);
            }
            this.InvokeAsync("PendingCallsNotifications", new object[] {
                        userId,
                        siteId,
                        strDealerCode}, this.PendingCallsNotificationsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the pending-calls request, using the same guard for a missing
        /// handler.
        /// </summary>
        private void OnPendingCallsNotificationsOperationCompleted(object arg) {
            if ((this.PendingCallsNotificationsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PendingCallsNotificationsCompleted(this, new PendingCallsNotificationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Needs only the dealer code; the result comes back as a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UnAllocatedRenewals", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UnAllocatedRenewals(string strDealerCode) {
            object[] results = this.Invoke("UnAllocatedRenewals", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void UnAllocatedRenewalsAsync(string strDealerCode) {
            this.UnAllocatedRenewalsAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Sends the one-element array through InvokeAsync and returns at once.
        /// </summary>
        public void UnAllocatedRenewalsAsync(string strDealerCode, object userState) {
            if ((this.UnAllocatedRenewalsOperationCompleted == null)) {
                this.UnAllocatedRenewalsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUnAllocatedRenewalsOperationCompleted);
            }
            this.InvokeAsync("UnAllocatedRenewals", new object[] {
                        strDealerCode}, this.UnAllocatedRenewalsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises UnAllocatedRenewalsCompleted with the finished call's results, error,
        /// cancellation flag and userState.
        /// </summary>
        private void OnUnAllocatedRenewalsOperationCompleted(object arg) {
            if ((this.UnAllocatedRenewalsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.UnAllocatedRenewalsCompleted(this, new UnAllocatedRenewalsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
