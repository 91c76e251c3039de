/*
 * Calls a remote SOAP service that returns DataSets for reference lists, customer account details,
 * a name and post code check and sale order payments, and each call sends a dealer code. Each
 * operation with a public method here comes in three forms: a blocking method that passes its
 * parameters in order to Invoke and casts result element 0 to DataSet, an async overload that
 * supplies a null user state, and a full async method. The full async method creates a
 * SendOrPostCallback the first time and starts InvokeAsync. When that call finishes, the callback
 * unpacks InvokeCompletedEventArgs and passes the results, error, cancellation flag and user state
 * to a typed handler field, but only if that field is set. The callback and handler fields are
 * per-instance state shared by every async call of one operation on this client.
 */
namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;

    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Cached completion callbacks, one per operation. Each stays null until the first async
        /// call of its operation creates it, and later async calls reuse that same delegate instead
        /// of allocating a new one.
        /// </summary>
        private System.Threading.SendOrPostCallback TrackableFormatTypeListOperationCompleted;
        private System.Threading.SendOrPostCallback CustomerAccountDetailsOperationCompleted;
        private System.Threading.SendOrPostCallback UpdateCustomerLastAccountStatmentDetailsOperationCompleted;
        private System.Threading.SendOrPostCallback CustomerNameAndPostCodeValidateOperationCompleted;
        private System.Threading.SendOrPostCallback ApplicationMenuListOperationCompleted;
        private System.Threading.SendOrPostCallback OverReceivePolicyListOperationCompleted;
        private System.Threading.SendOrPostCallback PasswordPolicyListOperationCompleted;
        private System.Threading.SendOrPostCallback LicensingModelListOperationCompleted;
        private System.Threading.SendOrPostCallback AgeGroupListOperationCompleted;
        private System.Threading.SendOrPostCallback DespatchStatusListOperationCompleted;
        private System.Threading.SendOrPostCallback DemographicCategoryListOperationCompleted;
        private System.Threading.SendOrPostCallback IndustryCategoryListOperationCompleted;
        private System.Threading.SendOrPostCallback TurnoverLevelListOperationCompleted;
        private System.Threading.SendOrPostCallback EmployeeCountLevelListOperationCompleted;
        private System.Threading.SendOrPostCallback SaleOrderPaymentsOperationCompleted;

        /// <summary>
        /// Typed completion handlers, each read by the matching On...OperationCompleted method.
        /// While a field is null, finished async calls of that operation are dropped without
        /// notice, and any error they carried is lost too.
        /// </summary>
        private DiscrepancySourceListCompletedEventHandler discrepancySourceListCompletedHandler;
        private TrackableFormatTypeListCompletedEventHandler trackableFormatTypeListCompletedHandler;
        private CustomerAccountDetailsCompletedEventHandler customerAccountDetailsCompletedHandler;
        private UpdateCustomerLastAccountStatmentDetailsCompletedEventHandler updateCustomerLastAccountStatmentDetailsCompletedHandler;
        private CustomerNameAndPostCodeValidateCompletedEventHandler customerNameAndPostCodeValidateCompletedHandler;
        private ApplicationMenuListCompletedEventHandler applicationMenuListCompletedHandler;
        private OverReceivePolicyListCompletedEventHandler overReceivePolicyListCompletedHandler;
        private PasswordPolicyListCompletedEventHandler passwordPolicyListCompletedHandler;
        private LicensingModelListCompletedEventHandler licensingModelListCompletedHandler;
        private AgeGroupListCompletedEventHandler ageGroupListCompletedHandler;
        private DespatchStatusListCompletedEventHandler despatchStatusListCompletedHandler;
        private DemographicCategoryListCompletedEventHandler demographicCategoryListCompletedHandler;
        private IndustryCategoryListCompletedEventHandler industryCategoryListCompletedHandler;
        private TurnoverLevelListCompletedEventHandler turnoverLevelListCompletedHandler;
        private EmployeeCountLevelListCompletedEventHandler employeeCountLevelListCompletedHandler;
        private SaleOrderPaymentsCompletedEventHandler saleOrderPaymentsCompletedHandler;
        /// <summary>
        /// Turns the base class's completion data into DiscrepancySourceListCompletedEventArgs and
        /// raises the handler. It runs only when it has been given to InvokeAsync as the completion
        /// callback.
        /// </summary>
        private void OnDiscrepancySourceListOperationCompleted(object arg) {
            // The handler is checked before the cast, so with no subscriber the argument is never
            // examined and a failed call's Error never surfaces.
            if ((this.discrepancySourceListCompletedHandler != null)) {
                // InvokeAsync gives its completion callback an InvokeCompletedEventArgs typed as
                // object, so this cast is expected to succeed. Any other argument type would throw
                // InvalidCastException here.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The whole Results array is passed on, not just element 0, together with Error,
                // Cancelled and the caller's UserState. This lets the handler tell a failure from
                // a cancellation and know which request finished.
                this.discrepancySourceListCompletedHandler(this, new DiscrepancySourceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Declares a document/literal, wrapped SOAP operation. The action and namespaces must
        /// match what the service expects, and the parameters travel as child elements of a single
        /// wrapper element named after the operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableFormatTypeList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableFormatTypeList(int TrackableFormatTypeID, string strDealerCode) {
            // Invoke looks up the operation by this name string, serializes the array in order as
            // the request parameters, and blocks until a response or a SOAP fault arrives. The
            // string must match this method's name so that the attribute above applies.
            object[] results = this.Invoke("TrackableFormatTypeList", new object[] {
                        TrackableFormatTypeID,
                        strDealerCode});
            // The service's single return value arrives as element 0. A null value passes through
            // the cast as null, and any value that is not a DataSet throws InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards with a null user state, so a completion handler cannot tell apart calls made
        /// through this overload.
        /// </summary>
        public void TrackableFormatTypeListAsync(int TrackableFormatTypeID, string strDealerCode) {
            this.TrackableFormatTypeListAsync(TrackableFormatTypeID, strDealerCode, null);
        }

        /// <summary>
        /// Returns as soon as the request is started. The result arrives later through
        /// OnTrackableFormatTypeListOperationCompleted, which is posted through the
        /// SynchronizationContext that was current when this method ran, such as a UI thread.
        /// </summary>
        public void TrackableFormatTypeListAsync(int TrackableFormatTypeID, string strDealerCode, object userState) {
            // The first async call binds the delegate to
            // OnTrackableFormatTypeListOperationCompleted and stores it, so later calls reuse one
            // instance.
            if ((this.TrackableFormatTypeListOperationCompleted == null)) {
                this.TrackableFormatTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableFormatTypeListOperationCompleted);
            }
            // The argument order must match TrackableFormatTypeList: the ID at index 0 and the
            // dealer code at index 1. userState is not sent to the service; it is held with the
            // pending call and returned unchanged in the completion arguments.
            this.InvokeAsync("TrackableFormatTypeList", new object[] {
                        TrackableFormatTypeID,
                        strDealerCode}, this.TrackableFormatTypeListOperationCompleted, userState);
        }

        /// <summary>
        /// Completion relay for TrackableFormatTypeList. When a handler is set, it packs the
        /// results, error, cancellation flag and user state into
        /// TrackableFormatTypeListCompletedEventArgs.
        /// </summary>
        private void OnTrackableFormatTypeListOperationCompleted(object arg) {
            if ((this.trackableFormatTypeListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.trackableFormatTypeListCompletedHandler(this, new TrackableFormatTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Uses the same binding style as the other operations; only the action and wrapper element
        /// change, and both come from the operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAccountDetails", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerAccountDetails(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool Outstanding, bool Invoice, bool CreditNote, bool Payment, string strDealerCode) {
            // Eight values are sent by position. For CustomerID 42, two dates and dealer code
            // "D1", index 0 holds 42, indexes 1 and 2 hold the dates, indexes 3 to 6 hold
            // Outstanding, Invoice, CreditNote and Payment in that order, and index 7 holds "D1".
            // Because the four flags share a type, swapping two of them still compiles but sends
            // each under the other's position.
            object[] results = this.Invoke("CustomerAccountDetails", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        Outstanding,
                        Invoice,
                        CreditNote,
                        Payment,
                        strDealerCode});
            // No local check is made on the date range or the flags. The DataSet in element 0 is
            // returned as it was deserialized.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Convenience overload that forwards all eight values with a null user state.
        /// </summary>
        public void CustomerAccountDetailsAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool Outstanding, bool Invoice, bool CreditNote, bool Payment, string strDealerCode) {
            this.CustomerAccountDetailsAsync(CustomerID, FromDate, ToDate, Outstanding, Invoice, CreditNote, Payment, strDealerCode, null);
        }

        /// <summary>
        /// Starts the call without blocking. The DataSet, or any exception, reaches
        /// customerAccountDetailsCompletedHandler later instead of being returned or thrown here.
        /// </summary>
        public void CustomerAccountDetailsAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool Outstanding, bool Invoice, bool CreditNote, bool Payment, string strDealerCode, object userState) {
            if ((this.CustomerAccountDetailsOperationCompleted == null)) {
                this.CustomerAccountDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAccountDetailsOperationCompleted);
            }
            // Uses the same eight-slot order as the blocking method, so changing one parameter
            // list means changing both arrays the same way.
            this.InvokeAsync("CustomerAccountDetails", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        Outstanding,
                        Invoice,
                        CreditNote,
                        Payment,
                        strDealerCode}, this.CustomerAccountDetailsOperationCompleted, userState);
        }

        /// <summary>
        /// Passes the finished CustomerAccountDetails call to its typed handler. Nothing is kept on
        /// the client, so the result exists only in the event arguments.
        /// </summary>
        private void OnCustomerAccountDetailsOperationCompleted(object arg) {
            if ((this.customerAccountDetailsCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.customerAccountDetailsCompletedHandler(this, new CustomerAccountDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// The operation name must stay spelled exactly as it is here, because the SOAP action and
        /// wrapper element are built from it and must match the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateCustomerLastAccountStatmentDetails", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpdateCustomerLastAccountStatmentDetails(System.DateTime CutoffDate, int CustomerId, string strDealerCode, decimal LastStatmentClosingBalance) {
            // The order here differs from most operations: the dealer code is at index 2 and the
            // decimal balance follows at index 3. For example, a cutoff date d, CustomerId 7, "D1"
            // and 150.25m are sent as [d, 7, "D1", 150.25].
            object[] results = this.Invoke("UpdateCustomerLastAccountStatmentDetails", new object[] {
                        CutoffDate,
                        CustomerId,
                        strDealerCode,
                        LastStatmentClosingBalance});
            // Only element 0 of the reply is returned; if the service sends back null, null is
            // returned.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards to the full overload with userState set to null.
        /// </summary>
        public void UpdateCustomerLastAccountStatmentDetailsAsync(System.DateTime CutoffDate, int CustomerId, string strDealerCode, decimal LastStatmentClosingBalance) {
            this.UpdateCustomerLastAccountStatmentDetailsAsync(CutoffDate, CustomerId, strDealerCode, LastStatmentClosingBalance, null);
        }

        /// <summary>
        /// Because this call is not awaited, a caller that starts it twice may receive the
        /// completions in either order. A distinct userState for each call lets the handler match
        /// replies to requests.
        /// </summary>
        public void UpdateCustomerLastAccountStatmentDetailsAsync(System.DateTime CutoffDate, int CustomerId, string strDealerCode, decimal LastStatmentClosingBalance, object userState) {
            if ((this.UpdateCustomerLastAccountStatmentDetailsOperationCompleted == null)) {
                this.UpdateCustomerLastAccountStatmentDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateCustomerLastAccountStatmentDetailsOperationCompleted);
            }
            this.InvokeAsync("UpdateCustomerLastAccountStatmentDetails", new object[] {
                        CutoffDate,
                        CustomerId,
                        strDealerCode,
                        LastStatmentClosingBalance}, this.UpdateCustomerLastAccountStatmentDetailsOperationCompleted, userState);
        }

        /// <summary>
        /// Passes the finished update call to its handler, including any exception in Error. With
        /// no handler set, neither success nor failure is reported anywhere.
        /// </summary>
        private void OnUpdateCustomerLastAccountStatmentDetailsOperationCompleted(object arg) {
            if ((this.updateCustomerLastAccountStatmentDetailsCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.updateCustomerLastAccountStatmentDetailsCompletedHandler(this, new UpdateCustomerLastAccountStatmentDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// SOAP binding for the name and post code check; its action and wrapper element come from
        /// the operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerNameAndPostCodeValidate", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerNameAndPostCodeValidate(string sFirstName, string sPostCode, string strDealerCode) {
            // Three strings are sent in the order first name, post code, dealer code. They share a
            // type, so a reordered array still compiles but sends each value under the wrong
            // parameter.
            object[] results = this.Invoke("CustomerNameAndPostCodeValidate", new object[] {
                        sFirstName,
                        sPostCode,
                        strDealerCode});
            // The DataSet in element 0 is the whole answer; this method does not look inside it.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Overload that forwards the three strings with a null user state.
        /// </summary>
        public void CustomerNameAndPostCodeValidateAsync(string sFirstName, string sPostCode, string strDealerCode) {
            this.CustomerNameAndPostCodeValidateAsync(sFirstName, sPostCode, strDealerCode, null);
        }

        /// <summary>
        /// Creates the callback on first use, then starts the request; the outcome goes to
        /// customerNameAndPostCodeValidateCompletedHandler.
        /// </summary>
        public void CustomerNameAndPostCodeValidateAsync(string sFirstName, string sPostCode, string strDealerCode, object userState) {
            if ((this.CustomerNameAndPostCodeValidateOperationCompleted == null)) {
                this.CustomerNameAndPostCodeValidateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerNameAndPostCodeValidateOperationCompleted);
            }
            // Must keep the same three-string order as the blocking method.
            this.InvokeAsync("CustomerNameAndPostCodeValidate", new object[] {
                        sFirstName,
                        sPostCode,
                        strDealerCode}, this.CustomerNameAndPostCodeValidateOperationCompleted, userState);
        }

        /// <summary>
        /// Typed relay for the check's result; it does nothing unless a handler is set.
        /// </summary>
        private void OnCustomerNameAndPostCodeValidateOperationCompleted(object arg) {
            if ((this.customerNameAndPostCodeValidateCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.customerNameAndPostCodeValidateCompletedHandler(this, new CustomerNameAndPostCodeValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for ApplicationMenuList, using the shared literal, wrapped style.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ApplicationMenuList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ApplicationMenuList(string MenuPage, string strDealerCode) {
            // MenuPage goes at index 0 and the dealer code at index 1. Null strings are passed to
            // the serializer unchanged, with no check here.
            object[] results = this.Invoke("ApplicationMenuList", new object[] {
                        MenuPage,
                        strDealerCode});
            // Casts element 0 of the reply to DataSet and returns it.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Starts the menu request with a null user state.
        /// </summary>
        public void ApplicationMenuListAsync(string MenuPage, string strDealerCode) {
            this.ApplicationMenuListAsync(MenuPage, strDealerCode, null);
        }

        /// <summary>
        /// The async result never comes back from this method; it arrives only through
        /// applicationMenuListCompletedHandler.
        /// </summary>
        public void ApplicationMenuListAsync(string MenuPage, string strDealerCode, object userState) {
            if ((this.ApplicationMenuListOperationCompleted == null)) {
                this.ApplicationMenuListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnApplicationMenuListOperationCompleted);
            }
            // Same two-slot order as the blocking method: MenuPage first, then the dealer code.
            this.InvokeAsync("ApplicationMenuList", new object[] {
                        MenuPage,
                        strDealerCode}, this.ApplicationMenuListOperationCompleted, userState);
        }

        /// <summary>
        /// Unpacks the completion data for ApplicationMenuList and raises the typed handler if one
        /// is set.
        /// </summary>
        private void OnApplicationMenuListOperationCompleted(object arg) {
            if ((this.applicationMenuListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.applicationMenuListCompletedHandler(this, new ApplicationMenuListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for an operation whose only parameter is the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/OverReceivePolicyList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet OverReceivePolicyList(string strDealerCode) {
            // The request carries a one-element array, so the dealer code is the only input the
            // service receives.
            object[] results = this.Invoke("OverReceivePolicyList", new object[] {
                        strDealerCode});
            // Returns element 0 as a DataSet; a value of another type throws InvalidCastException
            // here.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards to the full overload with no user state.
        /// </summary>
        public void OverReceivePolicyListAsync(string strDealerCode) {
            this.OverReceivePolicyListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Creates the OverReceivePolicyList callback once, then starts the request without waiting
        /// for it.
        /// </summary>
        public void OverReceivePolicyListAsync(string strDealerCode, object userState) {
            if ((this.OverReceivePolicyListOperationCompleted == null)) {
                this.OverReceivePolicyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnOverReceivePolicyListOperationCompleted);
            }
            // The dealer code is sent, and userState is returned to the handler unchanged when the
            // call completes.
            this.InvokeAsync("OverReceivePolicyList", new object[] {
                        strDealerCode}, this.OverReceivePolicyListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises overReceivePolicyListCompletedHandler with the completion data; with no
        /// subscriber, the reply is discarded.
        /// </summary>
        private void OnOverReceivePolicyListOperationCompleted(object arg) {
            if ((this.overReceivePolicyListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.overReceivePolicyListCompletedHandler(this, new OverReceivePolicyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for PasswordPolicyList, a dealer-code-only operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PasswordPolicyList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PasswordPolicyList(string strDealerCode) {
            // Blocks the calling thread until the service replies or a fault is raised as an
            // exception.
            object[] results = this.Invoke("PasswordPolicyList", new object[] {
                        strDealerCode});
            // Returns element 0 of the reply, cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Null user state overload.
        /// </summary>
        public void PasswordPolicyListAsync(string strDealerCode) {
            this.PasswordPolicyListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Reuses the cached callback after the first call, so repeated requests add no new
        /// delegate.
        /// </summary>
        public void PasswordPolicyListAsync(string strDealerCode, object userState) {
            if ((this.PasswordPolicyListOperationCompleted == null)) {
                this.PasswordPolicyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPasswordPolicyListOperationCompleted);
            }
            // A single dealer-code parameter is sent, with the shared callback and the caller's
            // state.
            this.InvokeAsync("PasswordPolicyList", new object[] {
                        strDealerCode}, this.PasswordPolicyListOperationCompleted, userState);
        }

        /// <summary>
        /// Relays the PasswordPolicyList outcome, including cancellation and error, to its typed
        /// handler.
        /// </summary>
        private void OnPasswordPolicyListOperationCompleted(object arg) {
            if ((this.passwordPolicyListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.passwordPolicyListCompletedHandler(this, new PasswordPolicyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for LicensingModelList.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LicensingModelList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LicensingModelList(string strDealerCode) {
            // Sends only the dealer code and waits for the reply.
            object[] results = this.Invoke("LicensingModelList", new object[] {
                        strDealerCode});
            // Element 0 carries the service's DataSet or null.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Starts LicensingModelList with a null user state.
        /// </summary>
        public void LicensingModelListAsync(string strDealerCode) {
            this.LicensingModelListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Creates the callback once, then starts the call; completion is reported through
        /// licensingModelListCompletedHandler.
        /// </summary>
        public void LicensingModelListAsync(string strDealerCode, object userState) {
            if ((this.LicensingModelListOperationCompleted == null)) {
                this.LicensingModelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLicensingModelListOperationCompleted);
            }
            // Starts the request with the cached callback; the order of arguments matches the
            // blocking method.
            this.InvokeAsync("LicensingModelList", new object[] {
                        strDealerCode}, this.LicensingModelListOperationCompleted, userState);
        }

        /// <summary>
        /// Forwards the completion to the handler when one is set and otherwise ignores it.
        /// </summary>
        private void OnLicensingModelListOperationCompleted(object arg) {
            if ((this.licensingModelListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.licensingModelListCompletedHandler(this, new LicensingModelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for AgeGroupList, which takes an integer ID before the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AgeGroupList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AgeGroupList(int AgeGroupID, string strDealerCode) {
            // AgeGroupID is sent exactly as given, at index 0; no value, zero included, is treated
            // specially here.
            object[] results = this.Invoke("AgeGroupList", new object[] {
                        AgeGroupID,
                        strDealerCode});
            // Returns element 0 cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards the ID and dealer code with a null user state.
        /// </summary>
        public void AgeGroupListAsync(int AgeGroupID, string strDealerCode) {
            this.AgeGroupListAsync(AgeGroupID, strDealerCode, null);
        }

        /// <summary>
        /// Creates the AgeGroupList callback on first use, then starts the request.
        /// </summary>
        public void AgeGroupListAsync(int AgeGroupID, string strDealerCode, object userState) {
            if ((this.AgeGroupListOperationCompleted == null)) {
                this.AgeGroupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgeGroupListOperationCompleted);
            }
            // ID at index 0 and dealer code at index 1, the same order as the blocking method.
            this.InvokeAsync("AgeGroupList", new object[] {
                        AgeGroupID,
                        strDealerCode}, this.AgeGroupListOperationCompleted, userState);
        }

        /// <summary>
        /// Passes the completed AgeGroupList results, error, cancellation flag and state to its
        /// handler.
        /// </summary>
        private void OnAgeGroupListOperationCompleted(object arg) {
            if ((this.ageGroupListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ageGroupListCompletedHandler(this, new AgeGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for DespatchStatusList, a dealer-code-only operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchStatusList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchStatusList(string strDealerCode) {
            // A one-element array: the dealer code is the whole request.
            object[] results = this.Invoke("DespatchStatusList", new object[] {
                        strDealerCode});
            // Element 0 holds the returned DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Null user state overload.
        /// </summary>
        public void DespatchStatusListAsync(string strDealerCode) {
            this.DespatchStatusListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Sets up the cached callback if needed, then starts the call.
        /// </summary>
        public void DespatchStatusListAsync(string strDealerCode, object userState) {
            if ((this.DespatchStatusListOperationCompleted == null)) {
                this.DespatchStatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchStatusListOperationCompleted);
            }
            // Starts the request; the reply is delivered later through
            // OnDespatchStatusListOperationCompleted.
            this.InvokeAsync("DespatchStatusList", new object[] {
                        strDealerCode}, this.DespatchStatusListOperationCompleted, userState);
        }

        /// <summary>
        /// Raises despatchStatusListCompletedHandler with the packed completion data, if it is set.
        /// </summary>
        private void OnDespatchStatusListOperationCompleted(object arg) {
            if ((this.despatchStatusListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.despatchStatusListCompletedHandler(this, new DespatchStatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for DemographicCategoryList, which takes an integer ID and then the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DemographicCategoryList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DemographicCategoryList(int DemographicCategoryID, string strDealerCode) {
            // DemographicCategoryID is sent at index 0 without any range check; for example, ID 3
            // with "D1" is sent as [3, "D1"].
            object[] results = this.Invoke("DemographicCategoryList", new object[] {
                        DemographicCategoryID,
                        strDealerCode});
            // Casts the reply's element 0 to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards to the full overload with a null user state.
        /// </summary>
        public void DemographicCategoryListAsync(int DemographicCategoryID, string strDealerCode) {
            this.DemographicCategoryListAsync(DemographicCategoryID, strDealerCode, null);
        }

        /// <summary>
        /// Creates the callback once and reuses it for every later DemographicCategoryList async
        /// call.
        /// </summary>
        public void DemographicCategoryListAsync(int DemographicCategoryID, string strDealerCode, object userState) {
            if ((this.DemographicCategoryListOperationCompleted == null)) {
                this.DemographicCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDemographicCategoryListOperationCompleted);
            }
            // Same order as the blocking method: the ID, then the dealer code.
            this.InvokeAsync("DemographicCategoryList", new object[] {
                        DemographicCategoryID,
                        strDealerCode}, this.DemographicCategoryListOperationCompleted, userState);
        }

        /// <summary>
        /// Typed relay for DemographicCategoryList completion.
        /// </summary>
        private void OnDemographicCategoryListOperationCompleted(object arg) {
            if ((this.demographicCategoryListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.demographicCategoryListCompletedHandler(this, new DemographicCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for IndustryCategoryList.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/IndustryCategoryList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet IndustryCategoryList(string strDealerCode) {
            // Sends the dealer code alone and blocks for the response.
            object[] results = this.Invoke("IndustryCategoryList", new object[] {
                        strDealerCode});
            // Returns element 0 as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Starts IndustryCategoryList with no user state.
        /// </summary>
        public void IndustryCategoryListAsync(string strDealerCode) {
            this.IndustryCategoryListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Creates the callback on first use; the result comes through
        /// industryCategoryListCompletedHandler.
        /// </summary>
        public void IndustryCategoryListAsync(string strDealerCode, object userState) {
            if ((this.IndustryCategoryListOperationCompleted == null)) {
                this.IndustryCategoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnIndustryCategoryListOperationCompleted);
            }
            // Starts the single-parameter request with the cached callback.
            this.InvokeAsync("IndustryCategoryList", new object[] {
                        strDealerCode}, this.IndustryCategoryListOperationCompleted, userState);
        }

        /// <summary>
        /// Passes the completed call's data on to the typed handler, if one is set.
        /// </summary>
        private void OnIndustryCategoryListOperationCompleted(object arg) {
            if ((this.industryCategoryListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.industryCategoryListCompletedHandler(this, new IndustryCategoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for TurnoverLevelList.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TurnoverLevelList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TurnoverLevelList(string strDealerCode) {
            // Only the dealer code goes into the request.
            object[] results = this.Invoke("TurnoverLevelList", new object[] {
                        strDealerCode});
            // Casts element 0 to DataSet; null passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Null user state overload.
        /// </summary>
        public void TurnoverLevelListAsync(string strDealerCode) {
            this.TurnoverLevelListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Creates the callback once, then starts the call without blocking.
        /// </summary>
        public void TurnoverLevelListAsync(string strDealerCode, object userState) {
            if ((this.TurnoverLevelListOperationCompleted == null)) {
                this.TurnoverLevelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTurnoverLevelListOperationCompleted);
            }
            // Starts the request; userState is returned unchanged to the completion handler.
            this.InvokeAsync("TurnoverLevelList", new object[] {
                        strDealerCode}, this.TurnoverLevelListOperationCompleted, userState);
        }

        /// <summary>
        /// Relays the TurnoverLevelList completion to its handler, or drops it if no handler is
        /// set.
        /// </summary>
        private void OnTurnoverLevelListOperationCompleted(object arg) {
            if ((this.turnoverLevelListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.turnoverLevelListCompletedHandler(this, new TurnoverLevelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for EmployeeCountLevelList.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeCountLevelList", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeCountLevelList(string strDealerCode) {
            // Sends only the dealer code and waits for the reply.
            object[] results = this.Invoke("EmployeeCountLevelList", new object[] {
                        strDealerCode});
            // Element 0 of the reply is returned as a DataSet.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards with a null user state.
        /// </summary>
        public void EmployeeCountLevelListAsync(string strDealerCode) {
            this.EmployeeCountLevelListAsync(strDealerCode, null);
        }

        /// <summary>
        /// Creates the callback the first time, then starts the call; the result goes to
        /// employeeCountLevelListCompletedHandler.
        /// </summary>
        public void EmployeeCountLevelListAsync(string strDealerCode, object userState) {
            if ((this.EmployeeCountLevelListOperationCompleted == null)) {
                this.EmployeeCountLevelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeCountLevelListOperationCompleted);
            }
            // Single-parameter request with the cached callback and the caller's state.
            this.InvokeAsync("EmployeeCountLevelList", new object[] {
                        strDealerCode}, this.EmployeeCountLevelListOperationCompleted, userState);
        }

        /// <summary>
        /// Packs the finished EmployeeCountLevelList call into typed arguments for its handler.
        /// </summary>
        private void OnEmployeeCountLevelListOperationCompleted(object arg) {
            if ((this.employeeCountLevelListCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.employeeCountLevelListCompletedHandler(this, new EmployeeCountLevelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <summary>
        /// Binding for SaleOrderPayments, which has the longest parameter list in this class.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderPayments", RequestNamespace = "http://tempuri.org/calritroservices/wsMain", ResponseNamespace = "http://tempuri.org/calritroservices/wsMain", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderPayments(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intType, string strDealerCode, int intStatusID) {
            // Ten values are sent by position, and the dealer code is not last: it is at index 8,
            // with intStatusID after it at index 9. For example, two dates followed by 1, 2, 3, 4,
            // 5, 6, "D1", 7 fill indexes 0 to 9 in exactly that order. Because seven of the values
            // are ints, a swapped pair still compiles.
            object[] results = this.Invoke("SaleOrderPayments", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intType,
                        strDealerCode,
                        intStatusID});
            // Returns element 0 cast to DataSet, with no local check on the date range or IDs.
            return ((System.Data.DataSet)(results[0]));
        }

        /// <summary>
        /// Forwards all ten values with a null user state.
        /// </summary>
        public void SaleOrderPaymentsAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intType, string strDealerCode, int intStatusID) {
            this.SaleOrderPaymentsAsync(dtDateFrom, dtDateTo, intChannelID, intRegionID, intSiteID, intEmployeeGroupID, intEmployeeID, intType, strDealerCode, intStatusID, null);
        }

        /// <summary>
        /// Creates the SaleOrderPayments callback on first use, then starts the call; the reply
        /// arrives through saleOrderPaymentsCompletedHandler.
        /// </summary>
        public void SaleOrderPaymentsAsync(System.DateTime dtDateFrom, System.DateTime dtDateTo, int intChannelID, int intRegionID, int intSiteID, int intEmployeeGroupID, int intEmployeeID, int intType, string strDealerCode, int intStatusID, object userState) {
            if ((this.SaleOrderPaymentsOperationCompleted == null)) {
                this.SaleOrderPaymentsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderPaymentsOperationCompleted);
            }
            // Must use the same ten-slot order as the blocking method, including the dealer code
            // before intStatusID.
            this.InvokeAsync("SaleOrderPayments", new object[] {
                        dtDateFrom,
                        dtDateTo,
                        intChannelID,
                        intRegionID,
                        intSiteID,
                        intEmployeeGroupID,
                        intEmployeeID,
                        intType,
                        strDealerCode,
                        intStatusID}, this.SaleOrderPaymentsOperationCompleted, userState);
        }

        /// <summary>
        /// Passes the finished SaleOrderPayments call's results, error, cancellation flag and state
        /// to its handler if one is set.
        /// </summary>
        private void OnSaleOrderPaymentsOperationCompleted(object arg) {
            if ((this.saleOrderPaymentsCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.saleOrderPaymentsCompletedHandler(this, new SaleOrderPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
