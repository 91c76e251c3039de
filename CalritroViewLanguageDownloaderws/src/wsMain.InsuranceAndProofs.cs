/*
 * Client calls to a SOAP web service that covers e-business processes, insurance records, proofs
 * and their customer and connection links, and shift-end data, with a dealer code string passed
 * last on every call. Most operations come in three shapes. A blocking method packs its arguments
 * into an object array in the order the service expects, calls Invoke and casts the first result.
 * A state-free Async overload forwards null as userState. A state-taking Async overload creates
 * its SendOrPostCallback field on first use and hands the same argument array to InvokeAsync. When
 * a request finishes, the base class calls the private On...Completed handler, which wraps the
 * outcome in an operation-specific args object and raises the matching event only if a handler is
 * attached.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public void EbusinessProcessScheduleTimeListAsync(int iEbusinessProcess, string strDealerCode) {
            // Forwards to the state-taking overload with null, so the UserState seen in the
            // completion event is null for calls started this way.
            this.EbusinessProcessScheduleTimeListAsync(iEbusinessProcess, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EbusinessProcessScheduleTimeListAsync(int iEbusinessProcess, string strDealerCode, object userState) {
            // The callback delegate is built on first use and kept in the field, so later calls
            // reuse the same SendOrPostCallback instead of creating one per request.
            if ((this.EbusinessProcessScheduleTimeListOperationCompleted == null)) {
                // The delegate targets the private handler below. InvokeAsync posts the finished
                // call to it, so the handler, not the caller, raises the public event.
                this.EbusinessProcessScheduleTimeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEbusinessProcessScheduleTimeListOperationCompleted);
            }
            // InvokeAsync returns at once and the response arrives later through the callback,
            // with userState passed through unchanged into the event args. The array order is the
            // wire order: index 0 is iEbusinessProcess and index 1 is strDealerCode.
            this.InvokeAsync("EbusinessProcessScheduleTimeList", new object[] {
                        iEbusinessProcess,
                        strDealerCode}, this.EbusinessProcessScheduleTimeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// arg is the object InvokeAsync hands to the callback. It is always cast to
        /// InvokeCompletedEventArgs, which carries the result array, any error, the cancelled flag
        /// and the user state.
        /// </summary>
        private void OnEbusinessProcessScheduleTimeListOperationCompleted(object arg) {
            // With no handler attached, the result and any Error it carries are dropped without
            // notice, because nothing else reads the completion.
            if ((this.EbusinessProcessScheduleTimeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is passed as the whole array and the args type reads the returned value
                // from it. Error and Cancelled are forwarded as they are, so handlers should check
                // them before reading the result.
                this.EbusinessProcessScheduleTimeListCompletedEvent(this, new EbusinessProcessScheduleTimeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveEBusinessProcess", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SaveEBusinessProcess(DataSet DSChanges, string strDealerCode) {
            // Invoke blocks the calling thread until the SOAP response arrives. It finds this
            // proxy's method by the name string, so that string must match the C# method name
            // exactly, and it sends DSChanges and strDealerCode as the two wrapped request
            // elements. A server fault surfaces as an exception here, not as a return value.
            object[] results = this.Invoke("SaveEBusinessProcess", new object[] {
                        DSChanges,
                        strDealerCode});
            // The results array holds the return value first, then any out or ref values. This
            // method has none, so only index 0 is read. A null return gives a null DataSet,
            // because casting null to a reference type does not throw.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaveEBusinessProcessAsync(DataSet DSChanges, string strDealerCode) {
            // Same forwarding as the other state-free overloads: a null userState reaches the
            // completion event unchanged.
            this.SaveEBusinessProcessAsync(DSChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveEBusinessProcessAsync(DataSet DSChanges, string strDealerCode, object userState) {
            // The field is checked for null before each start, so only the first asynchronous save
            // pays for creating the delegate.
            if ((this.SaveEBusinessProcessOperationCompleted == null)) {
                // Binding to OnSaveEBusinessProcessOperationCompleted ties this operation's
                // completion to SaveEBusinessProcessCompletedEvent and no other event.
                this.SaveEBusinessProcessOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveEBusinessProcessOperationCompleted);
            }
            // The DataSet reference goes into the array as it is. It is serialized when the
            // request is sent, so changes made to it before sending may be included in the
            // request.
            this.InvokeAsync("SaveEBusinessProcess", new object[] {
                        DSChanges,
                        strDealerCode}, this.SaveEBusinessProcessOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once per finished SaveEBusinessProcess request, whether it succeeded, failed or was
        /// cancelled, since all three outcomes arrive through the same callback.
        /// </summary>
        private void OnSaveEBusinessProcessOperationCompleted(object arg) {
            // Handlers attached after the request finishes do not see its result, because the
            // check happens only at completion.
            if ((this.SaveEBusinessProcessCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The returned DataSet, if any, sits in invokeArgs.Results at index 0, the same
                // position the blocking method reads.
                this.SaveEBusinessProcessCompletedEvent(this, new SaveEBusinessProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InsuranceSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet InsuranceSearch(int ID, System.DateTime FromDate, System.DateTime ToDate, int InSuranceStarusID, int SupplierID, string strDealerCode) {
            // Six values go into the array in declaration order. For example, ID 0, a FromDate, a
            // ToDate, status 2, supplier 5 and the dealer code become elements 0 to 5, and the
            // service reads them in that order.
            object[] results = this.Invoke("InsuranceSearch", new object[] {
                        ID,
                        FromDate,
                        ToDate,
                        InSuranceStarusID,
                        SupplierID,
                        strDealerCode});
            // Returns whatever DataSet the service sent back, or null if it sent none.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InsuranceSearchAsync(int ID, System.DateTime FromDate, System.DateTime ToDate, int InSuranceStarusID, int SupplierID, string strDealerCode) {
            // The state-free form passes the same six filters straight through, adding only a null
            // userState.
            this.InsuranceSearchAsync(ID, FromDate, ToDate, InSuranceStarusID, SupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InsuranceSearchAsync(int ID, System.DateTime FromDate, System.DateTime ToDate, int InSuranceStarusID, int SupplierID, string strDealerCode, object userState) {
            // Each operation keeps its own callback field, so starting a search does not affect
            // callbacks already set for other operations.
            if ((this.InsuranceSearchOperationCompleted == null)) {
                this.InsuranceSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInsuranceSearchOperationCompleted);
            }
            // The argument array must list the same six values in the same order as the blocking
            // InsuranceSearch, because both calls name the same method and share its parameter
            // layout.
            this.InvokeAsync("InsuranceSearch", new object[] {
                        ID,
                        FromDate,
                        ToDate,
                        InSuranceStarusID,
                        SupplierID,
                        strDealerCode}, this.InsuranceSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds InsuranceSearchCompletedEventArgs from the generic completion data, so a handler
        /// receives a type specific to this search.
        /// </summary>
        private void OnInsuranceSearchOperationCompleted(object arg) {
            // A null event means no handler is attached, and the finished search is then
            // discarded.
            if ((this.InsuranceSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // this is passed as sender, so a handler serving several proxy instances can tell
                // which one finished.
                this.InsuranceSearchCompletedEvent(this, new InsuranceSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InsuranceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet InsuranceList(int iID, string strDealerCode) {
            // Two values go on the wire: iID at index 0 and strDealerCode at index 1.
            object[] results = this.Invoke("InsuranceList", new object[] {
                        iID,
                        strDealerCode});
            // A null reply comes back as a null DataSet with no exception, so callers should check
            // the result before using its tables.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InsuranceListAsync(int iID, string strDealerCode) {
            // Delegates with a null userState, so the result of this overload cannot be matched to
            // a caller-supplied state object.
            this.InsuranceListAsync(iID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InsuranceListAsync(int iID, string strDealerCode, object userState) {
            // The callback field is created once, then shared by every later asynchronous list
            // request on this instance.
            if ((this.InsuranceListOperationCompleted == null)) {
                this.InsuranceListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInsuranceListOperationCompleted);
            }
            // The name string is what links this request to the InsuranceList method and its
            // serialization settings, so it must change together with the method name.
            this.InvokeAsync("InsuranceList", new object[] {
                        iID,
                        strDealerCode}, this.InsuranceListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called through the SendOrPostCallback set up in InsuranceListAsync, never directly by
        /// callers.
        /// </summary>
        private void OnInsuranceListOperationCompleted(object arg) {
            // The event is read once here, so a handler removed after this check may still be
            // called for this completion.
            if ((this.InsuranceListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Cancelled and Error are passed to the args object, so a handler can tell a
                // cancelled or failed list request from an empty result.
                this.InsuranceListCompletedEvent(this, new InsuranceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InsuranceApplicationPrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet InsuranceApplicationPrintSelect(int SaleOrderID, string strDealerCode) {
            // Sends SaleOrderID and strDealerCode as elements 0 and 1 of the wrapped request.
            object[] results = this.Invoke("InsuranceApplicationPrintSelect", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // The first result element is cast to DataSet. Any other type returned there would
            // raise an InvalidCastException at this line.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InsuranceApplicationPrintSelectAsync(int SaleOrderID, string strDealerCode) {
            // The state-free form exists so callers can start the request without supplying a
            // userState.
            this.InsuranceApplicationPrintSelectAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InsuranceApplicationPrintSelectAsync(int SaleOrderID, string strDealerCode, object userState) {
            // The field stays null until the first asynchronous request of this operation, then
            // keeps its delegate for the life of the instance.
            if ((this.InsuranceApplicationPrintSelectOperationCompleted == null)) {
                this.InsuranceApplicationPrintSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInsuranceApplicationPrintSelectOperationCompleted);
            }
            // The call queues the request and returns at once. The caller's thread is not blocked
            // and gets the data only through the completion event.
            this.InvokeAsync("InsuranceApplicationPrintSelect", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.InsuranceApplicationPrintSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the finished print select, turning the generic completion data into
        /// InsuranceApplicationPrintSelectCompletedEventArgs.
        /// </summary>
        private void OnInsuranceApplicationPrintSelectOperationCompleted(object arg) {
            // Without a handler attached, the printed-data result is never delivered anywhere.
            if ((this.InsuranceApplicationPrintSelectCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState is passed back unchanged, so a caller that started several print
                // selects with different state objects can match each reply to its request.
                this.InsuranceApplicationPrintSelectCompletedEvent(this, new InsuranceApplicationPrintSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetSupplierProductCode", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetSupplierProductCode(int iProductID, int iSupplierID, string strDealerCode) {
            // Three values in order: product ID at index 0, supplier ID at index 1, dealer code at
            // index 2. For example, product 12 and supplier 3 travel as 12 then 3, and swapping
            // them would send a different query.
            object[] results = this.Invoke("GetSupplierProductCode", new object[] {
                        iProductID,
                        iSupplierID,
                        strDealerCode});
            // The reply is a string, not a DataSet. A null reply casts to a null string without
            // error, so callers should check for null as well as empty.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void GetSupplierProductCodeAsync(int iProductID, int iSupplierID, string strDealerCode) {
            // Adds a null userState and forwards the three lookup values unchanged.
            this.GetSupplierProductCodeAsync(iProductID, iSupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetSupplierProductCodeAsync(int iProductID, int iSupplierID, string strDealerCode, object userState) {
            // Same first-use delegate creation as the other operations, scoped to the supplier
            // product code lookup.
            if ((this.GetSupplierProductCodeOperationCompleted == null)) {
                this.GetSupplierProductCodeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetSupplierProductCodeOperationCompleted);
            }
            // The argument order here must match the blocking method's, since both send to the
            // same web method.
            this.InvokeAsync("GetSupplierProductCode", new object[] {
                        iProductID,
                        iSupplierID,
                        strDealerCode}, this.GetSupplierProductCodeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the string result and status into GetSupplierProductCodeCompletedEventArgs for the
        /// handler.
        /// </summary>
        private void OnGetSupplierProductCodeOperationCompleted(object arg) {
            // No handler attached means the looked-up code is discarded.
            if ((this.GetSupplierProductCodeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The string reply is inside invokeArgs.Results, not a separate field, and is read
                // from there by the args type.
                this.GetSupplierProductCodeCompletedEvent(this, new GetSupplierProductCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InsuranceListForConnection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet InsuranceListForConnection(int iConnectionID, string strDealerCode) {
            // Sends iConnectionID and the dealer code, in that order.
            object[] results = this.Invoke("InsuranceListForConnection", new object[] {
                        iConnectionID,
                        strDealerCode});
            // A null reply returns null rather than an empty DataSet.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InsuranceListForConnectionAsync(int iConnectionID, string strDealerCode) {
            // Forwards with null userState, like every other state-free overload here.
            this.InsuranceListForConnectionAsync(iConnectionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InsuranceListForConnectionAsync(int iConnectionID, string strDealerCode, object userState) {
            // The callback is created once per instance, not per connection ID, since the field is
            // not tied to the arguments.
            if ((this.InsuranceListForConnectionOperationCompleted == null)) {
                this.InsuranceListForConnectionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInsuranceListForConnectionOperationCompleted);
            }
            // The two values travel in the same order as in the blocking call, connection ID
            // first.
            this.InvokeAsync("InsuranceListForConnection", new object[] {
                        iConnectionID,
                        strDealerCode}, this.InsuranceListForConnectionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the completion for this connection-based list into
        /// InsuranceListForConnectionCompletedEventArgs.
        /// </summary>
        private void OnInsuranceListForConnectionOperationCompleted(object arg) {
            // The null check keeps a finished request from raising an event that has no handlers.
            if ((this.InsuranceListForConnectionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // All four completion parts are forwarded, including Error when the request
                // failed.
                this.InsuranceListForConnectionCompletedEvent(this, new InsuranceListForConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InsuranceGenerateAlternateID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int InsuranceGenerateAlternateID(int iEBusinessProcessID, string strDealerCode) {
            // Sends the process ID and dealer code, then blocks until the service returns the
            // generated number.
            object[] results = this.Invoke("InsuranceGenerateAlternateID", new object[] {
                        iEBusinessProcessID,
                        strDealerCode});
            // The result is unboxed to int. If the service returned null, unboxing null throws a
            // NullReferenceException here instead of yielding 0.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void InsuranceGenerateAlternateIDAsync(int iEBusinessProcessID, string strDealerCode) {
            // Uses a null userState, so the event args give no caller state for this generated ID.
            this.InsuranceGenerateAlternateIDAsync(iEBusinessProcessID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InsuranceGenerateAlternateIDAsync(int iEBusinessProcessID, string strDealerCode, object userState) {
            // Creates the completion delegate only once, however many IDs are requested over time.
            if ((this.InsuranceGenerateAlternateIDOperationCompleted == null)) {
                this.InsuranceGenerateAlternateIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInsuranceGenerateAlternateIDOperationCompleted);
            }
            // The request is queued and this method returns before any ID is generated, so the
            // value is available only in the completion event.
            this.InvokeAsync("InsuranceGenerateAlternateID", new object[] {
                        iEBusinessProcessID,
                        strDealerCode}, this.InsuranceGenerateAlternateIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Delivers the generated integer to handlers through
        /// InsuranceGenerateAlternateIDCompletedEventArgs.
        /// </summary>
        private void OnInsuranceGenerateAlternateIDOperationCompleted(object arg) {
            // If no handler is attached, the generated value is lost to this caller, though the
            // service call itself has already run.
            if ((this.InsuranceGenerateAlternateIDCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The int result stays boxed in Results until the args type reads it.
                this.InsuranceGenerateAlternateIDCompletedEvent(this, new InsuranceGenerateAlternateIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EbusinessProcessStoreActiveList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet EbusinessProcessStoreActiveList(int intEBusinessProcessID, bool bEBusinessProcessActive, string strDealerCode) {
            // Three values: the process ID as an int, the active flag as a bool, then the dealer
            // code. For example, ID 4 with true asks the service for that process with the flag
            // set to true.
            object[] results = this.Invoke("EbusinessProcessStoreActiveList", new object[] {
                        intEBusinessProcessID,
                        bEBusinessProcessActive,
                        strDealerCode});
            // Returns the DataSet from results[0], or null if none came back.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void EbusinessProcessStoreActiveListAsync(int intEBusinessProcessID, bool bEBusinessProcessActive, string strDealerCode) {
            // Keeps the bool flag in place between the ID and the dealer code when forwarding with
            // a null userState.
            this.EbusinessProcessStoreActiveListAsync(intEBusinessProcessID, bEBusinessProcessActive, strDealerCode, null);
        }
        
        /// <remarks/>
        public void EbusinessProcessStoreActiveListAsync(int intEBusinessProcessID, bool bEBusinessProcessActive, string strDealerCode, object userState) {
            // First-use check for this operation's own callback field.
            if ((this.EbusinessProcessStoreActiveListOperationCompleted == null)) {
                this.EbusinessProcessStoreActiveListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEbusinessProcessStoreActiveListOperationCompleted);
            }
            // The bool is sent as its own element, in the same position as in the blocking call.
            this.InvokeAsync("EbusinessProcessStoreActiveList", new object[] {
                        intEBusinessProcessID,
                        bEBusinessProcessActive,
                        strDealerCode}, this.EbusinessProcessStoreActiveListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Handles the completion of the store active list request and raises its event.
        /// </summary>
        private void OnEbusinessProcessStoreActiveListOperationCompleted(object arg) {
            // No handler means the returned list is dropped.
            if ((this.EbusinessProcessStoreActiveListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object receives the raw result array and the request status exactly as
                // InvokeAsync reported them.
                this.EbusinessProcessStoreActiveListCompletedEvent(this, new EbusinessProcessStoreActiveListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofTypeList(string strDealerCode) {
            // The only argument is the dealer code, so the array has a single element at index 0.
            object[] results = this.Invoke("ProofTypeList", new object[] {
                        strDealerCode});
            // Returns the proof type DataSet, or null when the service sent none.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofTypeListAsync(string strDealerCode) {
            // Forwards the dealer code with a null userState.
            this.ProofTypeListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofTypeListAsync(string strDealerCode, object userState) {
            // Creates this operation's callback on first use and keeps it for later calls.
            if ((this.ProofTypeListOperationCompleted == null)) {
                this.ProofTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofTypeListOperationCompleted);
            }
            // A one-element array, matching the blocking ProofTypeList's single parameter.
            this.InvokeAsync("ProofTypeList", new object[] {
                        strDealerCode}, this.ProofTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProofTypeListCompletedEvent with the outcome of the asynchronous request.
        /// </summary>
        private void OnProofTypeListOperationCompleted(object arg) {
            // Completions with no handler attached end here without effect.
            if ((this.ProofTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes this as sender and the four completion parts unchanged.
                this.ProofTypeListCompletedEvent(this, new ProofTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofList(int iConnectionID, int iCustomerID, int iProofID, int iImageFilterType, string strDealerCode) {
            // Five values in declaration order: connection, customer, proof, image filter type,
            // dealer code. For example, 0, 15, 0, 1 and the code become elements 0 to 4, so
            // changing the parameter order without changing this array would send the values to
            // the wrong parameters.
            object[] results = this.Invoke("ProofList", new object[] {
                        iConnectionID,
                        iCustomerID,
                        iProofID,
                        iImageFilterType,
                        strDealerCode});
            // The list comes back as the first result element, cast to DataSet.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofListAsync(int iConnectionID, int iCustomerID, int iProofID, int iImageFilterType, string strDealerCode) {
            // Forwards all five filters plus a null userState.
            this.ProofListAsync(iConnectionID, iCustomerID, iProofID, iImageFilterType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofListAsync(int iConnectionID, int iCustomerID, int iProofID, int iImageFilterType, string strDealerCode, object userState) {
            // The ProofList callback field is set once and reused.
            if ((this.ProofListOperationCompleted == null)) {
                this.ProofListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofListOperationCompleted);
            }
            // Sends the same five values in the same order as the blocking ProofList.
            this.InvokeAsync("ProofList", new object[] {
                        iConnectionID,
                        iCustomerID,
                        iProofID,
                        iImageFilterType,
                        strDealerCode}, this.ProofListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProofListCompletedEvent once the five-filter request finishes, fails or is
        /// cancelled.
        /// </summary>
        private void OnProofListOperationCompleted(object arg) {
            // Skips raising when no handler is attached.
            if ((this.ProofListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers should read Error before the result, since a failed request still
                // reaches this line.
                this.ProofListCompletedEvent(this, new ProofListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofEntrySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ProofEntrySave(DataSet dsChanges, string strDealerCode) {
            // Sends the changed DataSet and dealer code, then blocks until the service replies
            // with an integer.
            object[] results = this.Invoke("ProofEntrySave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxes the reply to int. A null reply throws here, because unboxing null to a value
            // type is not allowed.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void ProofEntrySaveAsync(DataSet dsChanges, string strDealerCode) {
            // Forwards the changes with a null userState.
            this.ProofEntrySaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofEntrySaveAsync(DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the save callback only on the first asynchronous save.
            if ((this.ProofEntrySaveOperationCompleted == null)) {
                this.ProofEntrySaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofEntrySaveOperationCompleted);
            }
            // The DataSet is serialized when the request is sent, not when this method is called.
            this.InvokeAsync("ProofEntrySave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProofEntrySaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the save completion into ProofEntrySaveCompletedEventArgs for handlers.
        /// </summary>
        private void OnProofEntrySaveOperationCompleted(object arg) {
            // Without a handler, the integer result of the save is never seen.
            if ((this.ProofEntrySaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The boxed int stays in Results until a handler reads it through the args type.
                this.ProofEntrySaveCompletedEvent(this, new ProofEntrySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofConnectionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ProofConnectionSave(DataSet dsChanges, string strDealerCode) {
            // Sends the changes and dealer code and waits for a bool reply.
            object[] results = this.Invoke("ProofConnectionSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxes the reply to bool, so a null reply throws rather than reading as false.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void ProofConnectionSaveAsync(DataSet dsChanges, string strDealerCode) {
            // Null userState forwarding, as for the other save calls.
            this.ProofConnectionSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofConnectionSaveAsync(DataSet dsChanges, string strDealerCode, object userState) {
            // First-use creation of the connection save callback.
            if ((this.ProofConnectionSaveOperationCompleted == null)) {
                this.ProofConnectionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofConnectionSaveOperationCompleted);
            }
            // Same two-element layout as the blocking ProofConnectionSave: changes first, dealer
            // code second.
            this.InvokeAsync("ProofConnectionSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ProofConnectionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProofConnectionSaveCompletedEvent with the bool result and status.
        /// </summary>
        private void OnProofConnectionSaveOperationCompleted(object arg) {
            // Drops the completion when no handler is attached.
            if ((this.ProofConnectionSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled travel with the bool, so false and failure can be told
                // apart.
                this.ProofConnectionSaveCompletedEvent(this, new ProofConnectionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofCustomerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofCustomerList(int iProofCustomerID, int iProofID, int iCustomerID, string strDealerCode) {
            // Four values in order: proof-customer ID, proof ID, customer ID, dealer code.
            object[] results = this.Invoke("ProofCustomerList", new object[] {
                        iProofCustomerID,
                        iProofID,
                        iCustomerID,
                        strDealerCode});
            // Returns the link DataSet or null.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofCustomerListAsync(int iProofCustomerID, int iProofID, int iCustomerID, string strDealerCode) {
            // Forwards the three IDs and the dealer code with a null userState.
            this.ProofCustomerListAsync(iProofCustomerID, iProofID, iCustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofCustomerListAsync(int iProofCustomerID, int iProofID, int iCustomerID, string strDealerCode, object userState) {
            // Creates this operation's callback on first use.
            if ((this.ProofCustomerListOperationCompleted == null)) {
                this.ProofCustomerListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofCustomerListOperationCompleted);
            }
            // The array layout must match the blocking ProofCustomerList.
            this.InvokeAsync("ProofCustomerList", new object[] {
                        iProofCustomerID,
                        iProofID,
                        iCustomerID,
                        strDealerCode}, this.ProofCustomerListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProofCustomerListCompletedEvent when the request finishes.
        /// </summary>
        private void OnProofCustomerListOperationCompleted(object arg) {
            // No handler attached means no delivery.
            if ((this.ProofCustomerListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the result array and status through unchanged.
                this.ProofCustomerListCompletedEvent(this, new ProofCustomerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ProofConnectionList(int iProofConnectionID, int iProofID, int iConnectionID, string strDealerCode) {
            // Four values in order: proof-connection ID, proof ID, connection ID, dealer code.
            object[] results = this.Invoke("ProofConnectionList", new object[] {
                        iProofConnectionID,
                        iProofID,
                        iConnectionID,
                        strDealerCode});
            // Returns the DataSet from index 0, or null.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProofConnectionListAsync(int iProofConnectionID, int iProofID, int iConnectionID, string strDealerCode) {
            // Null userState forwarding for the connection link list.
            this.ProofConnectionListAsync(iProofConnectionID, iProofID, iConnectionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ProofConnectionListAsync(int iProofConnectionID, int iProofID, int iConnectionID, string strDealerCode, object userState) {
            // Creates this operation's callback on first use.
            if ((this.ProofConnectionListOperationCompleted == null)) {
                this.ProofConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProofConnectionListOperationCompleted);
            }
            // Same four-element order as the blocking call.
            this.InvokeAsync("ProofConnectionList", new object[] {
                        iProofConnectionID,
                        iProofID,
                        iConnectionID,
                        strDealerCode}, this.ProofConnectionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProofConnectionListCompletedEvent with the outcome.
        /// </summary>
        private void OnProofConnectionListOperationCompleted(object arg) {
            // Skipped when no handler is attached.
            if ((this.ProofConnectionListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // All four completion parts are forwarded as they are.
                this.ProofConnectionListCompletedEvent(this, new ProofConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftEndSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ShiftEndSelect(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
            // Four values: shift, site, workstation, then dealer code. For example, shift 7, site
            // 1 and workstation 2 become elements 0 to 2.
            object[] results = this.Invoke("ShiftEndSelect", new object[] {
                        ShiftID,
                        SiteID,
                        WorkstationID,
                        strDealerCode});
            // Returns the shift-end DataSet, or null if none came back.
            return ((DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ShiftEndSelectAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode) {
            // Forwards the three IDs and the dealer code with a null userState.
            this.ShiftEndSelectAsync(ShiftID, SiteID, WorkstationID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ShiftEndSelectAsync(int ShiftID, int SiteID, int WorkstationID, string strDealerCode, object userState) {
            // The ShiftEndSelect callback field is created once and then reused.
            if ((this.ShiftEndSelectOperationCompleted == null)) {
                this.ShiftEndSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShiftEndSelectOperationCompleted);
            }
            // Sends the same four values in the same order as the blocking ShiftEndSelect and
            // returns at once.
            this.InvokeAsync("ShiftEndSelect", new object[] {
                        ShiftID,
                        SiteID,
                        WorkstationID,
                        strDealerCode}, this.ShiftEndSelectOperationCompleted, userState);
        }
    }
}
