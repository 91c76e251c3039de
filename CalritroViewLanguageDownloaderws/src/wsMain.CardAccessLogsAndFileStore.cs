/*
 * Client-side calls to operations of a remote SOAP web service over HTTP, covering card number
 * checks and access logs, commission and returns reports, customer search, payment allocation, and
 * file-store settings and jobs. Each operation follows one pattern: a blocking method packs its
 * arguments into an object array for Invoke and casts the first result, an Async pair starts the
 * same request through InvokeAsync with a lazily created SendOrPostCallback, and a private
 * On…Completed method turns the base class's InvokeCompletedEventArgs into an operation-specific
 * args object and passes it to a private handler field if one is set. The callback and handler
 * fields are per client instance and are shared by every call of the same operation. Every
 * operation here takes strDealerCode as its last service argument, placed just before userState in
 * the asynchronous overloads.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion callbacks, one per operation, each created on the first asynchronous call of
        /// that operation and reused afterwards, so all concurrent calls of one operation on this
        /// client share one delegate and only the userState passed with each call tells them apart
        /// when they finish.
        /// </summary>
        private System.Threading.SendOrPostCallback URUProfileRuleSetupSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommissionAccountableReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckCardNumberExistencyOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveCardNumberAccessLogOperationCompleted;
        
        private System.Threading.SendOrPostCallback CreditCardAccessLogListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReturnsDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchAllOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentAllocationSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckCalriTroFileStoreExistsOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileStoreSettingsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaveCustomerCommunicationHistoryFileStoreJobOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileStoreSettingsSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback ProductStaffCommissionListOperationCompleted;
        
        /// <summary>
        /// Handler fields that the On…Completed methods invoke, one per operation; while a field is
        /// null, results, errors and cancellations for that operation are dropped without any
        /// signal to the caller.
        /// </summary>
        private URUProfileRuleSetupSaveCompletedEventHandler URUProfileRuleSetupSaveCompletedHandler;
        
        private CommissionAccountableReportCompletedEventHandler CommissionAccountableReportCompletedHandler;
        
        private CheckCardNumberExistencyCompletedEventHandler CheckCardNumberExistencyCompletedHandler;
        
        private SaveCardNumberAccessLogCompletedEventHandler SaveCardNumberAccessLogCompletedHandler;
        
        private CreditCardAccessLogListCompletedEventHandler CreditCardAccessLogListCompletedHandler;
        
        private ReturnsDetailListCompletedEventHandler ReturnsDetailListCompletedHandler;
        
        private CustomerSearchAllCompletedEventHandler CustomerSearchAllCompletedHandler;
        
        private PaymentAllocationSaveCompletedEventHandler PaymentAllocationSaveCompletedHandler;
        
        private CheckCalriTroFileStoreExistsCompletedEventHandler CheckCalriTroFileStoreExistsCompletedHandler;
        
        private FileStoreSettingsListCompletedEventHandler FileStoreSettingsListCompletedHandler;
        
        private SaveCustomerCommunicationHistoryFileStoreJobCompletedEventHandler SaveCustomerCommunicationHistoryFileStoreJobCompletedHandler;
        
        private FileStoreSettingsSaveCompletedEventHandler FileStoreSettingsSaveCompletedHandler;
        
        private ProductStaffCommissionListCompletedEventHandler ProductStaffCommissionListCompletedHandler;
        
        /// <summary>
        /// Starts the save without blocking. The data set and dealer code go into the request in
        /// this order, and userState comes back unchanged in the completion args so the caller can
        /// match the completion to this call.
        /// </summary>
        public void URUProfileRuleSetupSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // The null check makes the delegate be built once and then reused, so repeated calls
            // add no new allocations and every completion for this operation arrives through the
            // same method.
            if ((this.URUProfileRuleSetupSaveOperationCompleted == null)) {
                this.URUProfileRuleSetupSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnURUProfileRuleSetupSaveOperationCompleted);
            }
            // InvokeAsync returns at once; the request runs in the background and the callback is
            // posted through the synchronization context captured at call time, so in a UI
            // application the completion runs on the thread that started the call. The name string
            // must equal the name of the method that carries this operation's SOAP attributes,
            // because the base class looks up the message layout by that name.
            this.InvokeAsync("URUProfileRuleSetupSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.URUProfileRuleSetupSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished call of this operation. The argument is cast to
        /// InvokeCompletedEventArgs, the type the base class posts for InvokeAsync, and its
        /// Results, Error, Cancelled and UserState are copied into the typed args.
        /// </summary>
        private void OnURUProfileRuleSetupSaveOperationCompleted(object arg) {
            // The handler is called on failure and cancellation as well, with Error or Cancelled
            // set, so handlers must check those before reading any result.
            if ((this.URUProfileRuleSetupSaveCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.URUProfileRuleSetupSaveCompletedHandler(this, new URUProfileRuleSetupSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAP action and both namespaces must match what the service publishes, or it rejects
        /// the message. Literal plus Wrapped means the body is one element named after the
        /// operation, with one child per parameter named after the C# parameter, so renaming a
        /// parameter here changes the wire format.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionAccountableReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionAccountableReport(int iMonth, int iYear, string strDealerCode) {
            // Invoke blocks until the response arrives or fails. Array values are matched to the
            // method's parameters by position, so the order must follow the signature; a SOAP
            // fault from the server is thrown here as a SoapException rather than returned.
            object[] results = this.Invoke("CommissionAccountableReport", new object[] {
                        iMonth,
                        iYear,
                        strDealerCode});
            // results[0] is the deserialized return value; out or ref values would follow it, and
            // this operation declares none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState. Calls made this way may overlap, but their completions
        /// cannot be told apart by state.
        /// </summary>
        public void CommissionAccountableReportAsync(int iMonth, int iYear, string strDealerCode) {
            this.CommissionAccountableReportAsync(iMonth, iYear, strDealerCode, null);
        }
        
        /// <summary>
        /// A non-null userState must be unique among this client's calls still in flight; the base
        /// class throws when the same object is reused before its call completes.
        /// </summary>
        public void CommissionAccountableReportAsync(int iMonth, int iYear, string strDealerCode, object userState) {
            if ((this.CommissionAccountableReportOperationCompleted == null)) {
                this.CommissionAccountableReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionAccountableReportOperationCompleted);
            }
            this.InvokeAsync("CommissionAccountableReport", new object[] {
                        iMonth,
                        iYear,
                        strDealerCode}, this.CommissionAccountableReportOperationCompleted, userState);
        }
        
        private void OnCommissionAccountableReportOperationCompleted(object arg) {
            if ((this.CommissionAccountableReportCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionAccountableReportCompletedHandler(this, new CommissionAccountableReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same attribute layout as the other operations; the card number, the flag and the dealer
        /// code become three child elements of the request in signature order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckCardNumberExistency", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckCardNumberExistency(string strCardNumber, bool bPaymentCardTable, string strDealerCode) {
            // For example, calling with a card number, true and a dealer code sends those three
            // values in that order; putting the flag before the card number would not compile,
            // because the array is built from the typed parameters.
            object[] results = this.Invoke("CheckCardNumberExistency", new object[] {
                        strCardNumber,
                        bPaymentCardTable,
                        strDealerCode});
            // Unboxes the returned bool; a non-bool value in results[0] would throw
            // InvalidCastException here.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CheckCardNumberExistencyAsync(string strCardNumber, bool bPaymentCardTable, string strDealerCode) {
            this.CheckCardNumberExistencyAsync(strCardNumber, bPaymentCardTable, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses the shared callback for this operation; the three service arguments match the
        /// blocking call in order.
        /// </summary>
        public void CheckCardNumberExistencyAsync(string strCardNumber, bool bPaymentCardTable, string strDealerCode, object userState) {
            if ((this.CheckCardNumberExistencyOperationCompleted == null)) {
                this.CheckCardNumberExistencyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckCardNumberExistencyOperationCompleted);
            }
            this.InvokeAsync("CheckCardNumberExistency", new object[] {
                        strCardNumber,
                        bPaymentCardTable,
                        strDealerCode}, this.CheckCardNumberExistencyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Copies the base class's completion data into the operation-specific args before the
        /// handler sees it.
        /// </summary>
        private void OnCheckCardNumberExistencyOperationCompleted(object arg) {
            if ((this.CheckCardNumberExistencyCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CheckCardNumberExistencyCompletedHandler(this, new CheckCardNumberExistencyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// These parameter names use PascalCase, and element names come from them, so the server's
        /// matching parameters must use the same spelling and case; XML element names are
        /// case-sensitive.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCardNumberAccessLog", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveCardNumberAccessLog(int CreditCardNumberAccessLogID, int CustomerID, string CreditCardNumber, string AccessFor, int EmployeeID, string strDealerCode) {
            // Six values in signature order: three ints and three strings are interleaved, and the
            // compiler checks only the types of the typed parameters, not the order of same-typed
            // ones within the array.
            object[] results = this.Invoke("SaveCardNumberAccessLog", new object[] {
                        CreditCardNumberAccessLogID,
                        CustomerID,
                        CreditCardNumber,
                        AccessFor,
                        EmployeeID,
                        strDealerCode});
            // The bool reply is returned as is; this client does not turn false into an exception.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void SaveCardNumberAccessLogAsync(int CreditCardNumberAccessLogID, int CustomerID, string CreditCardNumber, string AccessFor, int EmployeeID, string strDealerCode) {
            this.SaveCardNumberAccessLogAsync(CreditCardNumberAccessLogID, CustomerID, CreditCardNumber, AccessFor, EmployeeID, strDealerCode, null);
        }
        
        /// <summary>
        /// A unique userState lets the caller find out which save finished when several run at
        /// once.
        /// </summary>
        public void SaveCardNumberAccessLogAsync(int CreditCardNumberAccessLogID, int CustomerID, string CreditCardNumber, string AccessFor, int EmployeeID, string strDealerCode, object userState) {
            if ((this.SaveCardNumberAccessLogOperationCompleted == null)) {
                this.SaveCardNumberAccessLogOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCardNumberAccessLogOperationCompleted);
            }
            this.InvokeAsync("SaveCardNumberAccessLog", new object[] {
                        CreditCardNumberAccessLogID,
                        CustomerID,
                        CreditCardNumber,
                        AccessFor,
                        EmployeeID,
                        strDealerCode}, this.SaveCardNumberAccessLogOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivered through the captured synchronization context like the other completions.
        /// </summary>
        private void OnSaveCardNumberAccessLogOperationCompleted(object arg) {
            if ((this.SaveCardNumberAccessLogCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveCardNumberAccessLogCompletedHandler(this, new SaveCardNumberAccessLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The two DateTime parameters go out as XML dateTime text, so the Kind of each value
        /// decides whether a time-zone offset is written, and the server may read the same clock
        /// time differently depending on it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreditCardAccessLogList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CreditCardAccessLogList(string strCustomerName, System.DateTime DateFrom, System.DateTime DateTo, int EmployeeID, string strCardNumber, bool bAllowViewWholeCardNumber, string strDealerCode) {
            // Seven values in signature order: two dates, then an int, a string, a bool and the
            // dealer code.
            object[] results = this.Invoke("CreditCardAccessLogList", new object[] {
                        strCustomerName,
                        DateFrom,
                        DateTo,
                        EmployeeID,
                        strCardNumber,
                        bAllowViewWholeCardNumber,
                        strDealerCode});
            // The DataSet in the reply is a new object built from the response XML.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CreditCardAccessLogListAsync(string strCustomerName, System.DateTime DateFrom, System.DateTime DateTo, int EmployeeID, string strCardNumber, bool bAllowViewWholeCardNumber, string strDealerCode) {
            this.CreditCardAccessLogListAsync(strCustomerName, DateFrom, DateTo, EmployeeID, strCardNumber, bAllowViewWholeCardNumber, strDealerCode, null);
        }
        
        /// <summary>
        /// Same callback and pattern as the blocking call, with the seven service values followed
        /// by the caller's state.
        /// </summary>
        public void CreditCardAccessLogListAsync(string strCustomerName, System.DateTime DateFrom, System.DateTime DateTo, int EmployeeID, string strCardNumber, bool bAllowViewWholeCardNumber, string strDealerCode, object userState) {
            if ((this.CreditCardAccessLogListOperationCompleted == null)) {
                this.CreditCardAccessLogListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCreditCardAccessLogListOperationCompleted);
            }
            this.InvokeAsync("CreditCardAccessLogList", new object[] {
                        strCustomerName,
                        DateFrom,
                        DateTo,
                        EmployeeID,
                        strCardNumber,
                        bAllowViewWholeCardNumber,
                        strDealerCode}, this.CreditCardAccessLogListOperationCompleted, userState);
        }
        
        /// <summary>
        /// The handler receives the data set through the args object built here, or Error when the
        /// call failed.
        /// </summary>
        private void OnCreditCardAccessLogListOperationCompleted(object arg) {
            if ((this.CreditCardAccessLogListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CreditCardAccessLogListCompletedHandler(this, new CreditCardAccessLogListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Employee and Product are sent as strings; the two dates that follow are subject to the
        /// same DateTime serialization as the access-log list.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnsDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReturnsDetailList(string Employee, string Product, System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode) {
            // Five values in signature order; two strings lead and one trails, so swapping the
            // first two still compiles.
            object[] results = this.Invoke("ReturnsDetailList", new object[] {
                        Employee,
                        Product,
                        DateFrom,
                        DateTo,
                        strDealerCode});
            // The reply is cast to DataSet; a null reply passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ReturnsDetailListAsync(string Employee, string Product, System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode) {
            this.ReturnsDetailListAsync(Employee, Product, DateFrom, DateTo, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the shared callback once, then starts the request in the background.
        /// </summary>
        public void ReturnsDetailListAsync(string Employee, string Product, System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode, object userState) {
            if ((this.ReturnsDetailListOperationCompleted == null)) {
                this.ReturnsDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnsDetailListOperationCompleted);
            }
            this.InvokeAsync("ReturnsDetailList", new object[] {
                        Employee,
                        Product,
                        DateFrom,
                        DateTo,
                        strDealerCode}, this.ReturnsDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Unpacks the results for this operation only; every operation has its own On…Completed
        /// method and args type.
        /// </summary>
        private void OnReturnsDetailListOperationCompleted(object arg) {
            if ((this.ReturnsDetailListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReturnsDetailListCompletedHandler(this, new ReturnsDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The search string and dealer code are the only two elements in the request body.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchAll", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerSearchAll(string strSearchString, string strDealerCode) {
            // The two strings are passed in signature order; swapping them would still compile and
            // the call would go out.
            object[] results = this.Invoke("CustomerSearchAll", new object[] {
                        strSearchString,
                        strDealerCode});
            // The caller gets a DataSet built from the response XML.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CustomerSearchAllAsync(string strSearchString, string strDealerCode) {
            this.CustomerSearchAllAsync(strSearchString, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the search without blocking; results arrive through the completion handler.
        /// </summary>
        public void CustomerSearchAllAsync(string strSearchString, string strDealerCode, object userState) {
            if ((this.CustomerSearchAllOperationCompleted == null)) {
                this.CustomerSearchAllOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchAllOperationCompleted);
            }
            this.InvokeAsync("CustomerSearchAll", new object[] {
                        strSearchString,
                        strDealerCode}, this.CustomerSearchAllOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called after the search finishes, fails or is cancelled.
        /// </summary>
        private void OnCustomerSearchAllOperationCompleted(object arg) {
            if ((this.CustomerSearchAllCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerSearchAllCompletedHandler(this, new CustomerSearchAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// A DataSet goes in and another comes back. The one returned is deserialized from the
        /// response, not the instance passed in, so changes made by the server show up only in the
        /// returned set.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentAllocationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentAllocationSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The data set is serialized into the request as XML, so what the server receives is
            // whatever the set holds when this call starts.
            object[] results = this.Invoke("PaymentAllocationSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Callers that want the server's result must read or merge this returned set.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void PaymentAllocationSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.PaymentAllocationSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// The data set passed here is serialized when the request is built.
        /// </summary>
        public void PaymentAllocationSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.PaymentAllocationSaveOperationCompleted == null)) {
                this.PaymentAllocationSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentAllocationSaveOperationCompleted);
            }
            this.InvokeAsync("PaymentAllocationSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.PaymentAllocationSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// The saved data set reaches the handler through the args built from invokeArgs.Results.
        /// </summary>
        private void OnPaymentAllocationSaveOperationCompleted(object arg) {
            if ((this.PaymentAllocationSaveCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentAllocationSaveCompletedHandler(this, new PaymentAllocationSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code and returns an int; this client gives the values no meaning
        /// of its own.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckCalriTroFileStoreExists", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int CheckCalriTroFileStoreExists(string strDealerCode) {
            // A one-element argument array, since the dealer code is the only parameter.
            object[] results = this.Invoke("CheckCalriTroFileStoreExists", new object[] {
                        strDealerCode});
            // Unboxes the int; a reply of another type would throw here.
            return ((int)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CheckCalriTroFileStoreExistsAsync(string strDealerCode) {
            this.CheckCalriTroFileStoreExistsAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the shared callback on first use, then sends the dealer code in the background.
        /// </summary>
        public void CheckCalriTroFileStoreExistsAsync(string strDealerCode, object userState) {
            if ((this.CheckCalriTroFileStoreExistsOperationCompleted == null)) {
                this.CheckCalriTroFileStoreExistsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckCalriTroFileStoreExistsOperationCompleted);
            }
            this.InvokeAsync("CheckCalriTroFileStoreExists", new object[] {
                        strDealerCode}, this.CheckCalriTroFileStoreExistsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Passes the int result on through the typed args object when a handler is set.
        /// </summary>
        private void OnCheckCalriTroFileStoreExistsOperationCompleted(object arg) {
            if ((this.CheckCalriTroFileStoreExistsCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CheckCalriTroFileStoreExistsCompletedHandler(this, new CheckCalriTroFileStoreExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// An int and a string precede the dealer code; this client sends them as given and leaves
        /// any filtering to the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FileStoreSettingsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FileStoreSettingsList(int iFileStoreSettingsID, string strFileStoreSettingsName, string strDealerCode) {
            // Three values in signature order.
            object[] results = this.Invoke("FileStoreSettingsList", new object[] {
                        iFileStoreSettingsID,
                        strFileStoreSettingsName,
                        strDealerCode});
            // The result is a DataSet deserialized from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void FileStoreSettingsListAsync(int iFileStoreSettingsID, string strFileStoreSettingsName, string strDealerCode) {
            this.FileStoreSettingsListAsync(iFileStoreSettingsID, strFileStoreSettingsName, strDealerCode, null);
        }
        
        /// <summary>
        /// Same request as the blocking call, with a completion callback and the caller's state
        /// added.
        /// </summary>
        public void FileStoreSettingsListAsync(int iFileStoreSettingsID, string strFileStoreSettingsName, string strDealerCode, object userState) {
            if ((this.FileStoreSettingsListOperationCompleted == null)) {
                this.FileStoreSettingsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileStoreSettingsListOperationCompleted);
            }
            this.InvokeAsync("FileStoreSettingsList", new object[] {
                        iFileStoreSettingsID,
                        strFileStoreSettingsName,
                        strDealerCode}, this.FileStoreSettingsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished list request.
        /// </summary>
        private void OnFileStoreSettingsListOperationCompleted(object arg) {
            if ((this.FileStoreSettingsListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileStoreSettingsListCompletedHandler(this, new FileStoreSettingsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SOAP action is one constant string split across two literals joined with +; the
        /// split adds nothing to the value.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCustomerCommunicationHistoryFileS" +
            "toreJob", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaveCustomerCommunicationHistoryFileStoreJob(System.DateTime jobStartTime, int iEmployeeID, bool blnEnable, bool bRunNow, string strCategoryName, string strJobName, string strDescription, string strStepName, string strCommand, string strScheduleName, string strDealerCode) {
            // Eleven values in signature order. Two bools sit side by side and so do six strings,
            // so swapping blnEnable with bRunNow, or strStepName with strCommand, still compiles
            // and sends the wrong data.
            object[] results = this.Invoke("SaveCustomerCommunicationHistoryFileStoreJob", new object[] {
                        jobStartTime,
                        iEmployeeID,
                        blnEnable,
                        bRunNow,
                        strCategoryName,
                        strJobName,
                        strDescription,
                        strStepName,
                        strCommand,
                        strScheduleName,
                        strDealerCode});
            // The bool reply is returned unchanged.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards all eleven service values with a null userState.
        /// </summary>
        public void SaveCustomerCommunicationHistoryFileStoreJobAsync(System.DateTime jobStartTime, int iEmployeeID, bool blnEnable, bool bRunNow, string strCategoryName, string strJobName, string strDescription, string strStepName, string strCommand, string strScheduleName, string strDealerCode) {
            this.SaveCustomerCommunicationHistoryFileStoreJobAsync(jobStartTime, iEmployeeID, blnEnable, bRunNow, strCategoryName, strJobName, strDescription, strStepName, strCommand, strScheduleName, strDealerCode, null);
        }
        
        /// <summary>
        /// Eleven service values plus userState; the one shared callback serves every call of this
        /// operation.
        /// </summary>
        public void SaveCustomerCommunicationHistoryFileStoreJobAsync(System.DateTime jobStartTime, int iEmployeeID, bool blnEnable, bool bRunNow, string strCategoryName, string strJobName, string strDescription, string strStepName, string strCommand, string strScheduleName, string strDealerCode, object userState) {
            if ((this.SaveCustomerCommunicationHistoryFileStoreJobOperationCompleted == null)) {
                this.SaveCustomerCommunicationHistoryFileStoreJobOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveCustomerCommunicationHistoryFileStoreJobOperationCompleted);
            }
            this.InvokeAsync("SaveCustomerCommunicationHistoryFileStoreJob", new object[] {
                        jobStartTime,
                        iEmployeeID,
                        blnEnable,
                        bRunNow,
                        strCategoryName,
                        strJobName,
                        strDescription,
                        strStepName,
                        strCommand,
                        strScheduleName,
                        strDealerCode}, this.SaveCustomerCommunicationHistoryFileStoreJobOperationCompleted, userState);
        }
        
        /// <summary>
        /// Copies the completion data for the job save into its typed args.
        /// </summary>
        private void OnSaveCustomerCommunicationHistoryFileStoreJobOperationCompleted(object arg) {
            if ((this.SaveCustomerCommunicationHistoryFileStoreJobCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaveCustomerCommunicationHistoryFileStoreJobCompletedHandler(this, new SaveCustomerCommunicationHistoryFileStoreJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Like PaymentAllocationSave, the returned DataSet is a new object built from the reply,
        /// separate from dsChanges.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/FileStoreSettingsSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet FileStoreSettingsSave(System.Data.DataSet dsChanges, string strDealerCode) {
            // The data set is serialized as XML when the request is built.
            object[] results = this.Invoke("FileStoreSettingsSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The reply is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void FileStoreSettingsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.FileStoreSettingsSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the settings save in the background.
        /// </summary>
        public void FileStoreSettingsSaveAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.FileStoreSettingsSaveOperationCompleted == null)) {
                this.FileStoreSettingsSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileStoreSettingsSaveOperationCompleted);
            }
            this.InvokeAsync("FileStoreSettingsSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.FileStoreSettingsSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called once when the settings save completes, fails or is cancelled.
        /// </summary>
        private void OnFileStoreSettingsSaveOperationCompleted(object arg) {
            if ((this.FileStoreSettingsSaveCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileStoreSettingsSaveCompletedHandler(this, new FileStoreSettingsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This call attaches the SOAP header taken from the member named
        /// cCalritroAuthenticationValue on this client. The name must match that member exactly,
        /// and its value is read each time a call is made. When that member is null, no header is
        /// sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductStaffCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductStaffCommissionList(int iProductStaffCommissionID, int iProductID, string strProductFreeTextSearch, int iProductDepartmentID, int iProductCategoryID, System.DateTime dtEffectiveDateAsAt, bool bActiveProductsOnly, bool bShowHistory, string strDealerCode) {
            // Nine values in signature order. Four ints come first, with a string between the
            // first two and the last two, then a date and two adjacent bools, so
            // bActiveProductsOnly and bShowHistory can be swapped without a compile error.
            object[] results = this.Invoke("ProductStaffCommissionList", new object[] {
                        iProductStaffCommissionID,
                        iProductID,
                        strProductFreeTextSearch,
                        iProductDepartmentID,
                        iProductCategoryID,
                        dtEffectiveDateAsAt,
                        bActiveProductsOnly,
                        bShowHistory,
                        strDealerCode});
            // The result is a DataSet deserialized from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ProductStaffCommissionListAsync(int iProductStaffCommissionID, int iProductID, string strProductFreeTextSearch, int iProductDepartmentID, int iProductCategoryID, System.DateTime dtEffectiveDateAsAt, bool bActiveProductsOnly, bool bShowHistory, string strDealerCode) {
            this.ProductStaffCommissionListAsync(iProductStaffCommissionID, iProductID, strProductFreeTextSearch, iProductDepartmentID, iProductCategoryID, dtEffectiveDateAsAt, bActiveProductsOnly, bShowHistory, strDealerCode, null);
        }
        
        /// <summary>
        /// InvokeAsync finds this operation's message layout by name, header attribute included, so
        /// asynchronous calls send the same authentication header as the blocking call.
        /// </summary>
        public void ProductStaffCommissionListAsync(int iProductStaffCommissionID, int iProductID, string strProductFreeTextSearch, int iProductDepartmentID, int iProductCategoryID, System.DateTime dtEffectiveDateAsAt, bool bActiveProductsOnly, bool bShowHistory, string strDealerCode, object userState) {
            if ((this.ProductStaffCommissionListOperationCompleted == null)) {
                this.ProductStaffCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductStaffCommissionListOperationCompleted);
            }
            // Builds the same nine-value array as the blocking call, followed by the callback and
            // the caller's state.
            this.InvokeAsync("ProductStaffCommissionList", new object[] {
                        iProductStaffCommissionID,
                        iProductID,
                        strProductFreeTextSearch,
                        iProductDepartmentID,
                        iProductCategoryID,
                        dtEffectiveDateAsAt,
                        bActiveProductsOnly,
                        bShowHistory,
                        strDealerCode}, this.ProductStaffCommissionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the commission list, delivered to its handler when one is set.
        /// </summary>
        private void OnProductStaffCommissionListOperationCompleted(object arg) {
            if ((this.ProductStaffCommissionListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductStaffCommissionListCompletedHandler(this, new ProductStaffCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The order of the two attributes has no effect. Both blocking methods for product staff
        /// commissions attach the header from the same member, so one assignment to it covers both.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductStaffCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ProductStaffCommissionSave(System.Data.DataSet dsSource, string strDealerCode) {
            // The data set is sent as XML together with the dealer code and the SOAP header.
            object[] results = this.Invoke("ProductStaffCommissionSave", new object[] {
                        dsSource,
                        strDealerCode});
            // The DataSet returned is the one the server sent back, not dsSource.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the commission save with a null userState, so overlapping saves cannot be told
        /// apart in the completion.
        /// </summary>
        public void ProductStaffCommissionSaveAsync(System.Data.DataSet dsSource, string strDealerCode) {
            this.ProductStaffCommissionSaveAsync(dsSource, strDealerCode, null);
        }
    }
}
