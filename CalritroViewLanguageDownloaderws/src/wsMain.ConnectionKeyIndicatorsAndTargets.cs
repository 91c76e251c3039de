/*
 * Client-side SOAP proxy operations on wsMain that send sales-order, key-indicator,
 * account-management, employee image, employee target and department-function requests to a remote
 * web service and return its replies. Each operation has a blocking method that passes its
 * arguments to the base class's Invoke and casts the first reply element. All but
 * DepartmentFunctionsSave also have a pair of Async overloads and a private completion handler.
 * The Async path stores a SendOrPostCallback in a per-operation field on first use and starts
 * InvokeAsync with it, and the handler later raises that operation's completion event with typed
 * event args. Every request carries strDealerCode as its last argument.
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
        /// The first string is the SOAPAction header, and the named values set the XML namespaces
        /// of the request and response wrappers. With Literal use and Wrapped style, each parameter
        /// becomes a child element named exactly like the C# parameter, so renaming SOIDs or
        /// EmployeeID changes the XML the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderChangeFulfillMentSite", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderChangeFulfillMentSite(int[] SOIDs, int EmployeeID, int NewSiteID, string strDealerCode) {
            // Invoke looks up this operation's metadata by the string name, which must match the
            // C# method name. It serializes the array in order, one entry per parameter, and
            // blocks until the reply arrives; a SOAP fault surfaces as a thrown exception. For
            // SOIDs {101, 102}, EmployeeID 7 and NewSiteID 3, the array holds four entries and the
            // int array travels as a nested list of two values.
            object[] results = this.Invoke("SaleOrderChangeFulfillMentSite", new object[] {
                        SOIDs,
                        EmployeeID,
                        NewSiteID,
                        strDealerCode});
            // results holds the reply's values with the return value first. The boxed bool is
            // unboxed here, so a reply of true yields true, and a null first element makes the
            // unboxing throw rather than yield false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderChangeFulfillMentSiteAsync(int[] SOIDs, int EmployeeID, int NewSiteID, string strDealerCode) {
            // Forwards with a null userState, so completions from this overload carry no state to
            // tell concurrent calls apart.
            this.SaleOrderChangeFulfillMentSiteAsync(SOIDs, EmployeeID, NewSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderChangeFulfillMentSiteAsync(int[] SOIDs, int EmployeeID, int NewSiteID, string strDealerCode, object userState) {
            // The callback delegate is built on the first async call and kept in the field for
            // later calls, so every completion of this operation goes through
            // OnSaleOrderChangeFulfillMentSiteOperationCompleted.
            if ((this.SaleOrderChangeFulfillMentSiteOperationCompleted == null)) {
                this.SaleOrderChangeFulfillMentSiteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderChangeFulfillMentSiteOperationCompleted);
            }
            // Returns at once while the request runs in the background. The callback is posted
            // through the synchronization context captured when the call started, so a call made
            // on a UI thread completes on that thread. A non-null userState identifies the call to
            // CancelAsync and must not be shared by two pending calls on the same proxy.
            this.InvokeAsync("SaleOrderChangeFulfillMentSite", new object[] {
                        SOIDs,
                        EmployeeID,
                        NewSiteID,
                        strDealerCode}, this.SaleOrderChangeFulfillMentSiteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the InvokeCompletedEventArgs built by the base class when the async call ends,
        /// whether it succeeded, failed or was cancelled.
        /// </summary>
        private void OnSaleOrderChangeFulfillMentSiteOperationCompleted(object arg) {
            // With no subscriber, the outcome, including any Error, is dropped without notice.
            if ((this.SaleOrderChangeFulfillMentSiteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes Results, Error, Cancelled and UserState unchanged into the
                // operation-specific args, with this proxy as the sender.
                this.SaleOrderChangeFulfillMentSiteCompletedEvent(this, new SaleOrderChangeFulfillMentSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Four values go out as elements dtDateFor, intChannelID, LoggingEmpID and strDealerCode;
        /// the DateTime is written in XML date-time form.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsForCompanyList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsForCompanyList(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Blocks the calling thread for the whole round trip, so calling this from a UI thread
            // freezes it until the server answers or the proxy's timeout ends the call.
            object[] results = this.Invoke("ConnectionKeyIndicatorsForCompanyList", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // The DataSet is rebuilt on the client from the reply before this cast. A null first
            // element casts to a null DataSet instead of throwing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForCompanyListAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Same forwarding as the other short overloads: userState is null.
            this.ConnectionKeyIndicatorsForCompanyListAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForCompanyListAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // Each operation has its own callback field, so this handler never receives
            // completions meant for another operation.
            if ((this.ConnectionKeyIndicatorsForCompanyListOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsForCompanyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsForCompanyListOperationCompleted);
            }
            // Argument order here must match the synchronous method's parameter order, since
            // Invoke and InvokeAsync map entries by position.
            this.InvokeAsync("ConnectionKeyIndicatorsForCompanyList", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsForCompanyListOperationCompleted, userState);
        }

        /// <summary>
        /// Converts the base-class completion object into this operation's event args.
        /// </summary>
        private void OnConnectionKeyIndicatorsForCompanyListOperationCompleted(object arg) {
            // This handler tests and raises connectionKeyIndicatorsForCompanyListCompleted, whose
            // name differs in case and suffix from the CompletedEvent members used by most
            // handlers here. Any rename of that member must update this reference too.
            if ((this.connectionKeyIndicatorsForCompanyListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender is this proxy, so one subscriber can serve several proxy instances by
                // checking the sender.
                this.connectionKeyIndicatorsForCompanyListCompleted(this, new ConnectionKeyIndicatorsForCompanyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Adds intSiteID between the channel and the logging employee; four of the five values are
        /// ints, so swapping two of them in the array still compiles and silently sends the wrong
        /// values.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsForSiteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsForSiteList(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Five entries in parameter order, ending with the dealer code as in every call here.
            object[] results = this.Invoke("ConnectionKeyIndicatorsForSiteList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode});
            // Returns whatever DataSet the server produced; a null passes through unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForSiteListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // A null userState is allowed for any number of pending calls.
            this.ConnectionKeyIndicatorsForSiteListAsync(dtDateFor, intChannelID, intSiteID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForSiteListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode, object userState) {
            // Delegate created once and reused, so repeated async calls add no new allocations for
            // the callback.
            if ((this.ConnectionKeyIndicatorsForSiteListOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsForSiteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsForSiteListOperationCompleted);
            }
            // The five values are copied into a new array for this request only; later changes to
            // the caller's variables do not affect it.
            this.InvokeAsync("ConnectionKeyIndicatorsForSiteList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsForSiteListOperationCompleted, userState);
        }

        /// <summary>
        /// Runs on the context captured by ConnectionKeyIndicatorsForSiteListAsync.
        /// </summary>
        private void OnConnectionKeyIndicatorsForSiteListOperationCompleted(object arg) {
            // Like the company-list handler, this uses the lowercase
            // connectionKeyIndicatorsForSiteListCompleted member rather than a CompletedEvent
            // name.
            if ((this.connectionKeyIndicatorsForSiteListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled and Error come straight from the base class, so subscribers must check
                // them before using the results.
                this.connectionKeyIndicatorsForSiteListCompleted(this, new ConnectionKeyIndicatorsForSiteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action literal is split over two lines and joined with an empty string, so the
        /// SOAPAction is still the single operation name under the service namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsForAccountManagementList" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsForAccountManagementList(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Same parameter list and order as ConnectionKeyIndicatorsForSiteList, but a different
            // operation name sent to the server.
            object[] results = this.Invoke("ConnectionKeyIndicatorsForAccountManagementList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode});
            // The cast fails with an exception if the first reply element is not a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForAccountManagementListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode) {
            // Short form of the call below, with no state object.
            this.ConnectionKeyIndicatorsForAccountManagementListAsync(dtDateFor, intChannelID, intSiteID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForAccountManagementListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int LoggingEmpID, string strDealerCode, object userState) {
            // Lazy creation of this operation's callback field.
            if ((this.ConnectionKeyIndicatorsForAccountManagementListOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsForAccountManagementListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsForAccountManagementListOperationCompleted);
            }
            // Starts the request without waiting, so exceptions from the transport reach the
            // caller only through Error in the completion event.
            this.InvokeAsync("ConnectionKeyIndicatorsForAccountManagementList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsForAccountManagementListOperationCompleted, userState);
        }

        /// <summary>
        /// Invoked by the base class through the stored SendOrPostCallback, with arg holding the
        /// completion object.
        /// </summary>
        private void OnConnectionKeyIndicatorsForAccountManagementListOperationCompleted(object arg) {
            // Skips all work when nothing is attached to
            // ConnectionKeyIndicatorsForAccountManagementListCompletedEvent.
            if ((this.ConnectionKeyIndicatorsForAccountManagementListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The wrapped Results array keeps the DataSet at index 0, as in the synchronous
                // path.
                this.ConnectionKeyIndicatorsForAccountManagementListCompletedEvent(this, new ConnectionKeyIndicatorsForAccountManagementListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is the only key-indicator call with six parameters. intEmployeeID and LoggingEmpID
        /// are both ints in adjacent positions, so swapping them in the array compiles and sends
        /// wrong values without error.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsForEmployeeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsForEmployeeList(System.DateTime dtDateFor, int intChannelID, int intSiteID, int intEmployeeID, int LoggingEmpID, string strDealerCode) {
            // Six entries, one per parameter, in declaration order.
            object[] results = this.Invoke("ConnectionKeyIndicatorsForEmployeeList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        LoggingEmpID,
                        strDealerCode});
            // A null first element comes back as null here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForEmployeeListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int intEmployeeID, int LoggingEmpID, string strDealerCode) {
            // Forwards the six values plus a null userState.
            this.ConnectionKeyIndicatorsForEmployeeListAsync(dtDateFor, intChannelID, intSiteID, intEmployeeID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsForEmployeeListAsync(System.DateTime dtDateFor, int intChannelID, int intSiteID, int intEmployeeID, int LoggingEmpID, string strDealerCode, object userState) {
            // Stores the handler delegate on the first asynchronous use.
            if ((this.ConnectionKeyIndicatorsForEmployeeListOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsForEmployeeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsForEmployeeListOperationCompleted);
            }
            // The request is queued with this operation's own callback, so its completion is
            // reported only through OnConnectionKeyIndicatorsForEmployeeListOperationCompleted.
            this.InvokeAsync("ConnectionKeyIndicatorsForEmployeeList", new object[] {
                        dtDateFor,
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsForEmployeeListOperationCompleted, userState);
        }

        /// <summary>
        /// Called when the employee-list request finishes, fails or is cancelled.
        /// </summary>
        private void OnConnectionKeyIndicatorsForEmployeeListOperationCompleted(object arg) {
            // No subscriber means the reply, including any error, is discarded.
            if ((this.ConnectionKeyIndicatorsForEmployeeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the completion data in
                // ConnectionKeyIndicatorsForEmployeeListCompletedEventArgs before raising the
                // event.
                this.ConnectionKeyIndicatorsForEmployeeListCompletedEvent(this, new ConnectionKeyIndicatorsForEmployeeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same four values as ConnectionKeyIndicatorsForCompanyList, with no site or
        /// employee filter among the arguments.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsBestSites", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsBestSites(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Four entries: date, channel, logging employee and dealer code.
            object[] results = this.Invoke("ConnectionKeyIndicatorsBestSites", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // First reply element, cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsBestSitesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // No userState is attached to calls from this overload.
            this.ConnectionKeyIndicatorsBestSitesAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsBestSitesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // Callback field for this operation, set once.
            if ((this.ConnectionKeyIndicatorsBestSitesOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsBestSitesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsBestSitesOperationCompleted);
            }
            // Non-blocking start; completion arrives through the stored callback.
            this.InvokeAsync("ConnectionKeyIndicatorsBestSites", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsBestSitesOperationCompleted, userState);
        }

        /// <summary>
        /// Base-class completion for ConnectionKeyIndicatorsBestSites.
        /// </summary>
        private void OnConnectionKeyIndicatorsBestSitesOperationCompleted(object arg) {
            // Raises ConnectionKeyIndicatorsBestSitesCompletedEvent only if it has subscribers.
            if ((this.ConnectionKeyIndicatorsBestSitesCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState pass through unchanged.
                this.ConnectionKeyIndicatorsBestSitesCompletedEvent(this, new ConnectionKeyIndicatorsBestSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The long action literal is split like the account-management list above; the empty
        /// string adds nothing to it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsBestAccountManagement" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsBestAccountManagement(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Sends date, channel, logging employee and dealer code.
            object[] results = this.Invoke("ConnectionKeyIndicatorsBestAccountManagement", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // Casts the first reply element; a non-DataSet value throws.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsBestAccountManagementAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Delegates with a null state object.
            this.ConnectionKeyIndicatorsBestAccountManagementAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsBestAccountManagementAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // Creates the callback once per proxy instance.
            if ((this.ConnectionKeyIndicatorsBestAccountManagementOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsBestAccountManagementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsBestAccountManagementOperationCompleted);
            }
            // Returns immediately; the result comes back via the completion event.
            this.InvokeAsync("ConnectionKeyIndicatorsBestAccountManagement", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsBestAccountManagementOperationCompleted, userState);
        }

        /// <summary>
        /// Turns the generic completion object into typed args for this operation.
        /// </summary>
        private void OnConnectionKeyIndicatorsBestAccountManagementOperationCompleted(object arg) {
            // Silently does nothing when no handler is attached.
            if ((this.ConnectionKeyIndicatorsBestAccountManagementCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The proxy is passed as sender together with the wrapped results.
                this.ConnectionKeyIndicatorsBestAccountManagementCompletedEvent(this, new ConnectionKeyIndicatorsBestAccountManagementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only two values: no date or channel is sent for this list.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountManagementList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccountManagementList(int LoggingEmpID, string strDealerCode) {
            // Two entries, logging employee first and dealer code second.
            object[] results = this.Invoke("AccountManagementList", new object[] {
                        LoggingEmpID,
                        strDealerCode});
            // Returns the server's DataSet or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AccountManagementListAsync(int LoggingEmpID, string strDealerCode) {
            // Null userState, so pending calls from this overload cannot be told apart by state.
            this.AccountManagementListAsync(LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AccountManagementListAsync(int LoggingEmpID, string strDealerCode, object userState) {
            // Lazily builds the callback for AccountManagementList.
            if ((this.AccountManagementListOperationCompleted == null)) {
                this.AccountManagementListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountManagementListOperationCompleted);
            }
            // The two-entry array follows the synchronous method's parameter order.
            this.InvokeAsync("AccountManagementList", new object[] {
                        LoggingEmpID,
                        strDealerCode}, this.AccountManagementListOperationCompleted, userState);
        }

        /// <summary>
        /// Runs when the account-management list request ends.
        /// </summary>
        private void OnAccountManagementListOperationCompleted(object arg) {
            // Without subscribers, the result and any error are lost.
            if ((this.AccountManagementListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw completion in AccountManagementListCompletedEventArgs.
                this.AccountManagementListCompletedEvent(this, new AccountManagementListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes the same four values as the other Best calls, so it differs from them only in the
        /// operation name sent to the server.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionKeyIndicatorsBestEmployees", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionKeyIndicatorsBestEmployees(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Date, channel, logging employee and dealer code, in that order.
            object[] results = this.Invoke("ConnectionKeyIndicatorsBestEmployees", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // Casts the reply's first element to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsBestEmployeesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // Forwards with no state object.
            this.ConnectionKeyIndicatorsBestEmployeesAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionKeyIndicatorsBestEmployeesAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // Sets the callback field on first asynchronous use.
            if ((this.ConnectionKeyIndicatorsBestEmployeesOperationCompleted == null)) {
                this.ConnectionKeyIndicatorsBestEmployeesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionKeyIndicatorsBestEmployeesOperationCompleted);
            }
            // Starts the request in the background with this operation's callback.
            this.InvokeAsync("ConnectionKeyIndicatorsBestEmployees", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.ConnectionKeyIndicatorsBestEmployeesOperationCompleted, userState);
        }

        /// <summary>
        /// Completion entry point for the best-employees request.
        /// </summary>
        private void OnConnectionKeyIndicatorsBestEmployeesOperationCompleted(object arg) {
            // Checks ConnectionKeyIndicatorsBestEmployeesCompletedEvent before building any args.
            if ((this.ConnectionKeyIndicatorsBestEmployeesCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the raw Results array and status through to the typed args.
                this.ConnectionKeyIndicatorsBestEmployeesCompletedEvent(this, new ConnectionKeyIndicatorsBestEmployeesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only operation here whose reply is not a bool or DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeImageList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] EmployeeImageList(string strDealerCode) {
            // Sends only the dealer code.
            object[] results = this.Invoke("EmployeeImageList", new object[] {
                        strDealerCode});
            // The cast passes a null through unchanged.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void EmployeeImageListAsync(string strDealerCode) {
            // Short overload with a null userState.
            this.EmployeeImageListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmployeeImageListAsync(string strDealerCode, object userState) {
            // Builds the image-list callback once.
            if ((this.EmployeeImageListOperationCompleted == null)) {
                this.EmployeeImageListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeImageListOperationCompleted);
            }
            // A single-entry argument array, matching the single parameter.
            this.InvokeAsync("EmployeeImageList", new object[] {
                        strDealerCode}, this.EmployeeImageListOperationCompleted, userState);
        }

        /// <summary>
        /// Handles completion of the image-list request.
        /// </summary>
        private void OnEmployeeImageListOperationCompleted(object arg) {
            // Skips raising when EmployeeImageListCompletedEvent has no handlers.
            if ((this.EmployeeImageListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the decoded results for subscribers.
                this.EmployeeImageListCompletedEvent(this, new EmployeeImageListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// iEmployeeID and iYear are adjacent ints, so passing them in the wrong order compiles and
        /// queries the wrong values.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeTargetList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeTargetList(int iEmployeeID, int iYear, string strDealerCode) {
            // Three entries: employee, year, dealer code.
            object[] results = this.Invoke("EmployeeTargetList", new object[] {
                        iEmployeeID,
                        iYear,
                        strDealerCode});
            // Returns the server's DataSet for that employee and year.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void EmployeeTargetListAsync(int iEmployeeID, int iYear, string strDealerCode) {
            // No state object is attached.
            this.EmployeeTargetListAsync(iEmployeeID, iYear, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmployeeTargetListAsync(int iEmployeeID, int iYear, string strDealerCode, object userState) {
            // Lazy callback creation for EmployeeTargetList.
            if ((this.EmployeeTargetListOperationCompleted == null)) {
                this.EmployeeTargetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeTargetListOperationCompleted);
            }
            // Array order must stay employee, year, dealer to match the parameters.
            this.InvokeAsync("EmployeeTargetList", new object[] {
                        iEmployeeID,
                        iYear,
                        strDealerCode}, this.EmployeeTargetListOperationCompleted, userState);
        }

        /// <summary>
        /// Completion entry point for the target-list request.
        /// </summary>
        private void OnEmployeeTargetListOperationCompleted(object arg) {
            // Nothing happens unless EmployeeTargetListCompletedEvent has subscribers.
            if ((this.EmployeeTargetListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Status and results pass unchanged into EmployeeTargetListCompletedEventArgs.
                this.EmployeeTargetListCompletedEvent(this, new EmployeeTargetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a whole DataSet in the request body and receives a DataSet back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeTargetSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeTargetSave(System.Data.DataSet dsEmployeeTarget, string strDealerCode) {
            // The caller's DataSet is serialized into the request; the returned object is a
            // different DataSet rebuilt from the reply.
            object[] results = this.Invoke("EmployeeTargetSave", new object[] {
                        dsEmployeeTarget,
                        strDealerCode});
            // Rows held by the caller are not replaced by this result, so callers that need the
            // server's version must use the returned object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void EmployeeTargetSaveAsync(System.Data.DataSet dsEmployeeTarget, string strDealerCode) {
            // Forwards the DataSet and dealer code with a null userState.
            this.EmployeeTargetSaveAsync(dsEmployeeTarget, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmployeeTargetSaveAsync(System.Data.DataSet dsEmployeeTarget, string strDealerCode, object userState) {
            // Creates the save callback on first use.
            if ((this.EmployeeTargetSaveOperationCompleted == null)) {
                this.EmployeeTargetSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeTargetSaveOperationCompleted);
            }
            // The DataSet is serialized when the request is sent, so changing it before the call
            // completes may change what the server receives.
            this.InvokeAsync("EmployeeTargetSave", new object[] {
                        dsEmployeeTarget,
                        strDealerCode}, this.EmployeeTargetSaveOperationCompleted, userState);
        }

        /// <summary>
        /// Handles completion of the asynchronous save.
        /// </summary>
        private void OnEmployeeTargetSaveOperationCompleted(object arg) {
            // An unobserved failed save leaves no trace when no handler is attached.
            if ((this.EmployeeTargetSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the reply DataSet and status in EmployeeTargetSaveCompletedEventArgs.
                this.EmployeeTargetSaveCompletedEvent(this, new EmployeeTargetSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a year and the dealer code, with no employee argument.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeTargetListWithNames", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeTargetListWithNames(int iYear, string strDealerCode) {
            // Two entries: year then dealer code.
            object[] results = this.Invoke("EmployeeTargetListWithNames", new object[] {
                        iYear,
                        strDealerCode});
            // Returns the DataSet from the reply, or null.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <remarks/>
        public void EmployeeTargetListWithNamesAsync(int iYear, string strDealerCode) {
            // Null userState overload.
            this.EmployeeTargetListWithNamesAsync(iYear, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmployeeTargetListWithNamesAsync(int iYear, string strDealerCode, object userState) {
            // Sets the callback field for this operation once.
            if ((this.EmployeeTargetListWithNamesOperationCompleted == null)) {
                this.EmployeeTargetListWithNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeTargetListWithNamesOperationCompleted);
            }
            // Queues the request; the result arrives through the completion event.
            this.InvokeAsync("EmployeeTargetListWithNames", new object[] {
                        iYear,
                        strDealerCode}, this.EmployeeTargetListWithNamesOperationCompleted, userState);
        }

        /// <summary>
        /// Completion entry point for the year-wide target list.
        /// </summary>
        private void OnEmployeeTargetListWithNamesOperationCompleted(object arg) {
            // Ignored when EmployeeTargetListWithNamesCompletedEvent is unset.
            if ((this.EmployeeTargetListWithNamesCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes results and status to subscribers with this proxy as sender.
                this.EmployeeTargetListWithNamesCompletedEvent(this, new EmployeeTargetListWithNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends dsChanges as a serialized DataSet and gets a separate DataSet back, in the same
        /// pattern as EmployeeTargetSave.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DepartmentFunctionsSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DepartmentFunctionsSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // Two entries: the DataSet followed by the dealer code.
            object[] results = this.Invoke("DepartmentFunctionsSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The returned DataSet is built from the reply and is not the dsChanges instance
            // passed in.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
