/*
 * Client proxy methods on the partial wsMain class for the wsMain SOAP service: employee logout,
 * access permission checks, sale-loading data, and employee and customer lists. Each operation
 * comes in three forms. The synchronous method packs its arguments into an object array, calls the
 * inherited Invoke and unboxes element 0 of the reply. The Async pair, whose shorter overload
 * forwards a null userState, creates one SendOrPostCallback per operation the first time it runs
 * and passes it to InvokeAsync. When the call finishes, the private handler rewraps the
 * InvokeCompletedEventArgs into the operation's typed event args and raises the matching event.
 * Every call goes to whatever Url the instance holds.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Document/literal, wrapped: the request body is one element named after the operation in
        /// the wsMain namespace, with one child element per parameter in declaration order. The
        /// reply wraps a single result element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeLogoutUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool EmployeeLogoutUpdate(int EmployeeID, int SiteID, int WorkstationID, int ApplicationID, string strDealerCode) {
            // Invoke blocks until the reply arrives and finds the method's SOAP metadata by this
            // exact name string, so the string must stay equal to the method name. The array must
            // list the arguments in the same order as the parameters. A SOAP fault surfaces here
            // as a SoapException and a transport failure as a WebException.
            object[] results = this.Invoke("EmployeeLogoutUpdate", new object[] {
                        EmployeeID,
                        SiteID,
                        WorkstationID,
                        ApplicationID,
                        strDealerCode});
            // Element 0 of the reply array is always the return value; the cast unboxes it to
            // bool.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Shorter overload that passes a null userState, so its completed event carries no caller
        /// token to tell overlapping calls apart.
        /// </summary>
        public void EmployeeLogoutUpdateAsync(int EmployeeID, int SiteID, int WorkstationID, int ApplicationID, string strDealerCode) {
            this.EmployeeLogoutUpdateAsync(EmployeeID, SiteID, WorkstationID, ApplicationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns at once; the outcome arrives later through EmployeeLogoutUpdateCompletedEvent,
        /// with userState handed back unchanged in the event args.
        /// </summary>
        public void EmployeeLogoutUpdateAsync(int EmployeeID, int SiteID, int WorkstationID, int ApplicationID, string strDealerCode, object userState) {
            // The callback delegate is built on the first async call and reused by every later one
            // on this instance, so only one delegate per operation is ever allocated.
            if ((this.EmployeeLogoutUpdateOperationCompleted == null)) {
                this.EmployeeLogoutUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeLogoutUpdateOperationCompleted);
            }
            // InvokeAsync sends the request in the background and posts the callback to the
            // synchronization context current at this call, so a caller on a UI thread receives
            // the completion on that thread.
            this.InvokeAsync("EmployeeLogoutUpdate", new object[] {
                        EmployeeID,
                        SiteID,
                        WorkstationID,
                        ApplicationID,
                        strDealerCode}, this.EmployeeLogoutUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for the logout call; arg is the InvokeCompletedEventArgs built by
        /// the base class.
        /// </summary>
        private void OnEmployeeLogoutUpdateOperationCompleted(object arg) {
            // When no handler is subscribed, the completion, including any Error, is discarded
            // without notice.
            if ((this.EmployeeLogoutUpdateCompletedEvent != null)) {
                // The cast is needed because SendOrPostCallback delivers its state as a plain
                // object.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied across unchanged, so a failed
                // call reaches the handler through Error rather than as a thrown exception.
                this.EmployeeLogoutUpdateCompletedEvent(this, new EmployeeLogoutUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SOAP action and wrapped element names that pair this four-argument overload with the
        /// AccessPermited operation. The five-argument overload further down is sent under a
        /// different action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccessPermited", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AccessPermited(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            // Sends the function, application and employee IDs plus the dealer code, in that
            // order, and blocks for a bool answer.
            object[] results = this.Invoke("AccessPermited", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode});
            // A reply of true comes back as a boxed bool in element 0 and is unboxed here.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Same as the five-argument form with a null userState.
        /// </summary>
        public void AccessPermitedAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            this.AccessPermitedAsync(FunctionID, ApplicationID, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the answer arrives through AccessPermitedCompletedEvent.
        /// </summary>
        public void AccessPermitedAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode, object userState) {
            // The handler delegate is created once per instance on first use.
            if ((this.AccessPermitedOperationCompleted == null)) {
                this.AccessPermitedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccessPermitedOperationCompleted);
            }
            // The argument order here must match the synchronous call above, because both map by
            // position onto the same operation's parameters.
            this.InvokeAsync("AccessPermited", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode}, this.AccessPermitedOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reached after AccessPermited finishes, whether it succeeded, failed or was cancelled.
        /// </summary>
        private void OnAccessPermitedOperationCompleted(object arg) {
            // With no subscriber the result is dropped.
            if ((this.AccessPermitedCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the same Results array the synchronous path reads, so index
                // 0 holds the bool.
                this.AccessPermitedCompletedEvent(this, new AccessPermitedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same argument list as AccessPermited, sent to a separate AccessPermitedForSaleReturn
        /// action, so the server decides how the two answers differ.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccessPermitedForSaleReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AccessPermitedForSaleReturn(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            // Blocks until the server answers for this function, application and employee under
            // the given dealer code.
            object[] results = this.Invoke("AccessPermitedForSaleReturn", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode});
            // Unboxes the single bool result.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void AccessPermitedForSaleReturnAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            this.AccessPermitedForSaleReturnAsync(FunctionID, ApplicationID, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the sale-return permission check in the background.
        /// </summary>
        public void AccessPermitedForSaleReturnAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode, object userState) {
            // Built lazily and reused across calls.
            if ((this.AccessPermitedForSaleReturnOperationCompleted == null)) {
                this.AccessPermitedForSaleReturnOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccessPermitedForSaleReturnOperationCompleted);
            }
            // Results are posted back through the cached callback to the caller's synchronization
            // context.
            this.InvokeAsync("AccessPermitedForSaleReturn", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode}, this.AccessPermitedForSaleReturnOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion into AccessPermitedForSaleReturnCompletedEventArgs.
        /// </summary>
        private void OnAccessPermitedForSaleReturnOperationCompleted(object arg) {
            if ((this.AccessPermitedForSaleReturnCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event only when a handler is attached, as checked just above.
                this.AccessPermitedForSaleReturnCompletedEvent(this, new AccessPermitedForSaleReturnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// SOAP cannot tell C# overloads apart, so this overload is published under the message
        /// name AccessPermited1. It is sent with its own AccessPermitedOverride action and request
        /// element, and its result element is renamed to AccessPermitedOverrideResult.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="AccessPermited1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccessPermitedOverride", RequestElementName="AccessPermitedOverride", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="AccessPermitedOverrideResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("AccessPermitedOverrideResult")]
        public bool AccessPermited(int FunctionID, int ApplicationID, int EmployeeID, ref bool bIsOverride, string strDealerCode) {
            // The string must be the message name AccessPermited1, not the C# name, because Invoke
            // finds the metadata by that name. Because bIsOverride is ref, its current value is
            // sent and a new value comes back.
            object[] results = this.Invoke("AccessPermited1", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        bIsOverride,
                        strDealerCode});
            // A ref parameter comes back after the return value, at index 1. For example, a reply
            // with result true and override false gives results {true, false}, so bIsOverride
            // becomes false.
            bIsOverride = ((bool)(results[1]));
            // The return value stays at index 0, as in the other operations.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// The async form takes bIsOverride by value and cannot write it back. The server's value
        /// is only available in the completed event's Results, at index 1.
        /// </summary>
        public void AccessPermited1Async(int FunctionID, int ApplicationID, int EmployeeID, bool bIsOverride, string strDealerCode) {
            this.AccessPermited1Async(FunctionID, ApplicationID, EmployeeID, bIsOverride, strDealerCode, null);
        }
        
        /// <summary>
        /// Same pattern as the other async methods, under the AccessPermited1 message name.
        /// </summary>
        public void AccessPermited1Async(int FunctionID, int ApplicationID, int EmployeeID, bool bIsOverride, string strDealerCode, object userState) {
            // One delegate per instance, created on the first call.
            if ((this.AccessPermited1OperationCompleted == null)) {
                this.AccessPermited1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccessPermited1OperationCompleted);
            }
            // The sent flag is the value passed in; any change the server makes shows up only in
            // the completion.
            this.InvokeAsync("AccessPermited1", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        bIsOverride,
                        strDealerCode}, this.AccessPermited1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles completion of the override check.
        /// </summary>
        private void OnAccessPermited1OperationCompleted(object arg) {
            if ((this.AccessPermited1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the whole Results array, so both the permission result at index 0 and the
                // returned override flag at index 1 reach the handler.
                this.AccessPermited1CompletedEvent(this, new AccessPermited1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same four arguments as AccessPermited but returns a DataSet instead of a bool.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccessPermitedFunctions", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccessPermitedFunctions(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            // Blocks while the server builds the DataSet; a SOAP fault is thrown here.
            object[] results = this.Invoke("AccessPermitedFunctions", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode});
            // The DataSet is rebuilt from the XML reply by the serializer before the cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void AccessPermitedFunctionsAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            this.AccessPermitedFunctionsAsync(FunctionID, ApplicationID, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Background version; the DataSet arrives later in AccessPermitedFunctionsCompletedEvent.
        /// </summary>
        public void AccessPermitedFunctionsAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode, object userState) {
            // Cached so repeated calls share one delegate.
            if ((this.AccessPermitedFunctionsOperationCompleted == null)) {
                this.AccessPermitedFunctionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccessPermitedFunctionsOperationCompleted);
            }
            // Arguments are in the same order as the synchronous call.
            this.InvokeAsync("AccessPermitedFunctions", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode}, this.AccessPermitedFunctionsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completion to subscribers, if there are any.
        /// </summary>
        private void OnAccessPermitedFunctionsOperationCompleted(object arg) {
            if ((this.AccessPermitedFunctionsCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The handler reads the DataSet from Results at index 0, or checks Error first if
                // the call failed.
                this.AccessPermitedFunctionsCompletedEvent(this, new AccessPermitedFunctionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same parameter shape as AccessPermitedFunctions, sent to the DataForLoadSaleWizard
        /// action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DataForLoadSaleWizard", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DataForLoadSaleWizard(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            // Blocks for the wizard data for this function, application, employee and dealer code.
            object[] results = this.Invoke("DataForLoadSaleWizard", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode});
            // Unboxes the deserialized DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void DataForLoadSaleWizardAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode) {
            this.DataForLoadSaleWizardAsync(FunctionID, ApplicationID, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the wizard-data request in the background.
        /// </summary>
        public void DataForLoadSaleWizardAsync(int FunctionID, int ApplicationID, int EmployeeID, string strDealerCode, object userState) {
            // Lazily created, then reused.
            if ((this.DataForLoadSaleWizardOperationCompleted == null)) {
                this.DataForLoadSaleWizardOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataForLoadSaleWizardOperationCompleted);
            }
            // Completion is routed through the cached callback.
            this.InvokeAsync("DataForLoadSaleWizard", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        strDealerCode}, this.DataForLoadSaleWizardOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion in DataForLoadSaleWizardCompletedEventArgs.
        /// </summary>
        private void OnDataForLoadSaleWizardOperationCompleted(object arg) {
            if ((this.DataForLoadSaleWizardCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised only when a handler is attached.
                this.DataForLoadSaleWizardCompletedEvent(this, new DataForLoadSaleWizardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The byte array is carried in the XML as base64Binary text. The serializer decodes it on
        /// arrival, so the caller receives raw bytes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DataForLoadSaleByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DataForLoadSaleByteList(int FunctionID, int ApplicationID, int EmployeeID, int channelID, bool bVirtual, int TPointSupplierID, int SiteID, string strDealerCode) {
            // Sends eight values, in order: function, application, employee, channel, the bVirtual
            // flag, TPointSupplierID, site and dealer code. Reordering this array would send
            // values under the wrong element names.
            object[] results = this.Invoke("DataForLoadSaleByteList", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        channelID,
                        bVirtual,
                        TPointSupplierID,
                        SiteID,
                        strDealerCode});
            // Element 0 is the decoded byte array from the base64 reply.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards all eight arguments with a null userState.
        /// </summary>
        public void DataForLoadSaleByteListAsync(int FunctionID, int ApplicationID, int EmployeeID, int channelID, bool bVirtual, int TPointSupplierID, int SiteID, string strDealerCode) {
            this.DataForLoadSaleByteListAsync(FunctionID, ApplicationID, EmployeeID, channelID, bVirtual, TPointSupplierID, SiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// Background form of the byte-list request.
        /// </summary>
        public void DataForLoadSaleByteListAsync(int FunctionID, int ApplicationID, int EmployeeID, int channelID, bool bVirtual, int TPointSupplierID, int SiteID, string strDealerCode, object userState) {
            // Built on first use only.
            if ((this.DataForLoadSaleByteListOperationCompleted == null)) {
                this.DataForLoadSaleByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataForLoadSaleByteListOperationCompleted);
            }
            // Same eight-value order as the synchronous call.
            this.InvokeAsync("DataForLoadSaleByteList", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        channelID,
                        bVirtual,
                        TPointSupplierID,
                        SiteID,
                        strDealerCode}, this.DataForLoadSaleByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the completed byte-list call to DataForLoadSaleByteListCompletedEvent subscribers.
        /// </summary>
        private void OnDataForLoadSaleByteListOperationCompleted(object arg) {
            if ((this.DataForLoadSaleByteListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The byte array sits in Results at index 0, as in the synchronous path.
                this.DataForLoadSaleByteListCompletedEvent(this, new DataForLoadSaleByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes exactly the same eight parameters as DataForLoadSaleByteList but calls the
        /// DataForLoadSale action and receives a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DataForLoadSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DataForLoadSale(int FunctionID, int ApplicationID, int EmployeeID, int channelID, bool bVirtual, int TPointSupplierID, int SiteID, string strDealerCode) {
            // Identical argument array to the byte-list variant; only the operation name differs.
            object[] results = this.Invoke("DataForLoadSale", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        channelID,
                        bVirtual,
                        TPointSupplierID,
                        SiteID,
                        strDealerCode});
            // Unboxes the DataSet rebuilt from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void DataForLoadSaleAsync(int FunctionID, int ApplicationID, int EmployeeID, int channelID, bool bVirtual, int TPointSupplierID, int SiteID, string strDealerCode) {
            this.DataForLoadSaleAsync(FunctionID, ApplicationID, EmployeeID, channelID, bVirtual, TPointSupplierID, SiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking DataSet version of the sale-load request.
        /// </summary>
        public void DataForLoadSaleAsync(int FunctionID, int ApplicationID, int EmployeeID, int channelID, bool bVirtual, int TPointSupplierID, int SiteID, string strDealerCode, object userState) {
            if ((this.DataForLoadSaleOperationCompleted == null)) {
                this.DataForLoadSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataForLoadSaleOperationCompleted);
            }
            // Posted back through the per-operation callback when the request completes.
            this.InvokeAsync("DataForLoadSale", new object[] {
                        FunctionID,
                        ApplicationID,
                        EmployeeID,
                        channelID,
                        bVirtual,
                        TPointSupplierID,
                        SiteID,
                        strDealerCode}, this.DataForLoadSaleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion for DataForLoadSaleCompletedEvent.
        /// </summary>
        private void OnDataForLoadSaleOperationCompleted(object arg) {
            if ((this.DataForLoadSaleCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Called only after the null check confirms a subscriber.
                this.DataForLoadSaleCompletedEvent(this, new DataForLoadSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Base64-encoded byte result, like DataForLoadSaleByteList, but keyed only by dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DataForLoadSaleCommonByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DataForLoadSaleCommonByteList(string strDealerCode) {
            // Its only argument is the dealer code.
            object[] results = this.Invoke("DataForLoadSaleCommonByteList", new object[] {
                        strDealerCode});
            // Returns the decoded bytes.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void DataForLoadSaleCommonByteListAsync(string strDealerCode) {
            this.DataForLoadSaleCommonByteListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the common byte-list request without blocking.
        /// </summary>
        public void DataForLoadSaleCommonByteListAsync(string strDealerCode, object userState) {
            // One delegate per instance.
            if ((this.DataForLoadSaleCommonByteListOperationCompleted == null)) {
                this.DataForLoadSaleCommonByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataForLoadSaleCommonByteListOperationCompleted);
            }
            // A one-element argument array holding only the dealer code.
            this.InvokeAsync("DataForLoadSaleCommonByteList", new object[] {
                        strDealerCode}, this.DataForLoadSaleCommonByteListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Reports the completed common byte-list call.
        /// </summary>
        private void OnDataForLoadSaleCommonByteListOperationCompleted(object arg) {
            if ((this.DataForLoadSaleCommonByteListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bytes are in Results at index 0.
                this.DataForLoadSaleCommonByteListCompletedEvent(this, new DataForLoadSaleCommonByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// DataSet counterpart of DataForLoadSaleCommonByteList, taking the same single dealer-code
        /// argument.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DataForLoadSaleCommon", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DataForLoadSaleCommon(string strDealerCode) {
            // Blocks until the DataSet reply arrives.
            object[] results = this.Invoke("DataForLoadSaleCommon", new object[] {
                        strDealerCode});
            // Unboxes the DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void DataForLoadSaleCommonAsync(string strDealerCode) {
            this.DataForLoadSaleCommonAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Background form of the common sale-load request.
        /// </summary>
        public void DataForLoadSaleCommonAsync(string strDealerCode, object userState) {
            // Created once and then reused.
            if ((this.DataForLoadSaleCommonOperationCompleted == null)) {
                this.DataForLoadSaleCommonOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataForLoadSaleCommonOperationCompleted);
            }
            // Sends only the dealer code.
            this.InvokeAsync("DataForLoadSaleCommon", new object[] {
                        strDealerCode}, this.DataForLoadSaleCommonOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DataForLoadSaleCommonCompletedEvent if subscribed.
        /// </summary>
        private void OnDataForLoadSaleCommonOperationCompleted(object arg) {
            if ((this.DataForLoadSaleCommonCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the status fields across unchanged.
                this.DataForLoadSaleCommonCompletedEvent(this, new DataForLoadSaleCommonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends an employee ID together with a user name and dealer code, and expects a bool back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/IsUserNameExist", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool IsUserNameExist(int EmployeeID, string UserName, string strDealerCode) {
            // Argument order is employee, user name, dealer code.
            object[] results = this.Invoke("IsUserNameExist", new object[] {
                        EmployeeID,
                        UserName,
                        strDealerCode});
            // Unboxes the bool answer.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void IsUserNameExistAsync(int EmployeeID, string UserName, string strDealerCode) {
            this.IsUserNameExistAsync(EmployeeID, UserName, strDealerCode, null);
        }
        
        /// <summary>
        /// Background form of the user-name check.
        /// </summary>
        public void IsUserNameExistAsync(int EmployeeID, string UserName, string strDealerCode, object userState) {
            // Lazily created callback.
            if ((this.IsUserNameExistOperationCompleted == null)) {
                this.IsUserNameExistOperationCompleted = new System.Threading.SendOrPostCallback(this.OnIsUserNameExistOperationCompleted);
            }
            // Uses the same three-value order as the synchronous call.
            this.InvokeAsync("IsUserNameExist", new object[] {
                        EmployeeID,
                        UserName,
                        strDealerCode}, this.IsUserNameExistOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the user-name check result to subscribers.
        /// </summary>
        private void OnIsUserNameExistOperationCompleted(object arg) {
            if ((this.IsUserNameExistCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The bool answer is in Results at index 0.
                this.IsUserNameExistCompletedEvent(this, new IsUserNameExistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns a DataSet for an employee ID and dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListEmployeeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListEmployeeList(int EmployeeID, string strDealerCode) {
            // Two arguments, employee ID first.
            object[] results = this.Invoke("ListEmployeeList", new object[] {
                        EmployeeID,
                        strDealerCode});
            // Unboxes the DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ListEmployeeListAsync(int EmployeeID, string strDealerCode) {
            this.ListEmployeeListAsync(EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Background form of the employee-list request.
        /// </summary>
        public void ListEmployeeListAsync(int EmployeeID, string strDealerCode, object userState) {
            // Created on the first async call.
            if ((this.ListEmployeeListOperationCompleted == null)) {
                this.ListEmployeeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListEmployeeListOperationCompleted);
            }
            // Sends the same two values as the synchronous call.
            this.InvokeAsync("ListEmployeeList", new object[] {
                        EmployeeID,
                        strDealerCode}, this.ListEmployeeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListEmployeeListCompletedEvent if anyone listens.
        /// </summary>
        private void OnListEmployeeListOperationCompleted(object arg) {
            if ((this.ListEmployeeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListEmployeeListCompletedEvent(this, new ListEmployeeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name keeps the ListCutomerList spelling, because it must match the
        /// service's element and action names exactly.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCutomerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCutomerList(bool bApproved, bool bActive, int iCustomerCategoryID, int iAccountManagerID, string strDealerCode) {
            // Two flags, then two integer IDs, then the dealer code, sent in this fixed order.
            object[] results = this.Invoke("ListCutomerList", new object[] {
                        bApproved,
                        bActive,
                        iCustomerCategoryID,
                        iAccountManagerID,
                        strDealerCode});
            // Unboxes the DataSet of matching rows.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ListCutomerListAsync(bool bApproved, bool bActive, int iCustomerCategoryID, int iAccountManagerID, string strDealerCode) {
            this.ListCutomerListAsync(bApproved, bActive, iCustomerCategoryID, iAccountManagerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Background form of the customer-list request.
        /// </summary>
        public void ListCutomerListAsync(bool bApproved, bool bActive, int iCustomerCategoryID, int iAccountManagerID, string strDealerCode, object userState) {
            // The delegate is built once per instance.
            if ((this.ListCutomerListOperationCompleted == null)) {
                this.ListCutomerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCutomerListOperationCompleted);
            }
            // Five values in the same order as the synchronous call.
            this.InvokeAsync("ListCutomerList", new object[] {
                        bApproved,
                        bActive,
                        iCustomerCategoryID,
                        iAccountManagerID,
                        strDealerCode}, this.ListCutomerListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Passes the customer-list completion to subscribers.
        /// </summary>
        private void OnListCutomerListOperationCompleted(object arg) {
            if ((this.ListCutomerListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListCutomerListCompletedEvent(this, new ListCutomerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the other operations, the dealer code comes first and the result is a string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ValidateDistributerEmployeeByVal", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string ValidateDistributerEmployeeByVal(string strDealerCode, string strLoginName, string strPassword) {
            // Sends the dealer code, login name and password, in that order, as ordinary string
            // parameters.
            object[] results = this.Invoke("ValidateDistributerEmployeeByVal", new object[] {
                        strDealerCode,
                        strLoginName,
                        strPassword});
            // Returns whatever string the server put in the result element.
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ValidateDistributerEmployeeByValAsync(string strDealerCode, string strLoginName, string strPassword) {
            this.ValidateDistributerEmployeeByValAsync(strDealerCode, strLoginName, strPassword, null);
        }
        
        /// <summary>
        /// Background form of the credential check.
        /// </summary>
        public void ValidateDistributerEmployeeByValAsync(string strDealerCode, string strLoginName, string strPassword, object userState) {
            // One delegate per instance.
            if ((this.ValidateDistributerEmployeeByValOperationCompleted == null)) {
                this.ValidateDistributerEmployeeByValOperationCompleted = new System.Threading.SendOrPostCallback(this.OnValidateDistributerEmployeeByValOperationCompleted);
            }
            // Same three-value order as the synchronous call.
            this.InvokeAsync("ValidateDistributerEmployeeByVal", new object[] {
                        strDealerCode,
                        strLoginName,
                        strPassword}, this.ValidateDistributerEmployeeByValOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the credential check.
        /// </summary>
        private void OnValidateDistributerEmployeeByValOperationCompleted(object arg) {
            if ((this.ValidateDistributerEmployeeByValCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned string is in Results at index 0, and failures come through Error.
                this.ValidateDistributerEmployeeByValCompletedEvent(this, new ValidateDistributerEmployeeByValCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
