/*
 * Client-side calls to the SOAP operations named in the attributes below, each of which returns a
 * DataSet. Every operation follows one pattern. A blocking method passes its arguments, in
 * parameter order, to Invoke and casts the first result to DataSet. An Async pair forwards to an
 * overload taking userState, which creates one SendOrPostCallback per operation on first use and
 * hands the same arguments to InvokeAsync. The matching On...OperationCompleted handler unwraps
 * InvokeCompletedEventArgs into an operation-specific args type and raises that operation's event,
 * so the callback fields, events and header member are instance state shared across the partial
 * class.
 */
#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <remarks/>
        public void ListCustomerBankAccountAsync(int CustomerID, string strDealerCode, object userState) {
            // The delegate is built only on the first async call made through this instance and is
            // then reused, so every ListCustomerBankAccount completion goes through the same
            // handler without a new allocation per call.
            if ((this.ListCustomerBankAccountOperationCompleted == null)) {
                this.ListCustomerBankAccountOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListCustomerBankAccountOperationCompleted);
            }
            // InvokeAsync returns at once and uses the string to look up this operation's SOAP
            // metadata on the proxy type. The array must follow the parameter order, CustomerID
            // then strDealerCode. The callback is posted through the synchronization context
            // captured here, so a UI caller gets the completion on its own thread.
            this.InvokeAsync("ListCustomerBankAccount", new object[] {
                        CustomerID,
                        strDealerCode}, this.ListCustomerBankAccountOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished asynchronous call, whether it succeeded, faulted or was
        /// cancelled; arg is the InvokeCompletedEventArgs built by InvokeAsync.
        /// </summary>
        private void OnListCustomerBankAccountOperationCompleted(object arg) {
            // With no subscriber the outcome, including any error, is dropped, because nothing
            // else keeps a reference to it.
            if ((this.ListCustomerBankAccountCompleted != null)) {
                // The cast relies on arg coming from InvokeAsync; passing any other object to this
                // handler would throw InvalidCastException.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied unchanged, so a handler
                // receives the same userState object it passed in and can match the completion to
                // its request.
                this.ListCustomerBankAccountCompleted(this, new ListCustomerBankAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerBankAccountSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerBankAccountSave(System.Data.DataSet dsChanges, int CustomerID, string strDealerCode) {
            // Invoke blocks until the response is read. dsChanges is written as a DataSet element
            // of the literal, wrapped body next to CustomerID and strDealerCode. A SOAP fault or
            // transport failure surfaces here as an exception, never as a return value.
            object[] results = this.Invoke("CustomerBankAccountSave", new object[] {
                        dsChanges,
                        CustomerID,
                        strDealerCode});
            // Element 0 of the Invoke results holds the operation's return value. A null there
            // casts to a null DataSet without error, so the caller has to check before use.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerBankAccountSaveAsync(System.Data.DataSet dsChanges, int CustomerID, string strDealerCode) {
            // Forwards with a null userState, so completions of several overlapping calls started
            // this way carry no token to tell them apart.
            this.CustomerBankAccountSaveAsync(dsChanges, CustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerBankAccountSaveAsync(System.Data.DataSet dsChanges, int CustomerID, string strDealerCode, object userState) {
            // Shared by every CustomerBankAccountSave async call on this instance; it is created
            // on the first call only.
            if ((this.CustomerBankAccountSaveOperationCompleted == null)) {
                this.CustomerBankAccountSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerBankAccountSaveOperationCompleted);
            }
            // Same three arguments in the same order as the blocking CustomerBankAccountSave, so
            // both paths produce an identical request body.
            this.InvokeAsync("CustomerBankAccountSave", new object[] {
                        dsChanges,
                        CustomerID,
                        strDealerCode}, this.CustomerBankAccountSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Posted back after the save finishes; it only relays the outcome and never inspects the
        /// returned DataSet.
        /// </summary>
        private void OnCustomerBankAccountSaveOperationCompleted(object arg) {
            // A save that fails while no handler is attached is lost without any trace.
            if ((this.CustomerBankAccountSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args carry the server's DataSet in Results, with Error set instead
                // when the call faulted.
                this.CustomerBankAccountSaveCompleted(this, new CustomerBankAccountSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListWithAccountSummary", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerListWithAccountSummary(int iID, string strDealerCode) {
            // Example: iID 42 and strDealerCode "D1" produce a CustomerListWithAccountSummary
            // wrapper element in the request namespace with children iID=42 and strDealerCode=D1.
            // Because iID is an int, a 0 is still sent as a value.
            object[] results = this.Invoke("CustomerListWithAccountSummary", new object[] {
                        iID,
                        strDealerCode});
            // Cast of the single return value; callers get whatever DataSet shape the service
            // sends back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerListWithAccountSummaryAsync(int iID, string strDealerCode) {
            // Convenience overload; it supplies null for userState.
            this.CustomerListWithAccountSummaryAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerListWithAccountSummaryAsync(int iID, string strDealerCode, object userState) {
            // The null check makes the first call pay for creating the delegate; later calls reuse
            // it.
            if ((this.CustomerListWithAccountSummaryOperationCompleted == null)) {
                this.CustomerListWithAccountSummaryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListWithAccountSummaryOperationCompleted);
            }
            // The operation name must stay identical to the one in the blocking method so both
            // share one SOAP action and wrapper element.
            this.InvokeAsync("CustomerListWithAccountSummary", new object[] {
                        iID,
                        strDealerCode}, this.CustomerListWithAccountSummaryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Marshalled to the caller's context before the event fires, so handlers may touch UI
        /// objects directly.
        /// </summary>
        private void OnCustomerListWithAccountSummaryOperationCompleted(object arg) {
            if ((this.CustomerListWithAccountSummaryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw completion into CustomerListWithAccountSummaryCompletedEventArgs
                // before raising the event.
                this.CustomerListWithAccountSummaryCompleted(this, new CustomerListWithAccountSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerOpportunitySelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerOpportunitySelect(int CustomerID, string PhoneNo, string Note, int NetworkID, int status, int BandID, string strDealerCode) {
            // Seven positional arguments: example CustomerID 7, PhoneNo "x", Note "y", NetworkID
            // 3, status 1, BandID 2, strDealerCode "D1" map in that exact order to child elements
            // with those parameter names. The three int criteria are always sent because value
            // types cannot be left out.
            object[] results = this.Invoke("CustomerOpportunitySelect", new object[] {
                        CustomerID,
                        PhoneNo,
                        Note,
                        NetworkID,
                        status,
                        BandID,
                        strDealerCode});
            // Result of the CustomerOpportunitySelect operation cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerOpportunitySelectAsync(int CustomerID, string PhoneNo, string Note, int NetworkID, int status, int BandID, string strDealerCode) {
            // Passes every criterion through unchanged and adds a null userState.
            this.CustomerOpportunitySelectAsync(CustomerID, PhoneNo, Note, NetworkID, status, BandID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerOpportunitySelectAsync(int CustomerID, string PhoneNo, string Note, int NetworkID, int status, int BandID, string strDealerCode, object userState) {
            // Lazily created callback, one per operation per proxy instance.
            if ((this.CustomerOpportunitySelectOperationCompleted == null)) {
                this.CustomerOpportunitySelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerOpportunitySelectOperationCompleted);
            }
            // The array order must mirror the blocking overload; swapping NetworkID and BandID
            // would still compile, since both are int, but would send each value under the other's
            // element.
            this.InvokeAsync("CustomerOpportunitySelect", new object[] {
                        CustomerID,
                        PhoneNo,
                        Note,
                        NetworkID,
                        status,
                        BandID,
                        strDealerCode}, this.CustomerOpportunitySelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for CustomerOpportunitySelect.
        /// </summary>
        private void OnCustomerOpportunitySelectOperationCompleted(object arg) {
            if ((this.CustomerOpportunitySelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerOpportunitySelectCompleted with the copied outcome fields.
                this.CustomerOpportunitySelectCompleted(this, new CustomerOpportunitySelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountBalance", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccountBalance(int CustomerID, string strDealerCode) {
            // Two-argument request; CustomerID and strDealerCode become child elements of the
            // AccountBalance wrapper.
            object[] results = this.Invoke("AccountBalance", new object[] {
                        CustomerID,
                        strDealerCode});
            // The balance data comes back as a DataSet, not a scalar, so callers read it from its
            // tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void AccountBalanceAsync(int CustomerID, string strDealerCode) {
            // Null userState overload.
            this.AccountBalanceAsync(CustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void AccountBalanceAsync(int CustomerID, string strDealerCode, object userState) {
            // Created once, then reused for every AccountBalance async call on this proxy.
            if ((this.AccountBalanceOperationCompleted == null)) {
                this.AccountBalanceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountBalanceOperationCompleted);
            }
            // Hands the request to the background send and returns immediately.
            this.InvokeAsync("AccountBalance", new object[] {
                        CustomerID,
                        strDealerCode}, this.AccountBalanceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Relays the AccountBalance outcome to the event named AccountBalanceCompletedEvent.
        /// </summary>
        private void OnAccountBalanceOperationCompleted(object arg) {
            // Nothing is raised when no handler is attached to AccountBalanceCompletedEvent.
            if ((this.AccountBalanceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args type for this operation is AccountBalanceCompletedEventArgs, built from
                // the same four fields as every other handler here.
                this.AccountBalanceCompletedEvent(this, new AccountBalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerList(int iID, string strDealerCode) {
            // Because of the SoapHeaderAttribute above, the value of the proxy member named
            // cCalritroAuthenticationValue is written into the SOAP header of this request. The
            // async overloads name the same operation, so they send it too.
            object[] results = this.Invoke("CustomerList", new object[] {
                        iID,
                        strDealerCode});
            // Return value cast; a null response element yields a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerListAsync(int iID, string strDealerCode) {
            // Null userState overload of the header-carrying CustomerList call.
            this.CustomerListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerListAsync(int iID, string strDealerCode, object userState) {
            // The callback for CustomerList is kept apart from the one for the overload that takes
            // bCheckCreditTerms, so the two operations raise different events.
            if ((this.CustomerListOperationCompleted == null)) {
                this.CustomerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListOperationCompleted);
            }
            // "CustomerList" selects the two-parameter overload's metadata, including its header
            // and SOAP action.
            this.InvokeAsync("CustomerList", new object[] {
                        iID,
                        strDealerCode}, this.CustomerListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the two-parameter CustomerList.
        /// </summary>
        private void OnCustomerListOperationCompleted(object arg) {
            if ((this.CustomerListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerListCompletedEvent.
                this.CustomerListCompletedEvent(this, new CustomerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerList1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListWithCreditTerms", RequestElementName="CustomerListWithCreditTerms", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerListWithCreditTermsResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerListWithCreditTermsResult")]
        public System.Data.DataSet CustomerList(int iID, bool bCheckCreditTerms, string strDealerCode) {
            // The string "CustomerList1" matches the MessageName in the WebMethod attribute, which
            // is how Invoke tells this overload from the two-parameter CustomerList. Its SOAP
            // action and request element are CustomerListWithCreditTerms, so the wire call differs
            // from the other overload, with bCheckCreditTerms sent between iID and strDealerCode.
            object[] results = this.Invoke("CustomerList1", new object[] {
                        iID,
                        bCheckCreditTerms,
                        strDealerCode});
            // The XmlElement attribute on the return maps the CustomerListWithCreditTermsResult
            // element onto this value before the cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerList1Async(int iID, bool bCheckCreditTerms, string strDealerCode) {
            // Uses the CustomerList1 name because async methods cannot be overloaded on the same
            // event pattern; it supplies null for userState.
            this.CustomerList1Async(iID, bCheckCreditTerms, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerList1Async(int iID, bool bCheckCreditTerms, string strDealerCode, object userState) {
            // Separate callback field, so completions of this overload never fire
            // CustomerListCompletedEvent.
            if ((this.CustomerList1OperationCompleted == null)) {
                this.CustomerList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerList1OperationCompleted);
            }
            // Passing "CustomerList1" again applies the same MessageName lookup, header and
            // CustomerListWithCreditTerms action as the blocking overload.
            this.InvokeAsync("CustomerList1", new object[] {
                        iID,
                        bCheckCreditTerms,
                        strDealerCode}, this.CustomerList1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for the credit-terms overload.
        /// </summary>
        private void OnCustomerList1OperationCompleted(object arg) {
            if ((this.CustomerList1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerList1CompletedEvent with CustomerList1CompletedEventArgs.
                this.CustomerList1CompletedEvent(this, new CustomerList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListHeaderOnly", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerListHeaderOnly(int iID, string strDealerCode) {
            // Also carries the cCalritroAuthenticationValue header; iID and strDealerCode form the
            // wrapped body.
            object[] results = this.Invoke("CustomerListHeaderOnly", new object[] {
                        iID,
                        strDealerCode});
            // Result of CustomerListHeaderOnly cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerListHeaderOnlyAsync(int iID, string strDealerCode) {
            // Null userState overload.
            this.CustomerListHeaderOnlyAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerListHeaderOnlyAsync(int iID, string strDealerCode, object userState) {
            // Created once per instance on first use.
            if ((this.CustomerListHeaderOnlyOperationCompleted == null)) {
                this.CustomerListHeaderOnlyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListHeaderOnlyOperationCompleted);
            }
            // Same operation name and argument order as the blocking call.
            this.InvokeAsync("CustomerListHeaderOnly", new object[] {
                        iID,
                        strDealerCode}, this.CustomerListHeaderOnlyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for CustomerListHeaderOnly.
        /// </summary>
        private void OnCustomerListHeaderOnlyOperationCompleted(object arg) {
            if ((this.CustomerListHeaderOnlyCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerListHeaderOnlyCompletedEvent.
                this.CustomerListHeaderOnlyCompletedEvent(this, new CustomerListHeaderOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The changes DataSet is serialized in full into the request; this operation has no
            // SoapHeaderAttribute, so no authentication header value is attached.
            object[] results = this.Invoke("CustomerSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The DataSet returned by the service replaces nothing locally; the caller decides
            // whether to merge it into its own data.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Null userState overload.
            this.CustomerSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Lazily built callback for CustomerSave.
            if ((this.CustomerSaveOperationCompleted == null)) {
                this.CustomerSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSaveOperationCompleted);
            }
            // dsChanges first, strDealerCode second, matching the blocking method.
            this.InvokeAsync("CustomerSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.CustomerSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for CustomerSave.
        /// </summary>
        private void OnCustomerSaveOperationCompleted(object arg) {
            if ((this.CustomerSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerSaveCompletedEvent.
                this.CustomerSaveCompletedEvent(this, new CustomerSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSavewithTransection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerSavewithTransection(System.Data.DataSet dsChanges, string strDealerCode) {
            // Same two-parameter shape as CustomerSave but a different SOAP action,
            // CustomerSavewithTransection, so the service routes it to a separate operation. Like
            // CustomerSave, it sends no header.
            object[] results = this.Invoke("CustomerSavewithTransection", new object[] {
                        dsChanges,
                        strDealerCode});
            // Return value cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerSavewithTransectionAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Null userState overload.
            this.CustomerSavewithTransectionAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerSavewithTransectionAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Separate callback field from CustomerSave, so the two save operations raise separate
            // events.
            if ((this.CustomerSavewithTransectionOperationCompleted == null)) {
                this.CustomerSavewithTransectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSavewithTransectionOperationCompleted);
            }
            // Operation name must match the blocking method exactly for the metadata lookup.
            this.InvokeAsync("CustomerSavewithTransection", new object[] {
                        dsChanges,
                        strDealerCode}, this.CustomerSavewithTransectionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for CustomerSavewithTransection.
        /// </summary>
        private void OnCustomerSavewithTransectionOperationCompleted(object arg) {
            if ((this.CustomerSavewithTransectionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerSavewithTransectionCompletedEvent.
                this.CustomerSavewithTransectionCompletedEvent(this, new CustomerSavewithTransectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailCustomerSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RetailCustomerSave(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode) {
            // Six DataSets and a dealer code are sent as separate child elements named after the
            // parameters. Array position decides which element each goes under: swapping dsContact
            // and dsAddress would compile, since both are DataSet, but the service would read
            // contact rows as addresses.
            object[] results = this.Invoke("RetailCustomerSave", new object[] {
                        dsCustomer,
                        dsContact,
                        dsAddress,
                        dsCustomerType,
                        ContactCommunication,
                        dsCustomerExternalConnection,
                        strDealerCode});
            // The single returned DataSet is the service's reply to the combined save.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void RetailCustomerSaveAsync(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode) {
            // Null userState overload.
            this.RetailCustomerSaveAsync(dsCustomer, dsContact, dsAddress, dsCustomerType, ContactCommunication, dsCustomerExternalConnection, strDealerCode, null);
        }
        
        /// <remarks/>
        public void RetailCustomerSaveAsync(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode, object userState) {
            // Created once per instance.
            if ((this.RetailCustomerSaveOperationCompleted == null)) {
                this.RetailCustomerSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailCustomerSaveOperationCompleted);
            }
            // The seven arguments are repeated in the blocking order.
            this.InvokeAsync("RetailCustomerSave", new object[] {
                        dsCustomer,
                        dsContact,
                        dsAddress,
                        dsCustomerType,
                        ContactCommunication,
                        dsCustomerExternalConnection,
                        strDealerCode}, this.RetailCustomerSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for RetailCustomerSave.
        /// </summary>
        private void OnRetailCustomerSaveOperationCompleted(object arg) {
            if ((this.RetailCustomerSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises RetailCustomerSaveCompletedEvent.
                this.RetailCustomerSaveCompletedEvent(this, new RetailCustomerSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RetailCustomerSaveOnce", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RetailCustomerSaveOnce(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, int iCustomerID, System.Data.DataSet dsbank, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode) {
            // Nine positional arguments with the int iCustomerID sixth, between
            // ContactCommunication and dsbank. Unlike RetailCustomerSave, this call carries the
            // cCalritroAuthenticationValue header and an extra bank DataSet.
            object[] results = this.Invoke("RetailCustomerSaveOnce", new object[] {
                        dsCustomer,
                        dsContact,
                        dsAddress,
                        dsCustomerType,
                        ContactCommunication,
                        iCustomerID,
                        dsbank,
                        dsCustomerExternalConnection,
                        strDealerCode});
            // Return value cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void RetailCustomerSaveOnceAsync(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, int iCustomerID, System.Data.DataSet dsbank, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode) {
            // Null userState overload.
            this.RetailCustomerSaveOnceAsync(dsCustomer, dsContact, dsAddress, dsCustomerType, ContactCommunication, iCustomerID, dsbank, dsCustomerExternalConnection, strDealerCode, null);
        }
        
        /// <remarks/>
        public void RetailCustomerSaveOnceAsync(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, int iCustomerID, System.Data.DataSet dsbank, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode, object userState) {
            // Lazily built callback for RetailCustomerSaveOnce.
            if ((this.RetailCustomerSaveOnceOperationCompleted == null)) {
                this.RetailCustomerSaveOnceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRetailCustomerSaveOnceOperationCompleted);
            }
            // Keeps iCustomerID in sixth place; moving it would shift every later DataSet to the
            // wrong element.
            this.InvokeAsync("RetailCustomerSaveOnce", new object[] {
                        dsCustomer,
                        dsContact,
                        dsAddress,
                        dsCustomerType,
                        ContactCommunication,
                        iCustomerID,
                        dsbank,
                        dsCustomerExternalConnection,
                        strDealerCode}, this.RetailCustomerSaveOnceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for RetailCustomerSaveOnce.
        /// </summary>
        private void OnRetailCustomerSaveOnceOperationCompleted(object arg) {
            if ((this.RetailCustomerSaveOnceCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises RetailCustomerSaveOnceCompletedEvent.
                this.RetailCustomerSaveOnceCompletedEvent(this, new RetailCustomerSaveOnceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerSearch(string sFirstName, string sLastName, string sOrganisationName, string sReference, bool Active, string PostCode, string sCustomerType, string strDealerCode, bool isApproved, string sAlternativeRef, int iCustomerCategoryID, string sPhone, int iAccountManagerID, string sNetworkDealerCode) {
            // Fourteen criteria, sent with the authentication header. strDealerCode sits eighth
            // and sNetworkDealerCode last. The bools Active and isApproved and the ints
            // iCustomerCategoryID and iAccountManagerID are value types, so they are always sent;
            // for example Active=false is transmitted as false, not left out.
            object[] results = this.Invoke("CustomerSearch", new object[] {
                        sFirstName,
                        sLastName,
                        sOrganisationName,
                        sReference,
                        Active,
                        PostCode,
                        sCustomerType,
                        strDealerCode,
                        isApproved,
                        sAlternativeRef,
                        iCustomerCategoryID,
                        sPhone,
                        iAccountManagerID,
                        sNetworkDealerCode});
            // Search results come back as one DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerSearchAsync(string sFirstName, string sLastName, string sOrganisationName, string sReference, bool Active, string PostCode, string sCustomerType, string strDealerCode, bool isApproved, string sAlternativeRef, int iCustomerCategoryID, string sPhone, int iAccountManagerID, string sNetworkDealerCode) {
            // Null userState overload carrying all fourteen criteria.
            this.CustomerSearchAsync(sFirstName, sLastName, sOrganisationName, sReference, Active, PostCode, sCustomerType, strDealerCode, isApproved, sAlternativeRef, iCustomerCategoryID, sPhone, iAccountManagerID, sNetworkDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerSearchAsync(string sFirstName, string sLastName, string sOrganisationName, string sReference, bool Active, string PostCode, string sCustomerType, string strDealerCode, bool isApproved, string sAlternativeRef, int iCustomerCategoryID, string sPhone, int iAccountManagerID, string sNetworkDealerCode, object userState) {
            // Created on the first search and reused for later ones.
            if ((this.CustomerSearchOperationCompleted == null)) {
                this.CustomerSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchOperationCompleted);
            }
            // Order must match the blocking CustomerSearch exactly; several neighbours share a
            // type, so a swap would compile yet send values under the wrong elements.
            this.InvokeAsync("CustomerSearch", new object[] {
                        sFirstName,
                        sLastName,
                        sOrganisationName,
                        sReference,
                        Active,
                        PostCode,
                        sCustomerType,
                        strDealerCode,
                        isApproved,
                        sAlternativeRef,
                        iCustomerCategoryID,
                        sPhone,
                        iAccountManagerID,
                        sNetworkDealerCode}, this.CustomerSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion relay for CustomerSearch.
        /// </summary>
        private void OnCustomerSearchOperationCompleted(object arg) {
            if ((this.CustomerSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CustomerSearchCompletedEvent.
                this.CustomerSearchCompletedEvent(this, new CustomerSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteAddressListwithDefualt", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteAddressListwithDefualt(int SiteID, string strDealerCode) {
            // SiteID and strDealerCode form the wrapped body of the SiteAddressListwithDefualt
            // action; no header is attached.
            object[] results = this.Invoke("SiteAddressListwithDefualt", new object[] {
                        SiteID,
                        strDealerCode});
            // Return value cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SiteAddressListwithDefualtAsync(int SiteID, string strDealerCode) {
            // Null userState overload.
            this.SiteAddressListwithDefualtAsync(SiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SiteAddressListwithDefualtAsync(int SiteID, string strDealerCode, object userState) {
            // Lazily created callback bound to OnSiteAddressListwithDefualtOperationCompleted.
            if ((this.SiteAddressListwithDefualtOperationCompleted == null)) {
                this.SiteAddressListwithDefualtOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSiteAddressListwithDefualtOperationCompleted);
            }
            // Starts the call in the background with the same argument order as the blocking
            // method.
            this.InvokeAsync("SiteAddressListwithDefualt", new object[] {
                        SiteID,
                        strDealerCode}, this.SiteAddressListwithDefualtOperationCompleted, userState);
        }
    }

#pragma warning restore 1591
}
