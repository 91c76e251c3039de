/*
 * Turns a set of remote operations into typed client calls over SOAP. Each blocking method packs
 * its arguments into an object array, hands it to the inherited Invoke and casts the first
 * returned element to the declared type. Each operation also has two non-blocking overloads: the
 * shorter forwards a null user state, and the longer creates a per-operation SendOrPostCallback on
 * first use and passes it to InvokeAsync. A matching private handler then copies the framework's
 * InvokeCompletedEventArgs into an operation-specific args object and raises that operation's
 * Completed event, so async callers must subscribe before starting a call.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// The attribute fixes the SOAP action and both namespaces. Literal use with the Wrapped
        /// style writes the arguments as child elements, named after the parameters and in
        /// signature order, inside one element named after the operation, so renaming or reordering
        /// parameters changes the message the server receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountIntegrationGRNUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AccountIntegrationGRNUpdate(string strDealerCode, System.Data.DataSet dsdsAccountIntegration) {
            // Invoke finds this method's attribute metadata through the name string, so the string
            // must stay identical to the method's own name. The array must list the arguments in
            // signature order. The call blocks the calling thread until the response arrives, and
            // a server fault surfaces as a thrown exception rather than as a false result.
            object[] results = this.Invoke("AccountIntegrationGRNUpdate", new object[] {
                        strDealerCode,
                        dsdsAccountIntegration});
            // The first element of the results array holds the return value; unboxing it to bool
            // expects the response to carry one.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Starts the same call without blocking and with a null user state, so a completion
        /// handler cannot tell apart several of these calls running at once.
        /// </summary>
        public void AccountIntegrationGRNUpdateAsync(string strDealerCode, System.Data.DataSet dsdsAccountIntegration) {
            this.AccountIntegrationGRNUpdateAsync(strDealerCode, dsdsAccountIntegration, null);
        }
        
        /// <summary>
        /// Returns at once; the outcome arrives only through AccountIntegrationGRNUpdateCompleted,
        /// so the event must have a subscriber before this is called.
        /// </summary>
        public void AccountIntegrationGRNUpdateAsync(string strDealerCode, System.Data.DataSet dsdsAccountIntegration, object userState) {
            // The delegate is created on the first asynchronous call and then reused by every
            // later call of this operation on the same instance.
            if ((this.AccountIntegrationGRNUpdateOperationCompleted == null)) {
                this.AccountIntegrationGRNUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountIntegrationGRNUpdateOperationCompleted);
            }
            // Passing the synchronous method's name lets InvokeAsync reuse that method's attribute
            // metadata, which is why the async overloads carry no attribute of their own.
            // userState travels unchanged to the completion handler.
            this.InvokeAsync("AccountIntegrationGRNUpdate", new object[] {
                        strDealerCode,
                        dsdsAccountIntegration}, this.AccountIntegrationGRNUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called through the synchronization context captured when the call started, so in a forms
        /// application it runs on the thread that began the call. With no subscribers, the result
        /// and any error are dropped without notice.
        /// </summary>
        private void OnAccountIntegrationGRNUpdateOperationCompleted(object arg) {
            if ((this.AccountIntegrationGRNUpdateCompleted != null)) {
                // The cast relies on InvokeAsync completing with InvokeCompletedEventArgs, which
                // carries the results array along with the error, cancel flag and user state.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A failed call is reported here through Error instead of being thrown, so
                // handlers must check Error and Cancelled before reading a result.
                this.AccountIntegrationGRNUpdateCompleted(this, new AccountIntegrationGRNUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action is split across two literals joined with an empty string; as a constant
        /// expression it yields the same single action value ending in the operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AccountIntegrationInvalidTransactions" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AccountIntegrationInvalidTransactions(string strDealerCode, int iInvalid) {
            // Both arguments are sent as they are; no range or null check is made on the client
            // side, so any validation happens on the server.
            object[] results = this.Invoke("AccountIntegrationInvalidTransactions", new object[] {
                        strDealerCode,
                        iInvalid});
            // A DataSet is rebuilt from the XML in the response; casting a null element gives null
            // rather than throwing, so callers should check the result before use.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Fire-and-forget form: the result reaches callers only through
        /// AccountIntegrationInvalidTransactionsCompleted.
        /// </summary>
        public void AccountIntegrationInvalidTransactionsAsync(string strDealerCode, int iInvalid) {
            this.AccountIntegrationInvalidTransactionsAsync(strDealerCode, iInvalid, null);
        }
        
        public void AccountIntegrationInvalidTransactionsAsync(string strDealerCode, int iInvalid, object userState) {
            // Same lazy, once-per-instance creation of the callback, shared by all concurrent
            // calls of this operation.
            if ((this.AccountIntegrationInvalidTransactionsOperationCompleted == null)) {
                this.AccountIntegrationInvalidTransactionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAccountIntegrationInvalidTransactionsOperationCompleted);
            }
            // The argument order here must match the synchronous call's array, because both are
            // serialized against the same parameter list.
            this.InvokeAsync("AccountIntegrationInvalidTransactions", new object[] {
                        strDealerCode,
                        iInvalid}, this.AccountIntegrationInvalidTransactionsOperationCompleted, userState);
        }
        
        private void OnAccountIntegrationInvalidTransactionsOperationCompleted(object arg) {
            // No subscriber means the returned DataSet is discarded.
            if ((this.AccountIntegrationInvalidTransactionsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object receives the whole results array; the typed DataSet is taken
                // from it by the args class.
                this.AccountIntegrationInvalidTransactionsCompleted(this, new AccountIntegrationInvalidTransactionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Six parameters of mixed types map to six request elements in this order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderPayment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderPayment(System.DateTime dtDateFrom, System.DateTime dtDateTo, bool bSaleOrderPayment, bool bAllowSeenonSalesCommission, string strDealerCode, int intSalesOrderID) {
            // Two DateTime values come first, then the two flags, the dealer code and the order
            // id. Swapping the two booleans or passing the dates in reverse still compiles, so a
            // mistake in argument order would only show up in the server's answer.
            object[] results = this.Invoke("SaleOrderPayment", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        bSaleOrderPayment,
                        bAllowSeenonSalesCommission,
                        strDealerCode,
                        intSalesOrderID});
            // The DataSet result is returned without inspection; an empty or missing set is left
            // to the caller to detect.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as user state while forwarding the six arguments in the same order.
        /// </summary>
        public void SaleOrderPaymentAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, bool bSaleOrderPayment, bool bAllowSeenonSalesCommission, string strDealerCode, int intSalesOrderID) {
            this.SaleOrderPaymentAsync(dtDateFrom, dtDateTo, bSaleOrderPayment, bAllowSeenonSalesCommission, strDealerCode, intSalesOrderID, null);
        }
        
        /// <summary>
        /// The seven-argument form adds userState, which callers can use to match a completion to
        /// the request that caused it.
        /// </summary>
        public void SaleOrderPaymentAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, bool bSaleOrderPayment, bool bAllowSeenonSalesCommission, string strDealerCode, int intSalesOrderID, object userState) {
            // The callback is built once and kept in the field for later calls.
            if ((this.SaleOrderPaymentOperationCompleted == null)) {
                this.SaleOrderPaymentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderPaymentOperationCompleted);
            }
            // The argument array must stay in step with the synchronous version's array and with
            // the signature, or the server receives values under the wrong element names.
            this.InvokeAsync("SaleOrderPayment", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        bSaleOrderPayment,
                        bAllowSeenonSalesCommission,
                        strDealerCode,
                        intSalesOrderID}, this.SaleOrderPaymentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleOrderPaymentCompleted only when someone is listening.
        /// </summary>
        private void OnSaleOrderPaymentOperationCompleted(object arg) {
            if ((this.SaleOrderPaymentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled and Error are copied as well, so a handler sees a cancelled call
                // instead of an empty result.
                this.SaleOrderPaymentCompleted(this, new SaleOrderPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name is used exactly as spelled, both in the action and in the Invoke
        /// string, so it must match the server's operation name character for character.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ValidateDistributerEmplayee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string ValidateDistributerEmplayee(string strDealerCode, string strLoginName, string strPassword) {
            // The three strings are written as request elements in signature order: dealer code,
            // login name, then password.
            object[] results = this.Invoke("ValidateDistributerEmplayee", new object[] {
                        strDealerCode,
                        strLoginName,
                        strPassword});
            // The result is a plain string whose meaning is set by the server; a null element
            // yields a null string.
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// The null user state is forwarded to the four-argument overload.
        /// </summary>
        public void ValidateDistributerEmplayeeAsync(string strDealerCode, string strLoginName, string strPassword) {
            this.ValidateDistributerEmplayeeAsync(strDealerCode, strLoginName, strPassword, null);
        }
        
        public void ValidateDistributerEmplayeeAsync(string strDealerCode, string strLoginName, string strPassword, object userState) {
            // Created once per instance, so later validations reuse the same delegate.
            if ((this.ValidateDistributerEmplayeeOperationCompleted == null)) {
                this.ValidateDistributerEmplayeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnValidateDistributerEmplayeeOperationCompleted);
            }
            // Sends the same three strings in the same order as the blocking call.
            this.InvokeAsync("ValidateDistributerEmplayee", new object[] {
                        strDealerCode,
                        strLoginName,
                        strPassword}, this.ValidateDistributerEmplayeeOperationCompleted, userState);
        }
        
        /// <summary>
        /// The handler ignores the outcome when ValidateDistributerEmplayeeCompleted has no
        /// subscribers.
        /// </summary>
        private void OnValidateDistributerEmplayeeOperationCompleted(object arg) {
            if ((this.ValidateDistributerEmplayeeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The string result, or the error that replaced it, reaches handlers through the
                // args object.
                this.ValidateDistributerEmplayeeCompleted(this, new ValidateDistributerEmplayeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The dealer code and an integer function id form the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListEmployee(string strDealerCode, int nFunctionID) {
            // Blocks until the employee list returns; failures are thrown.
            object[] results = this.Invoke("ListEmployee", new object[] {
                        strDealerCode,
                        nFunctionID});
            // The cast leaves a null result as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the same request with no user state.
        /// </summary>
        public void ListEmployeeAsync(string strDealerCode, int nFunctionID) {
            this.ListEmployeeAsync(strDealerCode, nFunctionID, null);
        }
        
        public void ListEmployeeAsync(string strDealerCode, int nFunctionID, object userState) {
            // Only the first asynchronous call creates the callback.
            if ((this.ListEmployeeOperationCompleted == null)) {
                this.ListEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListEmployeeOperationCompleted);
            }
            // The order of dealer code then function id must match the synchronous call.
            this.InvokeAsync("ListEmployee", new object[] {
                        strDealerCode,
                        nFunctionID}, this.ListEmployeeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs in the context captured when the call began.
        /// </summary>
        private void OnListEmployeeOperationCompleted(object arg) {
            if ((this.ListEmployeeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // ListEmployeeCompleted receives the DataSet together with error and cancel
                // information.
                this.ListEmployeeCompleted(this, new ListEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation takes the dealer code and an employee id.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ValidateEmployeeforSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ValidateEmployeeforSupplier(string strDealerCode, int nEmployeeID) {
            // The integer id is sent unchanged; zero or negative values get no special handling on
            // the client side.
            object[] results = this.Invoke("ValidateEmployeeforSupplier", new object[] {
                        strDealerCode,
                        nEmployeeID});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ValidateEmployeeforSupplierAsync(string strDealerCode, int nEmployeeID) {
            // Forwards a null user state.
            this.ValidateEmployeeforSupplierAsync(strDealerCode, nEmployeeID, null);
        }
        
        public void ValidateEmployeeforSupplierAsync(string strDealerCode, int nEmployeeID, object userState) {
            if ((this.ValidateEmployeeforSupplierOperationCompleted == null)) {
                // The delegate is stored so repeated calls do not allocate a new one.
                this.ValidateEmployeeforSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnValidateEmployeeforSupplierOperationCompleted);
            }
            // Same two arguments in the same order as the blocking form.
            this.InvokeAsync("ValidateEmployeeforSupplier", new object[] {
                        strDealerCode,
                        nEmployeeID}, this.ValidateEmployeeforSupplierOperationCompleted, userState);
        }
        
        private void OnValidateEmployeeforSupplierOperationCompleted(object arg) {
            // No subscribers means the result is dropped.
            if ((this.ValidateEmployeeforSupplierCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The error, cancel flag and user state pass through untouched.
                this.ValidateEmployeeforSupplierCompleted(this, new ValidateEmployeeforSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Ten filter parameters, mixing ints, strings and two DateTime bounds, each become a
        /// request element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetUnderWarrantyReturnlist", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetUnderWarrantyReturnlist(int intDepartmentID, int intCatogeryID, string strProductName, string strProductCode, string strTrackableNumber, int intSupplierId, string strCustomer, System.DateTime dtReturnFromDate, System.DateTime dtReturnToDate, string strDealerCode) {
            // Several neighbouring parameters share a type, such as the three product strings, so
            // values passed in the wrong position still compile and only change which filter the
            // server applies.
            object[] results = this.Invoke("GetUnderWarrantyReturnlist", new object[] {
                        intDepartmentID,
                        intCatogeryID,
                        strProductName,
                        strProductCode,
                        strTrackableNumber,
                        intSupplierId,
                        strCustomer,
                        dtReturnFromDate,
                        dtReturnToDate,
                        strDealerCode});
            // Whatever rows the server matched come back in a single DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void GetUnderWarrantyReturnlistAsync(int intDepartmentID, int intCatogeryID, string strProductName, string strProductCode, string strTrackableNumber, int intSupplierId, string strCustomer, System.DateTime dtReturnFromDate, System.DateTime dtReturnToDate, string strDealerCode) {
            // Forwards all ten filters plus a null user state.
            this.GetUnderWarrantyReturnlistAsync(intDepartmentID, intCatogeryID, strProductName, strProductCode, strTrackableNumber, intSupplierId, strCustomer, dtReturnFromDate, dtReturnToDate, strDealerCode, null);
        }
        
        /// <summary>
        /// The eleventh parameter, userState, is the only one that is not sent to the server.
        /// </summary>
        public void GetUnderWarrantyReturnlistAsync(int intDepartmentID, int intCatogeryID, string strProductName, string strProductCode, string strTrackableNumber, int intSupplierId, string strCustomer, System.DateTime dtReturnFromDate, System.DateTime dtReturnToDate, string strDealerCode, object userState) {
            // Lazy, one-time creation of the completion callback.
            if ((this.GetUnderWarrantyReturnlistOperationCompleted == null)) {
                this.GetUnderWarrantyReturnlistOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetUnderWarrantyReturnlistOperationCompleted);
            }
            // The array repeats the ten filters in signature order, which must match the
            // synchronous version.
            this.InvokeAsync("GetUnderWarrantyReturnlist", new object[] {
                        intDepartmentID,
                        intCatogeryID,
                        strProductName,
                        strProductCode,
                        strTrackableNumber,
                        intSupplierId,
                        strCustomer,
                        dtReturnFromDate,
                        dtReturnToDate,
                        strDealerCode}, this.GetUnderWarrantyReturnlistOperationCompleted, userState);
        }
        
        private void OnGetUnderWarrantyReturnlistOperationCompleted(object arg) {
            // Raises GetUnderWarrantyReturnlistCompleted only when it has handlers.
            if ((this.GetUnderWarrantyReturnlistCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetUnderWarrantyReturnlistCompleted(this, new GetUnderWarrantyReturnlistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A single dealer code is the whole request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListInvoiceStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListInvoiceStatus(string strDealerCode) {
            // Blocking call with a one-element argument array.
            object[] results = this.Invoke("ListInvoiceStatus", new object[] {
                        strDealerCode});
            // A null element yields a null DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListInvoiceStatusAsync(string strDealerCode) {
            // Null user state forwarded.
            this.ListInvoiceStatusAsync(strDealerCode, null);
        }
        
        public void ListInvoiceStatusAsync(string strDealerCode, object userState) {
            if ((this.ListInvoiceStatusOperationCompleted == null)) {
                // The callback is made once and kept for reuse.
                this.ListInvoiceStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListInvoiceStatusOperationCompleted);
            }
            // The one-argument array matches the synchronous form.
            this.InvokeAsync("ListInvoiceStatus", new object[] {
                        strDealerCode}, this.ListInvoiceStatusOperationCompleted, userState);
        }
        
        private void OnListInvoiceStatusOperationCompleted(object arg) {
            // No handler means the invoice status list is discarded.
            if ((this.ListInvoiceStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListInvoiceStatusCompleted(this, new ListInvoiceStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns a bool for a dealer code and a container id.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckInventoryContainer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckInventoryContainer(string strDealerCode, int iContainerID) {
            // Server faults are thrown rather than reported as false, so false means the server
            // answered false.
            object[] results = this.Invoke("CheckInventoryContainer", new object[] {
                        strDealerCode,
                        iContainerID});
            // Unboxing to bool expects a value in the response.
            return ((bool)(results[0]));
        }
        
        public void CheckInventoryContainerAsync(string strDealerCode, int iContainerID) {
            // Starts the check without blocking and with a null user state.
            this.CheckInventoryContainerAsync(strDealerCode, iContainerID, null);
        }
        
        public void CheckInventoryContainerAsync(string strDealerCode, int iContainerID, object userState) {
            if ((this.CheckInventoryContainerOperationCompleted == null)) {
                // The delegate is created only when the field is still null.
                this.CheckInventoryContainerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckInventoryContainerOperationCompleted);
            }
            // Dealer code then container id, as in the blocking call.
            this.InvokeAsync("CheckInventoryContainer", new object[] {
                        strDealerCode,
                        iContainerID}, this.CheckInventoryContainerOperationCompleted, userState);
        }
        
        private void OnCheckInventoryContainerOperationCompleted(object arg) {
            // The bool result is delivered only when CheckInventoryContainerCompleted has
            // handlers.
            if ((this.CheckInventoryContainerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // A handler must check Error before reading the result, since a failed call
                // carries no valid value.
                this.CheckInventoryContainerCompleted(this, new CheckInventoryContainerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Five integer filters come before the dealer code; the shown code gives none of them a
        /// special meaning.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InventoryContainerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InventoryContainerList(int iSiteID, int iProductID, int iLocationID, int iIsActive, int iContainerID, string strDealerCode) {
            // Five adjacent int parameters mean a swapped argument compiles and silently changes
            // the query.
            object[] results = this.Invoke("InventoryContainerList", new object[] {
                        iSiteID,
                        iProductID,
                        iLocationID,
                        iIsActive,
                        iContainerID,
                        strDealerCode});
            // The list is returned as the deserialized DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void InventoryContainerListAsync(int iSiteID, int iProductID, int iLocationID, int iIsActive, int iContainerID, string strDealerCode) {
            // Forwards all six arguments and a null user state.
            this.InventoryContainerListAsync(iSiteID, iProductID, iLocationID, iIsActive, iContainerID, strDealerCode, null);
        }
        
        public void InventoryContainerListAsync(int iSiteID, int iProductID, int iLocationID, int iIsActive, int iContainerID, string strDealerCode, object userState) {
            if ((this.InventoryContainerListOperationCompleted == null)) {
                // One callback per instance, built on first use.
                this.InventoryContainerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInventoryContainerListOperationCompleted);
            }
            // The array order must match the blocking form and the signature.
            this.InvokeAsync("InventoryContainerList", new object[] {
                        iSiteID,
                        iProductID,
                        iLocationID,
                        iIsActive,
                        iContainerID,
                        strDealerCode}, this.InventoryContainerListOperationCompleted, userState);
        }
        
        private void OnInventoryContainerListOperationCompleted(object arg) {
            // The outcome is dropped when no one listens.
            if ((this.InventoryContainerListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InventoryContainerListCompleted(this, new InventoryContainerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A product id, a dealer id and a dealer code make up the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListPriceHistory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListPriceHistory(int iProductID, int iDealerID, string strDealerCode) {
            // The two ints are adjacent, so passing them in reverse order compiles without
            // warning.
            object[] results = this.Invoke("ListPriceHistory", new object[] {
                        iProductID,
                        iDealerID,
                        strDealerCode});
            // The DataSet comes back unchanged from deserialization.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ListPriceHistoryAsync(int iProductID, int iDealerID, string strDealerCode) {
            // Null user state forwarded.
            this.ListPriceHistoryAsync(iProductID, iDealerID, strDealerCode, null);
        }
        
        public void ListPriceHistoryAsync(int iProductID, int iDealerID, string strDealerCode, object userState) {
            if ((this.ListPriceHistoryOperationCompleted == null)) {
                // Created once, then reused.
                this.ListPriceHistoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListPriceHistoryOperationCompleted);
            }
            // Same three arguments, same order.
            this.InvokeAsync("ListPriceHistory", new object[] {
                        iProductID,
                        iDealerID,
                        strDealerCode}, this.ListPriceHistoryOperationCompleted, userState);
        }
        
        private void OnListPriceHistoryOperationCompleted(object arg) {
            // Raises ListPriceHistoryCompleted when subscribed.
            if ((this.ListPriceHistoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListPriceHistoryCompleted(this, new ListPriceHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The parameter names lack the type prefix used elsewhere, and in the Wrapped style those
        /// names become the element names the server reads.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSiteContainerListForGRN", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSiteContainerListForGRN(int SupplierID, int ProductID, int SiteID, string strDealerCode) {
            // Supplier, product and site ids are sent before the dealer code.
            object[] results = this.Invoke("ProductSiteContainerListForGRN", new object[] {
                        SupplierID,
                        ProductID,
                        SiteID,
                        strDealerCode});
            // The result is cast to DataSet; null stays null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ProductSiteContainerListForGRNAsync(int SupplierID, int ProductID, int SiteID, string strDealerCode) {
            // Forwards a null user state.
            this.ProductSiteContainerListForGRNAsync(SupplierID, ProductID, SiteID, strDealerCode, null);
        }
        
        public void ProductSiteContainerListForGRNAsync(int SupplierID, int ProductID, int SiteID, string strDealerCode, object userState) {
            if ((this.ProductSiteContainerListForGRNOperationCompleted == null)) {
                // The callback field is filled on the first call only.
                this.ProductSiteContainerListForGRNOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSiteContainerListForGRNOperationCompleted);
            }
            // The array order matches the signature.
            this.InvokeAsync("ProductSiteContainerListForGRN", new object[] {
                        SupplierID,
                        ProductID,
                        SiteID,
                        strDealerCode}, this.ProductSiteContainerListForGRNOperationCompleted, userState);
        }
        
        private void OnProductSiteContainerListForGRNOperationCompleted(object arg) {
            // No subscriber, no notification.
            if ((this.ProductSiteContainerListForGRNCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductSiteContainerListForGRNCompleted(this, new ProductSiteContainerListForGRNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code and returns a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ItemReceivingMapFieldsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ItemReceivingMapFieldsList(string strDealerCode) {
            // One-element argument array; the call blocks.
            object[] results = this.Invoke("ItemReceivingMapFieldsList", new object[] {
                        strDealerCode});
            // Null passes through the cast as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void ItemReceivingMapFieldsListAsync(string strDealerCode) {
            // Starts the request with no user state.
            this.ItemReceivingMapFieldsListAsync(strDealerCode, null);
        }
        
        public void ItemReceivingMapFieldsListAsync(string strDealerCode, object userState) {
            if ((this.ItemReceivingMapFieldsListOperationCompleted == null)) {
                // Lazy callback creation, as for the other operations.
                this.ItemReceivingMapFieldsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnItemReceivingMapFieldsListOperationCompleted);
            }
            // The same single argument is sent.
            this.InvokeAsync("ItemReceivingMapFieldsList", new object[] {
                        strDealerCode}, this.ItemReceivingMapFieldsListOperationCompleted, userState);
        }
        
        private void OnItemReceivingMapFieldsListOperationCompleted(object arg) {
            // Raises ItemReceivingMapFieldsListCompleted when it has handlers.
            if ((this.ItemReceivingMapFieldsListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ItemReceivingMapFieldsListCompleted(this, new ItemReceivingMapFieldsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a DataSet of changes plus the dealer code and gets back an int.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCustomerAudio", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveCustomerAudio(System.Data.DataSet dsChanges, string strDealerCode) {
            // A DataSet serializes with its schema and a diffgram, so row states and original
            // values travel with the rows; whether unchanged rows are sent depends on what the
            // caller puts in the set.
            object[] results = this.Invoke("SaveCustomerAudio", new object[] {
                        dsChanges,
                        strDealerCode});
            // The int result is unboxed directly, so a response without a value would throw here.
            return ((int)(results[0]));
        }
        
        public void SaveCustomerAudioAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards a null user state.
            this.SaveCustomerAudioAsync(dsChanges, strDealerCode, null);
        }
        
        public void SaveCustomerAudioAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.SaveCustomerAudioOperationCompleted == null)) {
                // The callback is created once for all save calls on this instance.
                this.SaveCustomerAudioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCustomerAudioOperationCompleted);
            }
            // The DataSet then the dealer code, as in the blocking call.
            this.InvokeAsync("SaveCustomerAudio", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveCustomerAudioOperationCompleted, userState);
        }
        
        private void OnSaveCustomerAudioOperationCompleted(object arg) {
            // The int result is dropped when no handler is attached.
            if ((this.SaveCustomerAudioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled reach the handler alongside the result.
                this.SaveCustomerAudioCompleted(this, new SaveCustomerAudioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same shape as the previous save: a changes DataSet and a dealer code in, an int out.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveSaleAndCustomerAudio", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveSaleAndCustomerAudio(System.Data.DataSet dsChanges, string strDealerCode) {
            // Blocks for the response; a server fault is thrown to the caller.
            object[] results = this.Invoke("SaveSaleAndCustomerAudio", new object[] {
                        dsChanges,
                        strDealerCode});
            // The first result element is unboxed to int.
            return ((int)(results[0]));
        }
        
        public void SaveSaleAndCustomerAudioAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Forwards both arguments with a null user state to the overload that takes userState.
            this.SaveSaleAndCustomerAudioAsync(dsChanges, strDealerCode, null);
        }
    }
}
