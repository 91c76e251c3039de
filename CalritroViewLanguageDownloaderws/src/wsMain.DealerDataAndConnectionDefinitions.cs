/*
 * Client stubs for dealer data, customer transaction, contact communication and connection
 * definition calls on a SOAP service, each offered in a blocking form and an event-based form. The
 * blocking form passes the operation name and an ordered argument array to the inherited Invoke,
 * then casts the first returned element to the declared type. The asynchronous form builds one
 * SendOrPostCallback per operation on first use and passes it to InvokeAsync. That callback
 * repackages the InvokeCompletedEventArgs into an operation-specific args object and raises the
 * matching Completed event. The callback fields and the events are instance state shared by every
 * call made through the same proxy object.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerAllDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerAllDataLoad(int miDealerID, string strDealerCode) {
            // Invoke finds the web method by this name and writes the array by position against
            // the method's parameters, so the elements must stay in signature order: miDealerID
            // first, then strDealerCode. The call blocks the calling thread until the response
            // arrives, or until an exception such as a SoapException for a server fault is thrown.
            object[] results = this.Invoke("DealerAllDataLoad", new object[] {
                        miDealerID,
                        strDealerCode});
            // results[0] holds the return value. This is a reference cast, so a null result passes
            // through as a null DataSet instead of throwing, and callers should check it before
            // reading Tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerAllDataLoadAsync(int miDealerID, string strDealerCode) {
            // This overload passes a null userState, so its completion arrives with UserState null
            // and cannot be matched to a particular call by that value.
            this.DealerAllDataLoadAsync(miDealerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerAllDataLoadAsync(int miDealerID, string strDealerCode, object userState) {
            // The callback delegate is created on the first asynchronous call and kept in the
            // field, so later calls reuse the same instance instead of allocating a new one each
            // time.
            if ((this.DealerAllDataLoadOperationCompleted == null)) {
                // The delegate points at the private handler below; it is the only route by which
                // the asynchronous result reaches the public event.
                this.DealerAllDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerAllDataLoadOperationCompleted);
            }
            // InvokeAsync returns at once. The completion delegate later receives an
            // InvokeCompletedEventArgs that carries this userState, the result array or the error,
            // and the cancelled flag.
            this.InvokeAsync("DealerAllDataLoad", new object[] {
                        miDealerID,
                        strDealerCode}, this.DealerAllDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs through the synchronization context that InvokeAsync captured, so a Windows Forms
        /// or WPF caller that started the call on the UI thread gets the event on that thread.
        /// </summary>
        private void OnDealerAllDataLoadOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped silently, including any Error, so a caller
            // that needs failures reported must subscribe before starting the call.
            if ((this.DealerAllDataLoadCompleted != null)) {
                // SendOrPostCallback types its argument as object; the cast holds because
                // InvokeAsync hands this callback an InvokeCompletedEventArgs.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The raw Results array is passed on unchanged, and the args class reads the typed
                // value from it. A handler should check Error and Cancelled before using that
                // value.
                this.DealerAllDataLoadCompleted(this, new DealerAllDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerAllDataLoadByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DealerAllDataLoadByte(int miDealerID, string strDealerCode) {
            // Same positional rule as the DataSet variant; only the SOAP action, the response
            // element and the return type differ.
            object[] results = this.Invoke("DealerAllDataLoadByte", new object[] {
                        miDealerID,
                        strDealerCode});
            // The return attribute declares the response as base64Binary, so the serializer
            // decodes the element text into this byte array before the cast. The meaning of the
            // bytes is left to the caller.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DealerAllDataLoadByteAsync(int miDealerID, string strDealerCode) {
            // Same null-state shortcut as the DataSet overload; use the three-argument form to
            // tell concurrent byte loads apart.
            this.DealerAllDataLoadByteAsync(miDealerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerAllDataLoadByteAsync(int miDealerID, string strDealerCode, object userState) {
            // Kept separate from the DealerAllDataLoad callback so that each completion is routed
            // to its own event and args type.
            if ((this.DealerAllDataLoadByteOperationCompleted == null)) {
                this.DealerAllDataLoadByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerAllDataLoadByteOperationCompleted);
            }
            // The operation name must match the SOAP action above, which ends in
            // DealerAllDataLoadByte. Reusing "DealerAllDataLoad" here would send the request to
            // the DataSet operation instead.
            this.InvokeAsync("DealerAllDataLoadByte", new object[] {
                        miDealerID,
                        strDealerCode}, this.DealerAllDataLoadByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DealerAllDataLoadByteCompleted only. A subscriber to DealerAllDataLoadCompleted
        /// is not told when this call finishes.
        /// </summary>
        private void OnDealerAllDataLoadByteOperationCompleted(object arg) {
            if ((this.DealerAllDataLoadByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerAllDataLoadByteCompleted(this, new DealerAllDataLoadByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DirectAccessDealerConnections", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DirectAccessDealerConnections(string strDealerCode) {
            // Only the dealer code is sent. The single value still goes in an object array because
            // Invoke takes its parameters as an array whatever their count.
            object[] results = this.Invoke("DirectAccessDealerConnections", new object[] {
                        strDealerCode});
            // Same nullable reference cast as the other DataSet calls.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DirectAccessDealerConnectionsAsync(string strDealerCode) {
            this.DirectAccessDealerConnectionsAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void DirectAccessDealerConnectionsAsync(string strDealerCode, object userState) {
            // The check and the assignment are not locked. Two threads starting this call together
            // may each create a delegate, but both delegates point at the same handler.
            if ((this.DirectAccessDealerConnectionsOperationCompleted == null)) {
                this.DirectAccessDealerConnectionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDirectAccessDealerConnectionsOperationCompleted);
            }
            // Two calls that are outstanding at the same time with the same non-null userState are
            // rejected by the base class with an exception, so concurrent calls each need their
            // own state object.
            this.InvokeAsync("DirectAccessDealerConnections", new object[] {
                        strDealerCode}, this.DirectAccessDealerConnectionsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Repackages the result for DirectAccessDealerConnectionsCompleted. The DataSet is reached
        /// through the args class, not returned from here.
        /// </summary>
        private void OnDirectAccessDealerConnectionsOperationCompleted(object arg) {
            if ((this.DirectAccessDealerConnectionsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DirectAccessDealerConnectionsCompleted(this, new DirectAccessDealerConnectionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckCustomerTransactions", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckCustomerTransactions(int CustomerID, string strDealerCode) {
            // Example: CheckCustomerTransactions(42, "D01") sends 42 and "D01" as child elements
            // named CustomerID and strDealerCode inside a wrapper element named after the
            // operation.
            object[] results = this.Invoke("CheckCustomerTransactions", new object[] {
                        CustomerID,
                        strDealerCode});
            // The cast unboxes a bool. It throws if results[0] is null or holds another type,
            // unlike the reference casts to DataSet, which let null through.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CheckCustomerTransactionsAsync(int CustomerID, string strDealerCode) {
            this.CheckCustomerTransactionsAsync(CustomerID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CheckCustomerTransactionsAsync(int CustomerID, string strDealerCode, object userState) {
            // Follows the same create-once pattern, using its own field for this operation.
            if ((this.CheckCustomerTransactionsOperationCompleted == null)) {
                this.CheckCustomerTransactionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckCustomerTransactionsOperationCompleted);
            }
            // The array order matches the synchronous call, CustomerID then strDealerCode; the two
            // forms must stay in step when a parameter is added.
            this.InvokeAsync("CheckCustomerTransactions", new object[] {
                        CustomerID,
                        strDealerCode}, this.CheckCustomerTransactionsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Also fires for failed or cancelled calls, with Error or Cancelled set in place of a
        /// usable flag.
        /// </summary>
        private void OnCheckCustomerTransactionsOperationCompleted(object arg) {
            if ((this.CheckCustomerTransactionsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CheckCustomerTransactionsCompleted(this, new CheckCustomerTransactionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactCommunicationDataUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ContactCommunicationDataUpdate(int ProspectTypeID, int CustomerID, int CommunicationTypeID, int StatusID, string PhoneNo, string strDealerCode, int ContactCommunicationID, int LastContactedByID) {
            // Eight values go out in signature order. Reordering this array without reordering the
            // signature would, for example, send a ContactCommunicationID of 7 under the
            // LastContactedByID element, and no compiler error would flag it because both are int.
            object[] results = this.Invoke("ContactCommunicationDataUpdate", new object[] {
                        ProspectTypeID,
                        CustomerID,
                        CommunicationTypeID,
                        StatusID,
                        PhoneNo,
                        strDealerCode,
                        ContactCommunicationID,
                        LastContactedByID});
            // The int is unboxed, so a null result throws instead of giving zero. What the number
            // means is decided by the service.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void ContactCommunicationDataUpdateAsync(int ProspectTypeID, int CustomerID, int CommunicationTypeID, int StatusID, string PhoneNo, string strDealerCode, int ContactCommunicationID, int LastContactedByID) {
            // The nine-argument overload does the work; keep both argument lists in the same order
            // when changing either one.
            this.ContactCommunicationDataUpdateAsync(ProspectTypeID, CustomerID, CommunicationTypeID, StatusID, PhoneNo, strDealerCode, ContactCommunicationID, LastContactedByID, null);
        }
        
        /// <remarks/>
        public void ContactCommunicationDataUpdateAsync(int ProspectTypeID, int CustomerID, int CommunicationTypeID, int StatusID, string PhoneNo, string strDealerCode, int ContactCommunicationID, int LastContactedByID, object userState) {
            if ((this.ContactCommunicationDataUpdateOperationCompleted == null)) {
                this.ContactCommunicationDataUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactCommunicationDataUpdateOperationCompleted);
            }
            // Must list the same eight values in the same order as the synchronous Invoke above. A
            // value dropped here would shift every value after it by one position.
            this.InvokeAsync("ContactCommunicationDataUpdate", new object[] {
                        ProspectTypeID,
                        CustomerID,
                        CommunicationTypeID,
                        StatusID,
                        PhoneNo,
                        strDealerCode,
                        ContactCommunicationID,
                        LastContactedByID}, this.ContactCommunicationDataUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ContactCommunicationDataUpdateCompleted, which is a separate event from the one
        /// for the plural ContactCommunicationDataUpdates operation below.
        /// </summary>
        private void OnContactCommunicationDataUpdateOperationCompleted(object arg) {
            if ((this.ContactCommunicationDataUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ContactCommunicationDataUpdateCompleted(this, new ContactCommunicationDataUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactCommunicationDataUpdates", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ContactCommunicationDataUpdates(System.Data.DataSet drChanges, int CommunicationTypeID, string strDealerCode) {
            // A DataSet written as XML carries its schema and a DiffGram of row states, so the
            // changed rows in drChanges travel with their original versions. The request grows
            // with the number of rows.
            object[] results = this.Invoke("ContactCommunicationDataUpdates", new object[] {
                        drChanges,
                        CommunicationTypeID,
                        strDealerCode});
            // Same unboxing rule as the single-row update: a missing value throws rather than
            // reading as zero.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void ContactCommunicationDataUpdatesAsync(System.Data.DataSet drChanges, int CommunicationTypeID, string strDealerCode) {
            this.ContactCommunicationDataUpdatesAsync(drChanges, CommunicationTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ContactCommunicationDataUpdatesAsync(System.Data.DataSet drChanges, int CommunicationTypeID, string strDealerCode, object userState) {
            // Uses its own callback field, distinct from the single-row update's field despite the
            // similar name.
            if ((this.ContactCommunicationDataUpdatesOperationCompleted == null)) {
                this.ContactCommunicationDataUpdatesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnContactCommunicationDataUpdatesOperationCompleted);
            }
            // drChanges is read by the serializer only when the request is written, so the caller
            // should not modify the DataSet from another thread while the call is pending.
            this.InvokeAsync("ContactCommunicationDataUpdates", new object[] {
                        drChanges,
                        CommunicationTypeID,
                        strDealerCode}, this.ContactCommunicationDataUpdatesOperationCompleted, userState);
        }
        
        /// <summary>
        /// The event args receive the raw result array; the integer is extracted there, not here.
        /// </summary>
        private void OnContactCommunicationDataUpdatesOperationCompleted(object arg) {
            if ((this.ContactCommunicationDataUpdatesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ContactCommunicationDataUpdatesCompleted(this, new ContactCommunicationDataUpdatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerConnectionList(bool bWithDeatails, string CustomerReference, string Customer, string OrganizationName, string PostCode, int AccountManagerID, int ConnectionStatusID, string strDealerCode) {
            // bWithDeatails keeps its spelling because, in wrapped literal style, parameter names
            // become request element names. Renaming it here alone would send an element the
            // service does not expect.
            object[] results = this.Invoke("CustomerConnectionList", new object[] {
                        bWithDeatails,
                        CustomerReference,
                        Customer,
                        OrganizationName,
                        PostCode,
                        AccountManagerID,
                        ConnectionStatusID,
                        strDealerCode});
            // Returns whatever DataSet the service builds for these filters; a null result is
            // passed through unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerConnectionListAsync(bool bWithDeatails, string CustomerReference, string Customer, string OrganizationName, string PostCode, int AccountManagerID, int ConnectionStatusID, string strDealerCode) {
            // Forwards all eight filters unchanged and adds a null userState.
            this.CustomerConnectionListAsync(bWithDeatails, CustomerReference, Customer, OrganizationName, PostCode, AccountManagerID, ConnectionStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerConnectionListAsync(bool bWithDeatails, string CustomerReference, string Customer, string OrganizationName, string PostCode, int AccountManagerID, int ConnectionStatusID, string strDealerCode, object userState) {
            if ((this.CustomerConnectionListOperationCompleted == null)) {
                this.CustomerConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerConnectionListOperationCompleted);
            }
            // The eight filters are sent in signature order, matching the synchronous array above
            // element for element.
            this.InvokeAsync("CustomerConnectionList", new object[] {
                        bWithDeatails,
                        CustomerReference,
                        Customer,
                        OrganizationName,
                        PostCode,
                        AccountManagerID,
                        ConnectionStatusID,
                        strDealerCode}, this.CustomerConnectionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerConnectionListCompleted with the filtered DataSet wrapped in its args
        /// class.
        /// </summary>
        private void OnCustomerConnectionListOperationCompleted(object arg) {
            if ((this.CustomerConnectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerConnectionListCompleted(this, new CustomerConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetCustomerLatestContractEndDate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetCustomerLatestContractEndDate(int intCustomerID, string PhoneNumber, string dealerCode) {
            // This parameter is named dealerCode rather than strDealerCode, and that name is what
            // appears on the wire. It cannot be renamed to match the other methods unless the
            // service changes too.
            object[] results = this.Invoke("GetCustomerLatestContractEndDate", new object[] {
                        intCustomerID,
                        PhoneNumber,
                        dealerCode});
            // Reference cast; a null DataSet passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetCustomerLatestContractEndDateAsync(int intCustomerID, string PhoneNumber, string dealerCode) {
            this.GetCustomerLatestContractEndDateAsync(intCustomerID, PhoneNumber, dealerCode, null);
        }
        
        /// <remarks/>
        public void GetCustomerLatestContractEndDateAsync(int intCustomerID, string PhoneNumber, string dealerCode, object userState) {
            if ((this.GetCustomerLatestContractEndDateOperationCompleted == null)) {
                this.GetCustomerLatestContractEndDateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCustomerLatestContractEndDateOperationCompleted);
            }
            // Same three values in the same order as the synchronous call, including the
            // differently named dealerCode.
            this.InvokeAsync("GetCustomerLatestContractEndDate", new object[] {
                        intCustomerID,
                        PhoneNumber,
                        dealerCode}, this.GetCustomerLatestContractEndDateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetCustomerLatestContractEndDateCompleted; without a subscriber the returned
        /// DataSet is discarded.
        /// </summary>
        private void OnGetCustomerLatestContractEndDateOperationCompleted(object arg) {
            if ((this.GetCustomerLatestContractEndDateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetCustomerLatestContractEndDateCompleted(this, new GetCustomerLatestContractEndDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDefinitionSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDefinitionSearch(string sName, string sAccountCode, int ibActive, int iNetworkID, int iCountryID, int ibPrepay, int iConnectionTypeID, string strDealerCode) {
            // ibActive and ibPrepay are ints rather than bools and are written as integer
            // elements. The values they accept are set by the service.
            object[] results = this.Invoke("ConnectionDefinitionSearch", new object[] {
                        sName,
                        sAccountCode,
                        ibActive,
                        iNetworkID,
                        iCountryID,
                        ibPrepay,
                        iConnectionTypeID,
                        strDealerCode});
            // Same nullable DataSet cast as the other search and list calls.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionDefinitionSearchAsync(string sName, string sAccountCode, int ibActive, int iNetworkID, int iCountryID, int ibPrepay, int iConnectionTypeID, string strDealerCode) {
            this.ConnectionDefinitionSearchAsync(sName, sAccountCode, ibActive, iNetworkID, iCountryID, ibPrepay, iConnectionTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectionDefinitionSearchAsync(string sName, string sAccountCode, int ibActive, int iNetworkID, int iCountryID, int ibPrepay, int iConnectionTypeID, string strDealerCode, object userState) {
            if ((this.ConnectionDefinitionSearchOperationCompleted == null)) {
                this.ConnectionDefinitionSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDefinitionSearchOperationCompleted);
            }
            // The filter order here must equal the synchronous array above, from sName through
            // strDealerCode.
            this.InvokeAsync("ConnectionDefinitionSearch", new object[] {
                        sName,
                        sAccountCode,
                        ibActive,
                        iNetworkID,
                        iCountryID,
                        ibPrepay,
                        iConnectionTypeID,
                        strDealerCode}, this.ConnectionDefinitionSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionDefinitionSearchCompleted with the search results in its args class.
        /// </summary>
        private void OnConnectionDefinitionSearchOperationCompleted(object arg) {
            if ((this.ConnectionDefinitionSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionDefinitionSearchCompleted(this, new ConnectionDefinitionSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListConnectionDefinitionForServiceProvide" +
            "r", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListConnectionDefinitionForServiceProvider(int SupplierID, string strDealerCode) {
            // The SOAP action above is split across two string literals that the compiler joins
            // into one constant ending in ServiceProvider, so it still matches this operation
            // name.
            object[] results = this.Invoke("ListConnectionDefinitionForServiceProvider", new object[] {
                        SupplierID,
                        strDealerCode});
            // Reference cast; a null DataSet passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionForServiceProviderAsync(int SupplierID, string strDealerCode) {
            this.ListConnectionDefinitionForServiceProviderAsync(SupplierID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionForServiceProviderAsync(int SupplierID, string strDealerCode, object userState) {
            // Separate callback field, so completions of this call never reach the search or the
            // other list events.
            if ((this.ListConnectionDefinitionForServiceProviderOperationCompleted == null)) {
                this.ListConnectionDefinitionForServiceProviderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListConnectionDefinitionForServiceProviderOperationCompleted);
            }
            this.InvokeAsync("ListConnectionDefinitionForServiceProvider", new object[] {
                        SupplierID,
                        strDealerCode}, this.ListConnectionDefinitionForServiceProviderOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListConnectionDefinitionForServiceProviderCompleted only.
        /// </summary>
        private void OnListConnectionDefinitionForServiceProviderOperationCompleted(object arg) {
            if ((this.ListConnectionDefinitionForServiceProviderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListConnectionDefinitionForServiceProviderCompleted(this, new ListConnectionDefinitionForServiceProviderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListConnectionDefinitionForSychronisingID" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListConnectionDefinitionForSychronisingID(int iSychronisingID, string strDealerCode) {
            // The action attribute ends with an empty literal that adds nothing, so the joined
            // constant equals the name used in this call.
            object[] results = this.Invoke("ListConnectionDefinitionForSychronisingID", new object[] {
                        iSychronisingID,
                        strDealerCode});
            // Reference cast; a null DataSet passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionForSychronisingIDAsync(int iSychronisingID, string strDealerCode) {
            this.ListConnectionDefinitionForSychronisingIDAsync(iSychronisingID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionForSychronisingIDAsync(int iSychronisingID, string strDealerCode, object userState) {
            // Uses its own callback field, following the same pattern as the other list calls.
            if ((this.ListConnectionDefinitionForSychronisingIDOperationCompleted == null)) {
                this.ListConnectionDefinitionForSychronisingIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListConnectionDefinitionForSychronisingIDOperationCompleted);
            }
            this.InvokeAsync("ListConnectionDefinitionForSychronisingID", new object[] {
                        iSychronisingID,
                        strDealerCode}, this.ListConnectionDefinitionForSychronisingIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListConnectionDefinitionForSychronisingIDCompleted with the DataSet wrapped in
        /// its args class.
        /// </summary>
        private void OnListConnectionDefinitionForSychronisingIDOperationCompleted(object arg) {
            if ((this.ListConnectionDefinitionForSychronisingIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListConnectionDefinitionForSychronisingIDCompleted(this, new ListConnectionDefinitionForSychronisingIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListConnectionDefinitionForGlobalID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListConnectionDefinitionForGlobalID(int iCalritroGlobalID, string strDealerCode) {
            // Sends iCalritroGlobalID and strDealerCode, in that order.
            object[] results = this.Invoke("ListConnectionDefinitionForGlobalID", new object[] {
                        iCalritroGlobalID,
                        strDealerCode});
            // Reference cast; a null DataSet passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionForGlobalIDAsync(int iCalritroGlobalID, string strDealerCode) {
            this.ListConnectionDefinitionForGlobalIDAsync(iCalritroGlobalID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListConnectionDefinitionForGlobalIDAsync(int iCalritroGlobalID, string strDealerCode, object userState) {
            // Same create-once callback pattern, kept per operation.
            if ((this.ListConnectionDefinitionForGlobalIDOperationCompleted == null)) {
                this.ListConnectionDefinitionForGlobalIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListConnectionDefinitionForGlobalIDOperationCompleted);
            }
            this.InvokeAsync("ListConnectionDefinitionForGlobalID", new object[] {
                        iCalritroGlobalID,
                        strDealerCode}, this.ListConnectionDefinitionForGlobalIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListConnectionDefinitionForGlobalIDCompleted only; the other
        /// ListConnectionDefinition events are not raised.
        /// </summary>
        private void OnListConnectionDefinitionForGlobalIDOperationCompleted(object arg) {
            if ((this.ListConnectionDefinitionForGlobalIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListConnectionDefinitionForGlobalIDCompleted(this, new ListConnectionDefinitionForGlobalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectioDefinitionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectioDefinitionList(int iConnectionDefinition, string strDealerCode) {
            // ConnectioDefinitionList is spelled this way in the method name, the action and this
            // string. All three must match the service's operation, so the name is used as it
            // stands.
            object[] results = this.Invoke("ConnectioDefinitionList", new object[] {
                        iConnectionDefinition,
                        strDealerCode});
            // Reference cast; a null DataSet passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectioDefinitionListAsync(int iConnectionDefinition, string strDealerCode) {
            this.ConnectioDefinitionListAsync(iConnectionDefinition, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectioDefinitionListAsync(int iConnectionDefinition, string strDealerCode, object userState) {
            // Separate callback field from the attribute list below, even though both calls take
            // the same arguments.
            if ((this.ConnectioDefinitionListOperationCompleted == null)) {
                this.ConnectioDefinitionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectioDefinitionListOperationCompleted);
            }
            this.InvokeAsync("ConnectioDefinitionList", new object[] {
                        iConnectionDefinition,
                        strDealerCode}, this.ConnectioDefinitionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectioDefinitionListCompleted with the DataSet wrapped in its args class.
        /// </summary>
        private void OnConnectioDefinitionListOperationCompleted(object arg) {
            if ((this.ConnectioDefinitionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectioDefinitionListCompleted(this, new ConnectioDefinitionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectioDefinitionAttributeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectioDefinitionAttributeList(int iConnectionDefinition, string strDealerCode) {
            // Takes the same two arguments as ConnectioDefinitionList but calls a different
            // operation, so results from one never arrive through the other's event.
            object[] results = this.Invoke("ConnectioDefinitionAttributeList", new object[] {
                        iConnectionDefinition,
                        strDealerCode});
            // Reference cast; a null DataSet passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectioDefinitionAttributeListAsync(int iConnectionDefinition, string strDealerCode) {
            this.ConnectioDefinitionAttributeListAsync(iConnectionDefinition, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ConnectioDefinitionAttributeListAsync(int iConnectionDefinition, string strDealerCode, object userState) {
            // Same create-once callback pattern used by every operation here.
            if ((this.ConnectioDefinitionAttributeListOperationCompleted == null)) {
                this.ConnectioDefinitionAttributeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectioDefinitionAttributeListOperationCompleted);
            }
            this.InvokeAsync("ConnectioDefinitionAttributeList", new object[] {
                        iConnectionDefinition,
                        strDealerCode}, this.ConnectioDefinitionAttributeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Last handler of the repeated pattern. A new operation needs its own synchronous method,
        /// both asynchronous overloads, a callback field, an event and a handler like this one,
        /// with the same name string in the attribute and in both Invoke calls.
        /// </summary>
        private void OnConnectioDefinitionAttributeListOperationCompleted(object arg) {
            if ((this.ConnectioDefinitionAttributeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectioDefinitionAttributeListCompleted(this, new ConnectioDefinitionAttributeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
