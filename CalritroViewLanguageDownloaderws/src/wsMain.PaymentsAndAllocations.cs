/*
 * Wraps twelve payment, payment-term and allocation operations of a SOAP service, each in the same
 * shape: a blocking method, two non-blocking overloads and a private completion handler. The
 * blocking method packs its arguments into an object array in signature order, sends it through
 * Invoke, and casts the first returned element to a DataSet. The non-blocking overloads create a
 * per-operation SendOrPostCallback on first use and hand it to InvokeAsync. When the response or
 * an error arrives, that callback turns the generic completion arguments into a typed object and
 * raises the matching Completed event declared with the other events of this partial class. The
 * cached callback fields and the events' handler lists are the state these members share across
 * calls.
 */
namespace Calritro.View.Common.ws {
    using System.Data;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// The action string and both namespaces must match the service description; with literal
        /// use and wrapped style the arguments travel as child elements of one element named after
        /// the operation, so renaming a parameter here changes the XML element the service
        /// receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentTermNewList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentTermNewList(bool bCreditTerms, string strDealerCode) {
            // Invoke blocks the calling thread until the reply arrives and throws on a SOAP fault
            // or transport failure instead of returning. The array must follow the method's
            // parameter order, because each element is serialized against the matching parameter:
            // PaymentTermNewList(true, code) sends bCreditTerms as true, then the dealer code.
            object[] results = this.Invoke("PaymentTermNewList", new object[] {
                        bCreditTerms,
                        strDealerCode});
            // Element 0 holds the operation's return value; a null reply element comes back as
            // null, while a value of any other type would throw InvalidCastException on this cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passing null as userState means handlers cannot tell overlapping calls of this operation
        /// apart by UserState.
        /// </summary>
        public void PaymentTermNewListAsync(bool bCreditTerms, string strDealerCode) {
            this.PaymentTermNewListAsync(bCreditTerms, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns once the request is queued; the result reaches the caller only through
        /// PaymentTermNewListCompleted.
        /// </summary>
        public void PaymentTermNewListAsync(bool bCreditTerms, string strDealerCode, object userState) {
            // The delegate is built on the first asynchronous call and reused by every later call
            // of this operation, so no new delegate is allocated per request.
            if ((this.PaymentTermNewListOperationCompleted == null)) {
                this.PaymentTermNewListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentTermNewListOperationCompleted);
            }
            // Same argument order as the blocking path, plus the cached callback and userState;
            // userState comes back unchanged in the event arguments so a handler can match a reply
            // to its request.
            this.InvokeAsync("PaymentTermNewList", new object[] {
                        bCreditTerms,
                        strDealerCode}, this.PaymentTermNewListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when InvokeAsync finishes; arg is the base class's InvokeCompletedEventArgs, which
        /// is cast and rewrapped into the operation's own arguments type for subscribers.
        /// </summary>
        private void OnPaymentTermNewListOperationCompleted(object arg) {
            // With no subscriber the reply, including any error, is dropped; nothing is thrown
            // back to the code that started the call.
            if ((this.PaymentTermNewListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are forwarded as received, so a failed
                // call still raises the event, with Error set, rather than throwing on this path.
                this.PaymentTermNewListCompleted(this, new PaymentTermNewListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends PaymentID and the dealer code and returns whatever DataSet the service replies
        /// with; no check is applied to PaymentID here, so zero or negative values reach the
        /// service unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentList(int PaymentID, string strDealerCode) {
            // The int is boxed into the array; PaymentList(5, code) sends 5 as the PaymentID
            // element and the code after it.
            object[] results = this.Invoke("PaymentList", new object[] {
                        PaymentID,
                        strDealerCode});
            // The reply carries no separate status, so the returned DataSet, or an exception from
            // Invoke, is the only outcome the caller sees.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Delegates to the three-argument overload with a null state object.
        /// </summary>
        public void PaymentListAsync(int PaymentID, string strDealerCode) {
            this.PaymentListAsync(PaymentID, strDealerCode, null);
        }
        
        /// <summary>
        /// Overlapping calls started here share PaymentListOperationCompleted and all raise
        /// PaymentListCompleted; give each a distinct userState to tell their replies apart.
        /// </summary>
        public void PaymentListAsync(int PaymentID, string strDealerCode, object userState) {
            if ((this.PaymentListOperationCompleted == null)) {
                this.PaymentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentListOperationCompleted);
            }
            // Arguments keep the order PaymentID, strDealerCode, as in the blocking method.
            this.InvokeAsync("PaymentList", new object[] {
                        PaymentID,
                        strDealerCode}, this.PaymentListOperationCompleted, userState);
        }
        
        private void OnPaymentListOperationCompleted(object arg) {
            // Testing the event before building arguments skips allocating the typed arguments
            // object when nobody listens.
            if ((this.PaymentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The sender passed to handlers is this proxy, so one handler can serve several
                // proxy instances and tell them apart by sender.
                this.PaymentListCompleted(this, new PaymentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same two-argument shape as PaymentList but keyed by SaleOrderID; it is a separate
        /// operation with its own callback field and event, so results never cross between the two.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentListForSaleFulfilment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentListForSaleFulfilment(int SaleOrderID, string strDealerCode) {
            // SaleOrderID goes first and the dealer code second, matching the parameter order.
            object[] results = this.Invoke("PaymentListForSaleFulfilment", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // A null reply element returns null rather than an empty DataSet, so callers must test
            // for null before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState is passed on, so handlers see UserState as null for calls started here.
        /// </summary>
        public void PaymentListForSaleFulfilmentAsync(int SaleOrderID, string strDealerCode) {
            this.PaymentListForSaleFulfilmentAsync(SaleOrderID, strDealerCode, null);
        }
        
        public void PaymentListForSaleFulfilmentAsync(int SaleOrderID, string strDealerCode, object userState) {
            // The check and assignment are not synchronized; if two threads start this call at
            // once, each may build a delegate, and both delegates route to the same handler
            // method.
            if ((this.PaymentListForSaleFulfilmentOperationCompleted == null)) {
                this.PaymentListForSaleFulfilmentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentListForSaleFulfilmentOperationCompleted);
            }
            // The cached callback is the one InvokeAsync invokes on completion, tying this request
            // to OnPaymentListForSaleFulfilmentOperationCompleted.
            this.InvokeAsync("PaymentListForSaleFulfilment", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.PaymentListForSaleFulfilmentOperationCompleted, userState);
        }
        
        private void OnPaymentListForSaleFulfilmentOperationCompleted(object arg) {
            // Without a handler the completed result is discarded here.
            if ((this.PaymentListForSaleFulfilmentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the typed arguments from the four values of the generic completion object
                // and raises PaymentListForSaleFulfilmentCompleted with this proxy as sender.
                this.PaymentListForSaleFulfilmentCompleted(this, new PaymentListForSaleFulfilmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Keyed by PaymentMethodID with the dealer code last, the same ordering as the other list
        /// calls in this class.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentMethodList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentMethodList(int PaymentMethodID, string strDealerCode) {
            // PaymentMethodList(0, code) sends 0 as the first element; what the service does with
            // zero is decided on its side, not here.
            object[] results = this.Invoke("PaymentMethodList", new object[] {
                        PaymentMethodID,
                        strDealerCode});
            // Casts element 0 to DataSet; any exception from the request surfaces from Invoke
            // before this line runs.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload with no state object.
        /// </summary>
        public void PaymentMethodListAsync(int PaymentMethodID, string strDealerCode) {
            this.PaymentMethodListAsync(PaymentMethodID, strDealerCode, null);
        }
        
        /// <summary>
        /// Each call of this overload is independent; the proxy does not cancel or merge earlier
        /// pending PaymentMethodList requests.
        /// </summary>
        public void PaymentMethodListAsync(int PaymentMethodID, string strDealerCode, object userState) {
            if ((this.PaymentMethodListOperationCompleted == null)) {
                this.PaymentMethodListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentMethodListOperationCompleted);
            }
            // Request arguments, callback and state go to the base class, which performs the
            // network exchange off the calling thread.
            this.InvokeAsync("PaymentMethodList", new object[] {
                        PaymentMethodID,
                        strDealerCode}, this.PaymentMethodListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler shared by all PaymentMethodList asynchronous calls on this proxy instance.
        /// </summary>
        private void OnPaymentMethodListOperationCompleted(object arg) {
            if ((this.PaymentMethodListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState is passed back unchanged, letting a subscriber match this completion
                // to the call that started it.
                this.PaymentMethodListCompleted(this, new PaymentMethodListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a change DataSet with four integers and the dealer code; no parameter is passed by
        /// ref, so whatever the service sends back arrives only as the returned DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentUpdate(System.Data.DataSet dsChanges, int InvoiceID, int SiteID, int EmployeeID, int InvoiceType, string strDealerCode) {
            // Six elements in order dsChanges, InvoiceID, SiteID, EmployeeID, InvoiceType,
            // strDealerCode; swapping two int positions would still compile but send each value
            // under the other's element.
            object[] results = this.Invoke("PaymentUpdate", new object[] {
                        dsChanges,
                        InvoiceID,
                        SiteID,
                        EmployeeID,
                        InvoiceType,
                        strDealerCode});
            // The returned DataSet is a new object built from the reply, separate from the
            // dsChanges instance that was sent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all six values and a null state object to the full overload.
        /// </summary>
        public void PaymentUpdateAsync(System.Data.DataSet dsChanges, int InvoiceID, int SiteID, int EmployeeID, int InvoiceType, string strDealerCode) {
            this.PaymentUpdateAsync(dsChanges, InvoiceID, SiteID, EmployeeID, InvoiceType, strDealerCode, null);
        }
        
        /// <summary>
        /// Until the completion event fires the caller has no result, so code that depends on the
        /// update must wait for PaymentUpdateCompleted.
        /// </summary>
        public void PaymentUpdateAsync(System.Data.DataSet dsChanges, int InvoiceID, int SiteID, int EmployeeID, int InvoiceType, string strDealerCode, object userState) {
            if ((this.PaymentUpdateOperationCompleted == null)) {
                this.PaymentUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentUpdateOperationCompleted);
            }
            // Same six-element order as the blocking call; the two paths must be edited together
            // if the signature changes.
            this.InvokeAsync("PaymentUpdate", new object[] {
                        dsChanges,
                        InvoiceID,
                        SiteID,
                        EmployeeID,
                        InvoiceType,
                        strDealerCode}, this.PaymentUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the base completion object into PaymentUpdateCompletedEventArgs for
        /// subscribers.
        /// </summary>
        private void OnPaymentUpdateOperationCompleted(object arg) {
            if ((this.PaymentUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A call that failed or was cancelled still reaches subscribers, with Error or
                // Cancelled set.
                this.PaymentUpdateCompleted(this, new PaymentUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a change DataSet and dealer code to the validation operation and returns its
        /// DataSet; it is a round trip of its own, separate from the one that makes payments.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReceiveMakeBatchPaymentsValidate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReceiveMakeBatchPaymentsValidate(System.Data.DataSet dsChanges, string strDealerCode) {
            // Two elements: the change set first, then the dealer code.
            object[] results = this.Invoke("ReceiveMakeBatchPaymentsValidate", new object[] {
                        dsChanges,
                        strDealerCode});
            // Whatever validation outcome the service reports is read from this returned DataSet;
            // the proxy adds no check of its own.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts validation with no state object.
        /// </summary>
        public void ReceiveMakeBatchPaymentsValidateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.ReceiveMakeBatchPaymentsValidateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Completion is reported only through ReceiveMakeBatchPaymentsValidateCompleted.
        /// </summary>
        public void ReceiveMakeBatchPaymentsValidateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.ReceiveMakeBatchPaymentsValidateOperationCompleted == null)) {
                this.ReceiveMakeBatchPaymentsValidateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReceiveMakeBatchPaymentsValidateOperationCompleted);
            }
            // The callback cached above is handed to InvokeAsync with the request, so the reply is
            // routed to OnReceiveMakeBatchPaymentsValidateOperationCompleted.
            this.InvokeAsync("ReceiveMakeBatchPaymentsValidate", new object[] {
                        dsChanges,
                        strDealerCode}, this.ReceiveMakeBatchPaymentsValidateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs for each finished validation call started through the asynchronous overloads.
        /// </summary>
        private void OnReceiveMakeBatchPaymentsValidateOperationCompleted(object arg) {
            if ((this.ReceiveMakeBatchPaymentsValidateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the reply as typed event arguments; with no subscriber the branch above
                // skips this and the reply is lost.
                this.ReceiveMakeBatchPaymentsValidateCompleted(this, new ReceiveMakeBatchPaymentsValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the change set and dealer code, against PaymentUpdate's six parameters; the
        /// two are distinct operations, so moving a caller between them also changes which
        /// Completed event reports back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentUpdateWithOutAllocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentUpdateWithOutAllocation(System.Data.DataSet dsChanges, string strDealerCode) {
            // Two-element array matching the parameter order dsChanges, strDealerCode.
            object[] results = this.Invoke("PaymentUpdateWithOutAllocation", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply's first element is returned as the DataSet result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Delegates with a null state object.
        /// </summary>
        public void PaymentUpdateWithOutAllocationAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.PaymentUpdateWithOutAllocationAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the result is delivered through
        /// PaymentUpdateWithOutAllocationCompleted.
        /// </summary>
        public void PaymentUpdateWithOutAllocationAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.PaymentUpdateWithOutAllocationOperationCompleted == null)) {
                this.PaymentUpdateWithOutAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentUpdateWithOutAllocationOperationCompleted);
            }
            // The callback argument ties this request to
            // OnPaymentUpdateWithOutAllocationOperationCompleted.
            this.InvokeAsync("PaymentUpdateWithOutAllocation", new object[] {
                        dsChanges,
                        strDealerCode}, this.PaymentUpdateWithOutAllocationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for this operation's asynchronous calls.
        /// </summary>
        private void OnPaymentUpdateWithOutAllocationOperationCompleted(object arg) {
            if ((this.PaymentUpdateWithOutAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers receive the reply wrapped in
                // PaymentUpdateWithOutAllocationCompletedEventArgs.
                this.PaymentUpdateWithOutAllocationCompleted(this, new PaymentUpdateWithOutAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Twelve arguments: the allocation DataSet, SiteID, EmployeeID, CustomerID, a FromDate and
        /// ToDate pair, four flags, nDate and the dealer code. The three DateTime values go through
        /// XML serialization, where each value's Kind decides whether a time-zone offset is
        /// written.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentAllocationForContra", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentAllocationForContra(System.Data.DataSet dsAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode) {
            // PaymentAllocationForContra and PaymentAllocation take identical parameter lists, so
            // a call compiles against either; only the operation name passed here decides which
            // service operation runs.
            object[] results = this.Invoke("PaymentAllocationForContra", new object[] {
                        dsAllocations,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        bEditPayment,
                        nDate,
                        strDealerCode});
            // Returns the reply's first element as the DataSet result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all twelve values with a null state object.
        /// </summary>
        public void PaymentAllocationForContraAsync(System.Data.DataSet dsAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode) {
            this.PaymentAllocationForContraAsync(dsAllocations, SiteID, EmployeeID, CustomerID, FromDate, ToDate, bUnallocated, bPerchesL, bSalesL, bEditPayment, nDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Every value is passed through as given; FromDate later than ToDate is not rejected here.
        /// </summary>
        public void PaymentAllocationForContraAsync(System.Data.DataSet dsAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode, object userState) {
            if ((this.PaymentAllocationForContraOperationCompleted == null)) {
                this.PaymentAllocationForContraOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentAllocationForContraOperationCompleted);
            }
            // Element order must stay identical to the blocking method's array, since both are
            // serialized against the same parameter list.
            this.InvokeAsync("PaymentAllocationForContra", new object[] {
                        dsAllocations,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        bEditPayment,
                        nDate,
                        strDealerCode}, this.PaymentAllocationForContraOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises PaymentAllocationForContraCompleted for asynchronous calls of this operation
        /// only.
        /// </summary>
        private void OnPaymentAllocationForContraOperationCompleted(object arg) {
            if ((this.PaymentAllocationForContraCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The four completion values are forwarded as received.
                this.PaymentAllocationForContraCompleted(this, new PaymentAllocationForContraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same twelve parameters and order as PaymentAllocationForContra, sent as a different
        /// operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentAllocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentAllocation(System.Data.DataSet dsAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode) {
            // The four flags go in the order bUnallocated, bPerchesL, bSalesL, bEditPayment; they
            // are all bool, so a misordering compiles silently and changes what the service
            // receives.
            object[] results = this.Invoke("PaymentAllocation", new object[] {
                        dsAllocations,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        bEditPayment,
                        nDate,
                        strDealerCode});
            // The returned DataSet is the sole output; the dsAllocations argument is not updated
            // from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload passing null as userState.
        /// </summary>
        public void PaymentAllocationAsync(System.Data.DataSet dsAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode) {
            this.PaymentAllocationAsync(dsAllocations, SiteID, EmployeeID, CustomerID, FromDate, ToDate, bUnallocated, bPerchesL, bSalesL, bEditPayment, nDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts PaymentAllocation without blocking; its reply comes only through
        /// PaymentAllocationCompleted, never through the Contra event.
        /// </summary>
        public void PaymentAllocationAsync(System.Data.DataSet dsAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode, object userState) {
            // The callback field is specific to this operation, separate from
            // PaymentAllocationForContra's field.
            if ((this.PaymentAllocationOperationCompleted == null)) {
                this.PaymentAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentAllocationOperationCompleted);
            }
            // Array order matches the blocking call element for element.
            this.InvokeAsync("PaymentAllocation", new object[] {
                        dsAllocations,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        bEditPayment,
                        nDate,
                        strDealerCode}, this.PaymentAllocationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for PaymentAllocation's asynchronous completions.
        /// </summary>
        private void OnPaymentAllocationOperationCompleted(object arg) {
            if ((this.PaymentAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with this proxy as sender and the typed reply arguments.
                this.PaymentAllocationCompleted(this, new PaymentAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Eleven arguments: a DataSet named Dealers takes the place of the single CustomerID of
        /// the other allocation calls, and CutoffDate takes the place of ToDate; the four flags
        /// keep the same relative order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentAllocationForDealerBatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentAllocationForDealerBatch(System.Data.DataSet Dealers, int SiteID, int EmployeeID, System.DateTime FromDate, System.DateTime CutoffDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode) {
            // CutoffDate sits fifth, where ToDate sits in PaymentAllocation, so arrays copied
            // between these methods need that one element renamed and CustomerID removed.
            object[] results = this.Invoke("PaymentAllocationForDealerBatch", new object[] {
                        Dealers,
                        SiteID,
                        EmployeeID,
                        FromDate,
                        CutoffDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        bEditPayment,
                        nDate,
                        strDealerCode});
            // Returns the reply's first element cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all eleven values with a null state object.
        /// </summary>
        public void PaymentAllocationForDealerBatchAsync(System.Data.DataSet Dealers, int SiteID, int EmployeeID, System.DateTime FromDate, System.DateTime CutoffDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode) {
            this.PaymentAllocationForDealerBatchAsync(Dealers, SiteID, EmployeeID, FromDate, CutoffDate, bUnallocated, bPerchesL, bSalesL, bEditPayment, nDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; completion comes through PaymentAllocationForDealerBatchCompleted.
        /// </summary>
        public void PaymentAllocationForDealerBatchAsync(System.Data.DataSet Dealers, int SiteID, int EmployeeID, System.DateTime FromDate, System.DateTime CutoffDate, bool bUnallocated, bool bPerchesL, bool bSalesL, bool bEditPayment, System.DateTime nDate, string strDealerCode, object userState) {
            // Built once per proxy instance and reused by later calls of this operation.
            if ((this.PaymentAllocationForDealerBatchOperationCompleted == null)) {
                this.PaymentAllocationForDealerBatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentAllocationForDealerBatchOperationCompleted);
            }
            // Same eleven-element order as the blocking call.
            this.InvokeAsync("PaymentAllocationForDealerBatch", new object[] {
                        Dealers,
                        SiteID,
                        EmployeeID,
                        FromDate,
                        CutoffDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        bEditPayment,
                        nDate,
                        strDealerCode}, this.PaymentAllocationForDealerBatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for this operation's asynchronous completions.
        /// </summary>
        private void OnPaymentAllocationForDealerBatchOperationCompleted(object arg) {
            if ((this.PaymentAllocationForDealerBatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the reply in PaymentAllocationForDealerBatchCompletedEventArgs before
                // raising the event.
                this.PaymentAllocationForDealerBatchCompleted(this, new PaymentAllocationForDealerBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same order as PaymentAllocation minus bEditPayment, giving eleven arguments; the first
        /// parameter's name, dsunMatchAllocations, is used as its XML element name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UnMatchAllocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UnMatchAllocation(System.Data.DataSet dsunMatchAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode) {
            // Without bEditPayment, nDate follows bSalesL directly.
            object[] results = this.Invoke("UnMatchAllocation", new object[] {
                        dsunMatchAllocations,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        nDate,
                        strDealerCode});
            // Returns the reply's first element as the DataSet result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState to the full overload.
        /// </summary>
        public void UnMatchAllocationAsync(System.Data.DataSet dsunMatchAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode) {
            this.UnMatchAllocationAsync(dsunMatchAllocations, SiteID, EmployeeID, CustomerID, FromDate, ToDate, bUnallocated, bPerchesL, bSalesL, nDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Reports only through UnMatchAllocationCompleted; ReverseAllocation's event does not fire
        /// for this call.
        /// </summary>
        public void UnMatchAllocationAsync(System.Data.DataSet dsunMatchAllocations, int SiteID, int EmployeeID, int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode, object userState) {
            if ((this.UnMatchAllocationOperationCompleted == null)) {
                this.UnMatchAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUnMatchAllocationOperationCompleted);
            }
            // Eleven elements, matching the blocking call.
            this.InvokeAsync("UnMatchAllocation", new object[] {
                        dsunMatchAllocations,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        nDate,
                        strDealerCode}, this.UnMatchAllocationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for this operation's asynchronous completions.
        /// </summary>
        private void OnUnMatchAllocationOperationCompleted(object arg) {
            if ((this.UnMatchAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards Results, Error, Cancelled and UserState in typed form.
                this.UnMatchAllocationCompleted(this, new UnMatchAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Thirteen arguments, the longest list here: ShiftID and WorkstationID sit between
        /// CustomerID and FromDate, and there is no bEditPayment.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReverseAllocation", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReverseAllocation(System.Data.DataSet dsReverse, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkstationID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode) {
            // ReverseAllocation(ds, 1, 2, 3, 4, 5, ...) sends SiteID 1, EmployeeID 2, CustomerID
            // 3, ShiftID 4 and WorkstationID 5, because the five ints are mapped by position
            // alone.
            object[] results = this.Invoke("ReverseAllocation", new object[] {
                        dsReverse,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        ShiftID,
                        WorkstationID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        nDate,
                        strDealerCode});
            // The reply's first element is returned as the DataSet result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all thirteen values with a null state object.
        /// </summary>
        public void ReverseAllocationAsync(System.Data.DataSet dsReverse, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkstationID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode) {
            this.ReverseAllocationAsync(dsReverse, SiteID, EmployeeID, CustomerID, ShiftID, WorkstationID, FromDate, ToDate, bUnallocated, bPerchesL, bSalesL, nDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the result arrives through ReverseAllocationCompleted.
        /// </summary>
        public void ReverseAllocationAsync(System.Data.DataSet dsReverse, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkstationID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode, object userState) {
            // Built on first use, then reused by later calls of this operation on this proxy.
            if ((this.ReverseAllocationOperationCompleted == null)) {
                this.ReverseAllocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReverseAllocationOperationCompleted);
            }
            // Same thirteen-element order as the blocking array; both must change together.
            this.InvokeAsync("ReverseAllocation", new object[] {
                        dsReverse,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        ShiftID,
                        WorkstationID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        nDate,
                        strDealerCode}, this.ReverseAllocationOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handler for ReverseAllocation's asynchronous completions.
        /// </summary>
        private void OnReverseAllocationOperationCompleted(object arg) {
            if ((this.ReverseAllocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises ReverseAllocationCompleted with typed arguments; without subscribers the
                // branch above skips this and the reply is dropped.
                this.ReverseAllocationCompleted(this, new ReverseAllocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
