/*
 * Adds SOAP client calls to the partial proxy class wsMain for connection searches, phone-number
 * and connection-status lookups, temporary product ID insertion, sale-return searches and
 * sale-return lookup loads, each returning a DataSet. Each blocking method packs its arguments
 * into an object array in signature order, hands them to the base class Invoke under the
 * operation's name, and casts the first result element to DataSet. Each asynchronous pair has a
 * short overload that forwards with a null userState and a full overload that creates and caches a
 * SendOrPostCallback on first use and then calls InvokeAsync. When a call finishes, the base class
 * runs the private On...Completed handler, which wraps the InvokeCompletedEventArgs in an
 * operation-specific event args object and raises the matching Completed event if anything
 * subscribes. The cached callback fields and the Completed events are per-instance state shared by
 * every asynchronous call to the same operation.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public void ConnectionSearchForConnectAfterDispatchCompleteAsync(System.Int32 DespatchID, System.Int32 ConnectionStatusID, System.Boolean AllConnection, System.Int32 SiteID, System.Int32 LogedInEmployeeID, string DealerCode, object userState) {
            // The callback delegate is built once per proxy instance and reused, so later
            // asynchronous calls to this operation do not allocate a new delegate; it is null only
            // until the first call.
            if ((this.ConnectionSearchForConnectAfterDispatchCompleteOperationCompleted == null)) {
                // The delegate points at the private handler below, which converts the base
                // class's generic completion data into this operation's typed event.
                this.ConnectionSearchForConnectAfterDispatchCompleteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionSearchForConnectAfterDispatchCompleteOperationCompleted);
            }
            // InvokeAsync finds the SOAP method metadata by the name string, so the string must
            // match a method on this class that carries the SOAP attributes. The array order must
            // follow that method's parameters: DespatchID goes to element 0 and DealerCode to
            // element 5. The userState lets several outstanding calls be told apart and is the key
            // CancelAsync matches.
            this.InvokeAsync("ConnectionSearchForConnectAfterDispatchComplete", new object[] {
                        DespatchID,
                        ConnectionStatusID,
                        AllConnection,
                        SiteID,
                        LogedInEmployeeID,
                        DealerCode}, this.ConnectionSearchForConnectAfterDispatchCompleteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the base class posts completion, which happens through the synchronization
        /// context that was current when InvokeAsync was called, so in a UI app the handler runs on
        /// the thread that started the call.
        /// </summary>
        private void OnConnectionSearchForConnectAfterDispatchCompleteOperationCompleted(object arg) {
            // With no subscriber the result, any error and the cancellation flag are dropped
            // without notice.
            if ((this.ConnectionSearchForConnectAfterDispatchCompleteCompleted != null)) {
                // The base class always passes InvokeCompletedEventArgs here, so the cast does not
                // fail for callbacks this class registers itself.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed through unchanged; a failed
                // call arrives with Error set instead of a thrown exception.
                this.ConnectionSearchForConnectAfterDispatchCompleteCompleted(this, new ConnectionSearchForConnectAfterDispatchCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionSearchForConnectWhenDispatching", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionSearchForConnectWhenDispatching(System.Int32 SaleOrderID, System.Int32 ConnectionStatusID, System.Boolean AllConnection, System.Int32 SiteID, System.Int32 LogedInEmployeeID, string DealerCode) {
            // This is the one method in this group marked to send the cCalritroAuthenticationValue
            // SOAP header, so that member's value is serialized into the request header. Invoke
            // blocks the calling thread until the response arrives or the proxy's timeout expires.
            // A SOAP fault or a transport failure comes back as an exception.
            object[] results = this.Invoke("ConnectionSearchForConnectWhenDispatching", new object[] {
                        SaleOrderID,
                        ConnectionStatusID,
                        AllConnection,
                        SiteID,
                        LogedInEmployeeID,
                        DealerCode});
            // Element 0 holds the deserialized return value. A null response stays null after the
            // cast, and a value of another type throws InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionSearchForConnectWhenDispatchingAsync(System.Int32 SaleOrderID, System.Int32 ConnectionStatusID, System.Boolean AllConnection, System.Int32 SiteID, System.Int32 LogedInEmployeeID, string DealerCode) {
            // Forwards with a null userState. Such a call can still be awaited through the
            // Completed event, but it cannot be targeted by CancelAsync with a specific state.
            this.ConnectionSearchForConnectWhenDispatchingAsync(SaleOrderID, ConnectionStatusID, AllConnection, SiteID, LogedInEmployeeID, DealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionSearchForConnectWhenDispatchingAsync(System.Int32 SaleOrderID, System.Int32 ConnectionStatusID, System.Boolean AllConnection, System.Int32 SiteID, System.Int32 LogedInEmployeeID, string DealerCode, object userState) {
            // The lazy setup is the same as in the other operations, but the cached field belongs
            // to this operation only. Each operation keeps its own callback so that completions
            // raise the correct event.
            if ((this.ConnectionSearchForConnectWhenDispatchingOperationCompleted == null)) {
                // The handler bound here raises
                // ConnectionSearchForConnectWhenDispatchingCompleted. Binding it to another
                // operation's handler would send results to the wrong event.
                this.ConnectionSearchForConnectWhenDispatchingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionSearchForConnectWhenDispatchingOperationCompleted);
            }
            // The six arguments are sent in the same order as in the blocking call. SaleOrderID is
            // element 0, ConnectionStatusID element 1, AllConnection element 2, SiteID element 3,
            // LogedInEmployeeID element 4 and DealerCode element 5. This call is made without
            // waiting for the response.
            this.InvokeAsync("ConnectionSearchForConnectWhenDispatching", new object[] {
                        SaleOrderID,
                        ConnectionStatusID,
                        AllConnection,
                        SiteID,
                        LogedInEmployeeID,
                        DealerCode}, this.ConnectionSearchForConnectWhenDispatchingOperationCompleted, userState);
        }
        
        /// <summary>
        /// The completion handler for ConnectionSearchForConnectWhenDispatching. It repackages the
        /// base class result into this operation's own event args type so subscribers receive a
        /// typed result.
        /// </summary>
        private void OnConnectionSearchForConnectWhenDispatchingOperationCompleted(object arg) {
            // The event is read when completion fires, so a handler must be attached before the
            // response arrives to be notified.
            if ((this.ConnectionSearchForConnectWhenDispatchingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The new args object holds the Results array as received. Element 0 is the same
                // value the blocking method would have cast to DataSet.
                this.ConnectionSearchForConnectWhenDispatchingCompleted(this, new ConnectionSearchForConnectWhenDispatchingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetSamePhoneNumberInActiveConnections", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetSamePhoneNumberInActiveConnections(string PhoneNumber, string strDealerCode) {
            // Sends two strings, PhoneNumber first and strDealerCode second. No SOAP header
            // attribute is declared on this method, so no header member is attached to this
            // request.
            object[] results = this.Invoke("GetSamePhoneNumberInActiveConnections", new object[] {
                        PhoneNumber,
                        strDealerCode});
            // Only the first result element is used. The cast turns the deserialized value into
            // the DataSet returned to the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetSamePhoneNumberInActiveConnectionsAsync(string PhoneNumber, string strDealerCode) {
            // The null-state overload. It is kept so callers without a state object have a shorter
            // signature, and it shares the cached callback with the full overload.
            this.GetSamePhoneNumberInActiveConnectionsAsync(PhoneNumber, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetSamePhoneNumberInActiveConnectionsAsync(string PhoneNumber, string strDealerCode, object userState) {
            // Concurrent calls reuse the one cached delegate. The userState passed through
            // InvokeAsync, not the delegate, is what separates their completions.
            if ((this.GetSamePhoneNumberInActiveConnectionsOperationCompleted == null)) {
                this.GetSamePhoneNumberInActiveConnectionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSamePhoneNumberInActiveConnectionsOperationCompleted);
            }
            // The names in the array are not sent; only the positions matter. Swapping PhoneNumber
            // and strDealerCode here would send each value under the other's parameter.
            this.InvokeAsync("GetSamePhoneNumberInActiveConnections", new object[] {
                        PhoneNumber,
                        strDealerCode}, this.GetSamePhoneNumberInActiveConnectionsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetSamePhoneNumberInActiveConnectionsCompleted with the result, error,
        /// cancellation flag and caller state of one finished call.
        /// </summary>
        private void OnGetSamePhoneNumberInActiveConnectionsOperationCompleted(object arg) {
            if ((this.GetSamePhoneNumberInActiveConnectionsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers should check Error and Cancelled on the args before using the
                // result, because a failed or cancelled call still reaches this line.
                this.GetSamePhoneNumberInActiveConnectionsCompleted(this, new GetSamePhoneNumberInActiveConnectionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetConnectionStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetConnectionStatusList(bool bWithoutSubStatus, string strDealerCode) {
            // The bool bWithoutSubStatus is serialized as an XML boolean value ahead of the dealer
            // code. The server decides what the flag changes in the returned DataSet.
            object[] results = this.Invoke("GetConnectionStatusList", new object[] {
                        bWithoutSubStatus,
                        strDealerCode});
            // Returns the deserialized DataSet from element 0 of the response, or null if the
            // response carried none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetConnectionStatusListAsync(bool bWithoutSubStatus, string strDealerCode) {
            // Passes null as userState to the four-argument overload, keeping one code path for
            // the asynchronous call.
            this.GetConnectionStatusListAsync(bWithoutSubStatus, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetConnectionStatusListAsync(bool bWithoutSubStatus, string strDealerCode, object userState) {
            // The first asynchronous call creates the callback; the test keeps the delegate from
            // being rebuilt on each later call.
            if ((this.GetConnectionStatusListOperationCompleted == null)) {
                this.GetConnectionStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetConnectionStatusListOperationCompleted);
            }
            // Sends bWithoutSubStatus then strDealerCode and returns at once. The result reaches
            // the caller only through GetConnectionStatusListCompleted.
            this.InvokeAsync("GetConnectionStatusList", new object[] {
                        bWithoutSubStatus,
                        strDealerCode}, this.GetConnectionStatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Maps the generic completion for GetConnectionStatusList onto its typed Completed event.
        /// </summary>
        private void OnGetConnectionStatusListOperationCompleted(object arg) {
            if ((this.GetConnectionStatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState is returned exactly as supplied, letting a subscriber match this
                // completion to the call that started it.
                this.GetConnectionStatusListCompleted(this, new GetConnectionStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TempProductIDInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TempProductIDInsert(System.Data.DataSet ds, string strDealerCode, string strUserName) {
            // Unlike the other calls here, this one sends a whole DataSet as its first argument,
            // followed by the dealer code and user name. The caller's ds is only serialized into
            // the request; any changes made by the server come back only through the returned
            // DataSet.
            object[] results = this.Invoke("TempProductIDInsert", new object[] {
                        ds,
                        strDealerCode,
                        strUserName});
            // The returned DataSet is the deserialized response, a separate object from the ds
            // argument.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TempProductIDInsertAsync(System.Data.DataSet ds, string strDealerCode, string strUserName) {
            // The three-argument form forwards to the full overload with a null state object.
            this.TempProductIDInsertAsync(ds, strDealerCode, strUserName, null);
        }
        
        /// <remarks/>
        public void TempProductIDInsertAsync(System.Data.DataSet ds, string strDealerCode, string strUserName, object userState) {
            // The lazy delegate check is the same as in the other operations. It is safe to repeat
            // because the field is written only while it is still null.
            if ((this.TempProductIDInsertOperationCompleted == null)) {
                this.TempProductIDInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTempProductIDInsertOperationCompleted);
            }
            // The ds, strDealerCode and strUserName values are serialized in this order. The
            // DataSet should not be changed until the call completes, because serialization
            // happens during the asynchronous request.
            this.InvokeAsync("TempProductIDInsert", new object[] {
                        ds,
                        strDealerCode,
                        strUserName}, this.TempProductIDInsertOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the completion of TempProductIDInsert to its subscribers in the typed event
        /// args the event expects.
        /// </summary>
        private void OnTempProductIDInsertOperationCompleted(object arg) {
            if ((this.TempProductIDInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The base class Results array is passed along without being read here. Reading
                // the DataSet is left to the event args type.
                this.TempProductIDInsertCompleted(this, new TempProductIDInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnSearchByInvoiceRefForRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnSearchByInvoiceRefForRetail(string sInvoiceRef, int iInvoiceID, string strDealerCode) {
            // Sends the invoice reference string, the integer invoice ID and the dealer code as
            // three positional arguments. The signature matches SaleReturnSearchByInvoiceRef and
            // RetailSaleReturnSearchByInvoiceId, so only the operation name string tells them
            // apart.
            object[] results = this.Invoke("SaleReturnSearchByInvoiceRefForRetail", new object[] {
                        sInvoiceRef,
                        iInvoiceID,
                        strDealerCode});
            // A missing or null result becomes a null DataSet rather than an exception.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleReturnSearchByInvoiceRefForRetailAsync(string sInvoiceRef, int iInvoiceID, string strDealerCode) {
            // Null-state shorthand for the asynchronous form of
            // SaleReturnSearchByInvoiceRefForRetail.
            this.SaleReturnSearchByInvoiceRefForRetailAsync(sInvoiceRef, iInvoiceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleReturnSearchByInvoiceRefForRetailAsync(string sInvoiceRef, int iInvoiceID, string strDealerCode, object userState) {
            if ((this.SaleReturnSearchByInvoiceRefForRetailOperationCompleted == null)) {
                // Caches a delegate to OnSaleReturnSearchByInvoiceRefForRetailOperationCompleted
                // for this and every later asynchronous call to the operation.
                this.SaleReturnSearchByInvoiceRefForRetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnSearchByInvoiceRefForRetailOperationCompleted);
            }
            // The operation name here must match the blocking method's name exactly, including the
            // ForRetail suffix, or InvokeAsync cannot find its metadata.
            this.InvokeAsync("SaleReturnSearchByInvoiceRefForRetail", new object[] {
                        sInvoiceRef,
                        iInvoiceID,
                        strDealerCode}, this.SaleReturnSearchByInvoiceRefForRetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler that raises SaleReturnSearchByInvoiceRefForRetailCompleted.
        /// </summary>
        private void OnSaleReturnSearchByInvoiceRefForRetailOperationCompleted(object arg) {
            if ((this.SaleReturnSearchByInvoiceRefForRetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnSearchByInvoiceRefForRetailCompleted(this, new SaleReturnSearchByInvoiceRefForRetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnReceiveLookup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnReceiveLookup(string LoginSiteID, string strDealerCode) {
            // LoginSiteID is declared as a string here, while SaleReturnLoadWithAllLookUps takes
            // its site ID as an int. The value is sent as text, in the form the service contract
            // for this operation expects.
            object[] results = this.Invoke("DealerReturnReceiveLookup", new object[] {
                        LoginSiteID,
                        strDealerCode});
            // Casts the single returned value to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerReturnReceiveLookupAsync(string LoginSiteID, string strDealerCode) {
            // Forwards to the three-argument overload, supplying null for userState.
            this.DealerReturnReceiveLookupAsync(LoginSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerReturnReceiveLookupAsync(string LoginSiteID, string strDealerCode, object userState) {
            if ((this.DealerReturnReceiveLookupOperationCompleted == null)) {
                // The delegate stored here raises DealerReturnReceiveLookupCompleted once the
                // response is in.
                this.DealerReturnReceiveLookupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerReturnReceiveLookupOperationCompleted);
            }
            // Two arguments, LoginSiteID then strDealerCode, in the same order as the blocking
            // call. Any fault is reported through the event's Error rather than thrown here.
            this.InvokeAsync("DealerReturnReceiveLookup", new object[] {
                        LoginSiteID,
                        strDealerCode}, this.DealerReturnReceiveLookupOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the base class completion for DealerReturnReceiveLookup into its typed event.
        /// </summary>
        private void OnDealerReturnReceiveLookupOperationCompleted(object arg) {
            if ((this.DealerReturnReceiveLookupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerReturnReceiveLookupCompleted(this, new DealerReturnReceiveLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnSearchByInvoiceRef", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnSearchByInvoiceRef(string sInvoiceRef, int iInvoiceID, string strDealerCode) {
            // It has the same three parameters as the ForRetail and ById variants. The operation
            // string picks which server method runs, so copying one of these methods without
            // updating the string would silently call the wrong operation.
            object[] results = this.Invoke("SaleReturnSearchByInvoiceRef", new object[] {
                        sInvoiceRef,
                        iInvoiceID,
                        strDealerCode});
            // Element 0 of the response is the DataSet returned to the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleReturnSearchByInvoiceRefAsync(string sInvoiceRef, int iInvoiceID, string strDealerCode) {
            // Forwards with a null userState to the full asynchronous overload.
            this.SaleReturnSearchByInvoiceRefAsync(sInvoiceRef, iInvoiceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleReturnSearchByInvoiceRefAsync(string sInvoiceRef, int iInvoiceID, string strDealerCode, object userState) {
            if ((this.SaleReturnSearchByInvoiceRefOperationCompleted == null)) {
                // Creates on first use the callback for SaleReturnSearchByInvoiceRef, kept apart
                // from the ForRetail variant's callback.
                this.SaleReturnSearchByInvoiceRefOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnSearchByInvoiceRefOperationCompleted);
            }
            // Starts the request with the invoice reference, invoice ID and dealer code, and
            // returns before the server answers.
            this.InvokeAsync("SaleReturnSearchByInvoiceRef", new object[] {
                        sInvoiceRef,
                        iInvoiceID,
                        strDealerCode}, this.SaleReturnSearchByInvoiceRefOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnSearchByInvoiceRefCompleted with the finished call's data.
        /// </summary>
        private void OnSaleReturnSearchByInvoiceRefOperationCompleted(object arg) {
            if ((this.SaleReturnSearchByInvoiceRefCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnSearchByInvoiceRefCompleted(this, new SaleReturnSearchByInvoiceRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailSaleReturnSearchByInvoiceRef", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RetailSaleReturnSearchByInvoiceRef(string sInvoiceRef, string strDealerCode) {
            // This variant sends only the invoice reference and the dealer code, with no invoice
            // ID. That makes its argument array two elements long instead of three.
            object[] results = this.Invoke("RetailSaleReturnSearchByInvoiceRef", new object[] {
                        sInvoiceRef,
                        strDealerCode});
            // The cast expects a DataSet in the first result slot, as in the other lookups.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void RetailSaleReturnSearchByInvoiceRefAsync(string sInvoiceRef, string strDealerCode) {
            // Null-state forwarder for RetailSaleReturnSearchByInvoiceRefAsync.
            this.RetailSaleReturnSearchByInvoiceRefAsync(sInvoiceRef, strDealerCode, null);
        }
        
        /// <remarks/>
        public void RetailSaleReturnSearchByInvoiceRefAsync(string sInvoiceRef, string strDealerCode, object userState) {
            if ((this.RetailSaleReturnSearchByInvoiceRefOperationCompleted == null)) {
                // Binds the handler that raises RetailSaleReturnSearchByInvoiceRefCompleted.
                this.RetailSaleReturnSearchByInvoiceRefOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailSaleReturnSearchByInvoiceRefOperationCompleted);
            }
            // The two-element array must match the two-parameter signature of
            // RetailSaleReturnSearchByInvoiceRef. Adding a parameter there means adding an element
            // here in the same position.
            this.InvokeAsync("RetailSaleReturnSearchByInvoiceRef", new object[] {
                        sInvoiceRef,
                        strDealerCode}, this.RetailSaleReturnSearchByInvoiceRefOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles completion of RetailSaleReturnSearchByInvoiceRef.
        /// </summary>
        private void OnRetailSaleReturnSearchByInvoiceRefOperationCompleted(object arg) {
            if ((this.RetailSaleReturnSearchByInvoiceRefCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RetailSaleReturnSearchByInvoiceRefCompleted(this, new RetailSaleReturnSearchByInvoiceRefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailSaleReturnSearchByInvoiceId", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RetailSaleReturnSearchByInvoiceId(string sInvoiceRef, int iInvoiceID, string strDealerCode) {
            // Although the name ends in Id, the method still sends sInvoiceRef as well as
            // iInvoiceID, in that order, then the dealer code. Both values are passed, and the
            // server decides which one it uses.
            object[] results = this.Invoke("RetailSaleReturnSearchByInvoiceId", new object[] {
                        sInvoiceRef,
                        iInvoiceID,
                        strDealerCode});
            // Returns the server's DataSet from the first result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void RetailSaleReturnSearchByInvoiceIdAsync(string sInvoiceRef, int iInvoiceID, string strDealerCode) {
            // Supplies null for userState and forwards to the four-argument overload.
            this.RetailSaleReturnSearchByInvoiceIdAsync(sInvoiceRef, iInvoiceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void RetailSaleReturnSearchByInvoiceIdAsync(string sInvoiceRef, int iInvoiceID, string strDealerCode, object userState) {
            if ((this.RetailSaleReturnSearchByInvoiceIdOperationCompleted == null)) {
                // Builds the RetailSaleReturnSearchByInvoiceId callback once and stores it for
                // reuse.
                this.RetailSaleReturnSearchByInvoiceIdOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailSaleReturnSearchByInvoiceIdOperationCompleted);
            }
            // The three arguments keep the order sInvoiceRef, iInvoiceID, strDealerCode, matching
            // the blocking method.
            this.InvokeAsync("RetailSaleReturnSearchByInvoiceId", new object[] {
                        sInvoiceRef,
                        iInvoiceID,
                        strDealerCode}, this.RetailSaleReturnSearchByInvoiceIdOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises RetailSaleReturnSearchByInvoiceIdCompleted for each finished asynchronous call
        /// that has a subscriber.
        /// </summary>
        private void OnRetailSaleReturnSearchByInvoiceIdOperationCompleted(object arg) {
            if ((this.RetailSaleReturnSearchByInvoiceIdCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RetailSaleReturnSearchByInvoiceIdCompleted(this, new RetailSaleReturnSearchByInvoiceIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnSearchByBarCode", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnSearchByBarCode(string sBarbode, string strDealerCode) {
            // The first argument sBarbode is sent as given, before the dealer code.
            object[] results = this.Invoke("SaleReturnSearchByBarCode", new object[] {
                        sBarbode,
                        strDealerCode});
            // Returns the result as a DataSet; a null result from the service comes back as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleReturnSearchByBarCodeAsync(string sBarbode, string strDealerCode) {
            // The two-argument form forwards to the three-argument one with a null state.
            this.SaleReturnSearchByBarCodeAsync(sBarbode, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleReturnSearchByBarCodeAsync(string sBarbode, string strDealerCode, object userState) {
            if ((this.SaleReturnSearchByBarCodeOperationCompleted == null)) {
                // Caches the delegate for SaleReturnSearchByBarCode completions.
                this.SaleReturnSearchByBarCodeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnSearchByBarCodeOperationCompleted);
            }
            // Sends the barcode and dealer code without blocking; the DataSet arrives later in
            // SaleReturnSearchByBarCodeCompleted.
            this.InvokeAsync("SaleReturnSearchByBarCode", new object[] {
                        sBarbode,
                        strDealerCode}, this.SaleReturnSearchByBarCodeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the completion for SaleReturnSearchByBarCode in its typed event args and raises
        /// the event.
        /// </summary>
        private void OnSaleReturnSearchByBarCodeOperationCompleted(object arg) {
            if ((this.SaleReturnSearchByBarCodeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnSearchByBarCodeCompleted(this, new SaleReturnSearchByBarCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnLoadWithLookUps", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnLoadWithLookUps(string strDealerCode) {
            // The dealer code is the only argument, so the request array has a single element.
            object[] results = this.Invoke("SaleReturnLoadWithLookUps", new object[] {
                        strDealerCode});
            // Returns the DataSet from element 0 of the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleReturnLoadWithLookUpsAsync(string strDealerCode) {
            // Forwards to the two-argument overload with null as the state object.
            this.SaleReturnLoadWithLookUpsAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleReturnLoadWithLookUpsAsync(string strDealerCode, object userState) {
            if ((this.SaleReturnLoadWithLookUpsOperationCompleted == null)) {
                // Stores on first use the delegate that raises SaleReturnLoadWithLookUpsCompleted.
                this.SaleReturnLoadWithLookUpsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnLoadWithLookUpsOperationCompleted);
            }
            // Sends a one-element argument array; its positional layout must still match the
            // single parameter of the blocking method.
            this.InvokeAsync("SaleReturnLoadWithLookUps", new object[] {
                        strDealerCode}, this.SaleReturnLoadWithLookUpsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnLoadWithLookUpsCompleted when its asynchronous call finishes.
        /// </summary>
        private void OnSaleReturnLoadWithLookUpsOperationCompleted(object arg) {
            if ((this.SaleReturnLoadWithLookUpsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnLoadWithLookUpsCompleted(this, new SaleReturnLoadWithLookUpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnLoadWithAllLookUps", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnLoadWithAllLookUps(int iLogedInSiteID, bool bLoadSiteLocation, string strDealerCode) {
            // The int site ID and the bLoadSiteLocation flag come before the dealer code. Passing
            // false for the flag still sends the element, because every parameter is serialized.
            object[] results = this.Invoke("SaleReturnLoadWithAllLookUps", new object[] {
                        iLogedInSiteID,
                        bLoadSiteLocation,
                        strDealerCode});
            // Casts the deserialized response value to DataSet for the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleReturnLoadWithAllLookUpsAsync(int iLogedInSiteID, bool bLoadSiteLocation, string strDealerCode) {
            // Null-state shorthand that keeps both asynchronous entry points on the same code
            // path.
            this.SaleReturnLoadWithAllLookUpsAsync(iLogedInSiteID, bLoadSiteLocation, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleReturnLoadWithAllLookUpsAsync(int iLogedInSiteID, bool bLoadSiteLocation, string strDealerCode, object userState) {
            if ((this.SaleReturnLoadWithAllLookUpsOperationCompleted == null)) {
                // Creates the callback for SaleReturnLoadWithAllLookUps on the first asynchronous
                // call and reuses it afterwards.
                this.SaleReturnLoadWithAllLookUpsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnLoadWithAllLookUpsOperationCompleted);
            }
            // Sends iLogedInSiteID, bLoadSiteLocation and strDealerCode in that order and returns
            // at once.
            this.InvokeAsync("SaleReturnLoadWithAllLookUps", new object[] {
                        iLogedInSiteID,
                        bLoadSiteLocation,
                        strDealerCode}, this.SaleReturnLoadWithAllLookUpsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion for SaleReturnLoadWithAllLookUps into its typed event.
        /// </summary>
        private void OnSaleReturnLoadWithAllLookUpsOperationCompleted(object arg) {
            if ((this.SaleReturnLoadWithAllLookUpsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnLoadWithAllLookUpsCompleted(this, new SaleReturnLoadWithAllLookUpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnListExistingSaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnListExistingSaleOrder(int iSaleOrderID, string strDealerCode) {
            // Sends the integer sale order ID, then the dealer code, and waits for the server's
            // DataSet.
            object[] results = this.Invoke("SaleReturnListExistingSaleOrder", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            // Element 0 carries the return value; the cast hands it back as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleReturnListExistingSaleOrderAsync(int iSaleOrderID, string strDealerCode) {
            // Passes null for userState to the full asynchronous overload.
            this.SaleReturnListExistingSaleOrderAsync(iSaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleReturnListExistingSaleOrderAsync(int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.SaleReturnListExistingSaleOrderOperationCompleted == null)) {
                // Binds the SaleReturnListExistingSaleOrder completion handler the first time an
                // asynchronous call is made.
                this.SaleReturnListExistingSaleOrderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnListExistingSaleOrderOperationCompleted);
            }
            // The sale order ID and dealer code are sent in signature order; the result comes back
            // through SaleReturnListExistingSaleOrderCompleted.
            this.InvokeAsync("SaleReturnListExistingSaleOrder", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.SaleReturnListExistingSaleOrderOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleReturnListExistingSaleOrderCompleted with the call's results, error,
        /// cancellation flag and caller state.
        /// </summary>
        private void OnSaleReturnListExistingSaleOrderOperationCompleted(object arg) {
            if ((this.SaleReturnListExistingSaleOrderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnListExistingSaleOrderCompleted(this, new SaleReturnListExistingSaleOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnListExistingSaleOrderBySaleOr" +
            "derDetailID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleReturnListExistingSaleOrderBySaleOrderDetailID(int iSaleOrderDetailID, string strDealerCode) {
            // Keyed by a sale order detail ID instead of a sale order ID. The operation name
            // string must stay identical to this method's name for Invoke to find its SOAP
            // metadata.
            object[] results = this.Invoke("SaleReturnListExistingSaleOrderBySaleOrderDetailID", new object[] {
                        iSaleOrderDetailID,
                        strDealerCode});
            // Returns the DataSet from the first result element, or null if the response held
            // none.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
