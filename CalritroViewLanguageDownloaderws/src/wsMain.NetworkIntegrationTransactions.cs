/*
 * Sends SOAP requests to a remote service for a group of operations: a network transaction lookup,
 * product and connection searches, reference data, a customer save, a tariff matrix and
 * proof-field lists. It does this through the SoapHttpClientProtocol base class as one part of the
 * partial wsMain proxy. Each blocking method packs its arguments into an object array in parameter
 * order, calls Invoke, and casts the first element of the result. The Async methods call
 * InvokeAsync with a cached SendOrPostCallback field instead. When such a call finishes, the base
 * class calls back into a private On...OperationCompleted handler, which wraps the raw
 * InvokeCompletedEventArgs in a typed event args object and raises the matching public event. The
 * callback fields and events are per-instance state shared by every async call made on the same
 * proxy object.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion delegate for GetNetworkIntegTransaction calls. It stays null until the first
        /// async call creates it, and that call and every later one on this instance reuse it.
        /// Callers subscribe through the public event rather than touching this field.
        /// </summary>
        private System.Threading.SendOrPostCallback GetNetworkIntegTransactionOperationCompleted;
        
        /// <summary>
        /// The same lazily built delegate pattern, here for the connection product search, so its
        /// completions reach their own handler and event.
        /// </summary>
        private System.Threading.SendOrPostCallback ConnectionProductSearchByConnectionTypeAndPrepayOperationCompleted;
        
        /// <summary>
        /// The byte and DataSet connection searches take identical arguments but keep separate
        /// callbacks. Each completion therefore raises the event for the variant that started it.
        /// </summary>
        private System.Threading.SendOrPostCallback SearchConnectionsWithNetworkIntegTransactionByteOperationCompleted;
        
        /// <summary>
        /// Delegate for the DataSet connection search. It is created on first use by its Async
        /// overload.
        /// </summary>
        private System.Threading.SendOrPostCallback SearchConnectionsWithNetworkIntegTransactionOperationCompleted;
        
        /// <summary>
        /// Delegate for GetReferenceData completions. It is created on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback GetReferenceDataOperationCompleted;
        
        /// <summary>
        /// Delegate for GetBusinessURLPart completions. That operation takes no arguments, so the
        /// only per-call data is the userState.
        /// </summary>
        private System.Threading.SendOrPostCallback GetBusinessURLPartOperationCompleted;
        
        /// <summary>
        /// Delegate for B2BCustomerSave completions. It is created on first use by
        /// B2BCustomerSaveAsync.
        /// </summary>
        private System.Threading.SendOrPostCallback B2BCustomerSaveOperationCompleted;
        
        /// <summary>
        /// Delegate for the tariff matrix byte-list completions. It is created on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleHandsetTariffMatrixByteListWithGPOperationCompleted;
        
        /// <summary>
        /// Delegate for ListProofField completions. It is created on first use.
        /// </summary>
        private System.Threading.SendOrPostCallback ListProofFieldOperationCompleted;
        
        /// <remarks/>
        public event ProductSearchChannelCompletedEventHandler ProductSearchChannelCompleted;
        
        /// <remarks/>
        public event GetNetworkIntegTransactionCompletedEventHandler GetNetworkIntegTransactionCompleted;
        
        /// <remarks/>
        public event ConnectionProductSearchByConnectionTypeAndPrepayCompletedEventHandler ConnectionProductSearchByConnectionTypeAndPrepayCompleted;
        
        /// <remarks/>
        public event SearchConnectionsWithNetworkIntegTransactionByteCompletedEventHandler SearchConnectionsWithNetworkIntegTransactionByteCompleted;
        
        /// <remarks/>
        public event SearchConnectionsWithNetworkIntegTransactionCompletedEventHandler SearchConnectionsWithNetworkIntegTransactionCompleted;
        
        /// <remarks/>
        public event GetReferenceDataCompletedEventHandler GetReferenceDataCompleted;
        
        /// <remarks/>
        public event GetBusinessURLPartCompletedEventHandler GetBusinessURLPartCompleted;
        
        /// <remarks/>
        public event B2BCustomerSaveCompletedEventHandler B2BCustomerSaveCompleted;
        
        /// <remarks/>
        public event SaleHandsetTariffMatrixByteListWithGPCompletedEventHandler SaleHandsetTariffMatrixByteListWithGPCompleted;
        
        /// <remarks/>
        public event ListProofFieldCompletedEventHandler ListProofFieldCompleted;

        /// <summary>
        /// Turns a finished ProductSearchChannel call into the public ProductSearchChannelCompleted
        /// event. The base class passes the InvokeCompletedEventArgs it built for the call as arg,
        /// so the cast holds for callbacks wired through InvokeAsync.
        /// </summary>
        private void OnProductSearchChannelOperationCompleted(object arg) {
            // If nobody has subscribed, nothing is raised, and the result, any error and any
            // cancellation are dropped without notice.
            if ((this.ProductSearchChannelCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState pass through unchanged. A handler should
                // check Error and Cancelled before using the result, and can use UserState to tell
                // overlapping calls apart.
                this.ProductSearchChannelCompleted(this, new ProductSearchChannelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetNetworkIntegTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetNetworkIntegTransaction(int NetworkTransactionID, string VendorTransactionID, int NetworkID, int TransactionType, int CustomerID, int ConnectionID, int NetworkStatus, string PhoneNumber, int SaleOrderID, string DealerCode) {
            // Invoke blocks the calling thread until the response arrives. The base class matches
            // the array elements to the reflected parameter list of the named method, so their
            // order must follow the signature exactly. A SOAP fault from the server surfaces here
            // as a SoapException thrown out of this method.
            object[] results = this.Invoke("GetNetworkIntegTransaction", new object[] {
                        NetworkTransactionID,
                        VendorTransactionID,
                        NetworkID,
                        TransactionType,
                        CustomerID,
                        ConnectionID,
                        NetworkStatus,
                        PhoneNumber,
                        SaleOrderID,
                        DealerCode});
            // Element 0 holds the deserialized return value. If the response carries no DataSet,
            // the cast of null yields null rather than throwing, so callers should allow for a
            // null result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetNetworkIntegTransactionAsync(int NetworkTransactionID, string VendorTransactionID, int NetworkID, int TransactionType, int CustomerID, int ConnectionID, int NetworkStatus, string PhoneNumber, int SaleOrderID, string DealerCode) {
            // This overload passes null as userState. The base class keys outstanding async calls
            // by their state object, so starting a second null-state call on the same proxy before
            // the first completes is rejected by the base class. Use the overload with a distinct
            // userState for overlapping calls.
            this.GetNetworkIntegTransactionAsync(NetworkTransactionID, VendorTransactionID, NetworkID, TransactionType, CustomerID, ConnectionID, NetworkStatus, PhoneNumber, SaleOrderID, DealerCode, null);
        }
        
        /// <remarks/>
        public void GetNetworkIntegTransactionAsync(int NetworkTransactionID, string VendorTransactionID, int NetworkID, int TransactionType, int CustomerID, int ConnectionID, int NetworkStatus, string PhoneNumber, int SaleOrderID, string DealerCode, object userState) {
            // The null check means the delegate is built once per proxy instance and shared by all
            // later calls of this operation.
            if ((this.GetNetworkIntegTransactionOperationCompleted == null)) {
                this.GetNetworkIntegTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetNetworkIntegTransactionOperationCompleted);
            }
            // InvokeAsync returns at once. The base class records the caller's synchronization
            // context when the call starts, so when started from a UI thread the completion
            // handler runs back on that thread.
            this.InvokeAsync("GetNetworkIntegTransaction", new object[] {
                        NetworkTransactionID,
                        VendorTransactionID,
                        NetworkID,
                        TransactionType,
                        CustomerID,
                        ConnectionID,
                        NetworkStatus,
                        PhoneNumber,
                        SaleOrderID,
                        DealerCode}, this.GetNetworkIntegTransactionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the completion of GetNetworkIntegTransactionAsync and forwards it to
        /// subscribers as GetNetworkIntegTransactionCompletedEventArgs. With no subscribers the
        /// outcome, including any error, is discarded.
        /// </summary>
        private void OnGetNetworkIntegTransactionOperationCompleted(object arg) {
            if ((this.GetNetworkIntegTransactionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args wrap the raw results array, so subscribers see the DataSet
                // without indexing results themselves.
                this.GetNetworkIntegTransactionCompleted(this, new GetNetworkIntegTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionProductSearchByConnectionTyp" +
            "eAndPrepay", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionProductSearchByConnectionTypeAndPrepay(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, int ConnectionTypeID, bool bprepay) {
            // Sends fourteen values in signature order. The int filters, the two bool flags and
            // the strings, including Duration, which is sent as a string and not a number, are
            // each written as their own element of the wrapped request.
            object[] results = this.Invoke("ConnectionProductSearchByConnectionTypeAndPrepay", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        iShowTariff,
                        iNetworkID,
                        iServiceProviderID,
                        strDealerCode,
                        iisActive,
                        ProductName,
                        ProductCode,
                        Duration,
                        productCategoryId,
                        ConnectionTypeID,
                        bprepay});
            // The first result element is the returned DataSet, or null when the response holds
            // none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ConnectionProductSearchByConnectionTypeAndPrepayAsync(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, int ConnectionTypeID, bool bprepay) {
            // Starts the search with a null userState, so only one such call can be outstanding on
            // this proxy at a time.
            this.ConnectionProductSearchByConnectionTypeAndPrepayAsync(iCountryID, iSiteID, iProductID, iShowTariff, iNetworkID, iServiceProviderID, strDealerCode, iisActive, ProductName, ProductCode, Duration, productCategoryId, ConnectionTypeID, bprepay, null);
        }
        
        /// <remarks/>
        public void ConnectionProductSearchByConnectionTypeAndPrepayAsync(int iCountryID, int iSiteID, int iProductID, int iShowTariff, int iNetworkID, int iServiceProviderID, string strDealerCode, bool iisActive, string ProductName, string ProductCode, string Duration, int productCategoryId, int ConnectionTypeID, bool bprepay, object userState) {
            // The callback is created once and reused, so repeated searches do not allocate a new
            // delegate each time.
            if ((this.ConnectionProductSearchByConnectionTypeAndPrepayOperationCompleted == null)) {
                this.ConnectionProductSearchByConnectionTypeAndPrepayOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionProductSearchByConnectionTypeAndPrepayOperationCompleted);
            }
            // The argument order here must stay identical to the blocking method's array, because
            // both are matched against the same reflected parameter list by the name
            // "ConnectionProductSearchByConnectionTypeAndPrepay".
            this.InvokeAsync("ConnectionProductSearchByConnectionTypeAndPrepay", new object[] {
                        iCountryID,
                        iSiteID,
                        iProductID,
                        iShowTariff,
                        iNetworkID,
                        iServiceProviderID,
                        strDealerCode,
                        iisActive,
                        ProductName,
                        ProductCode,
                        Duration,
                        productCategoryId,
                        ConnectionTypeID,
                        bprepay}, this.ConnectionProductSearchByConnectionTypeAndPrepayOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionProductSearchByConnectionTypeAndPrepayCompleted with the outcome of an
        /// async search. It does nothing when no handler is attached.
        /// </summary>
        private void OnConnectionProductSearchByConnectionTypeAndPrepayOperationCompleted(object arg) {
            if ((this.ConnectionProductSearchByConnectionTypeAndPrepayCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are forwarded as reported by the base class, so a failed
                // search still raises the event and carries the exception instead of a result.
                this.ConnectionProductSearchByConnectionTypeAndPrepayCompleted(this, new ConnectionProductSearchByConnectionTypeAndPrepayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchConnectionsWithNetworkTrasaction" +
            "IDByte", RequestElementName="SearchConnectionsWithNetworkTrasactionIDByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchConnectionsWithNetworkTrasactionIDByteResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchConnectionsWithNetworkTrasactionIDByteResult", DataType="base64Binary")]
        public byte[] SearchConnectionsWithNetworkIntegTransactionByte(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, bool IsNetworkIntegTransaction) {
            // The string is the name of this C# method, not the wire name. The base class finds
            // the method by that name through reflection and reads the element names from its
            // attributes, so the request goes out as
            // "SearchConnectionsWithNetworkTrasactionIDByte". If this method is renamed without
            // changing the string, every call fails at lookup. Its SoapHeader attribute makes the
            // base class read the cCalritroAuthenticationValue member at call time and send it as
            // a SOAP header, so that member has to be set before calling. Of the operations in
            // this class, only the two connection searches carry that header.
            object[] results = this.Invoke("SearchConnectionsWithNetworkIntegTransactionByte", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode,
                        IsNetworkIntegTransaction});
            // The response element is declared base64Binary, so the serializer decodes its text
            // into raw bytes before this cast. The bytes are returned as they are, without any
            // interpretation here.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SearchConnectionsWithNetworkIntegTransactionByteAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, bool IsNetworkIntegTransaction) {
            // Uses a null userState. Overlapping calls through this overload on one proxy
            // therefore conflict in the base class, which needs a distinct state object for each
            // pending call.
            this.SearchConnectionsWithNetworkIntegTransactionByteAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, LogedInEmployeeID, bOnlyDespatchedConnection, DealerCode, IsNetworkIntegTransaction, null);
        }
        
        /// <remarks/>
        public void SearchConnectionsWithNetworkIntegTransactionByteAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, bool IsNetworkIntegTransaction, object userState) {
            // The byte search's completion delegate is built on the first async call and kept for
            // the proxy's lifetime.
            if ((this.SearchConnectionsWithNetworkIntegTransactionByteOperationCompleted == null)) {
                this.SearchConnectionsWithNetworkIntegTransactionByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchConnectionsWithNetworkIntegTransactionByteOperationCompleted);
            }
            // Passing this method's C# name makes the base class use the same attributes as the
            // blocking byte method: the renamed request and response elements, the base64 result
            // and the authentication header.
            this.InvokeAsync("SearchConnectionsWithNetworkIntegTransactionByte", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode,
                        IsNetworkIntegTransaction}, this.SearchConnectionsWithNetworkIntegTransactionByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the async byte search's outcome to
        /// SearchConnectionsWithNetworkIntegTransactionByteCompleted. The event args carry the byte
        /// array in their raw results.
        /// </summary>
        private void OnSearchConnectionsWithNetworkIntegTransactionByteOperationCompleted(object arg) {
            if ((this.SearchConnectionsWithNetworkIntegTransactionByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // When no handler is subscribed, the decoded bytes and any error are dropped.
                this.SearchConnectionsWithNetworkIntegTransactionByteCompleted(this, new SearchConnectionsWithNetworkIntegTransactionByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchConnectionsWithNetworkTrasaction" +
            "ID", RequestElementName="SearchConnectionsWithNetworkTrasactionID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchConnectionsWithNetworkTrasactionIDResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchConnectionsWithNetworkTrasactionIDResult")]
        public System.Data.DataSet SearchConnectionsWithNetworkIntegTransaction(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, bool IsNetworkIntegTransaction) {
            // Sends the same seventeen arguments and the same authentication header as the byte
            // variant, but reads the result as a DataSet. The string must name this method and not
            // the byte one. Otherwise the base class would serialize with the byte method's
            // element names and expect a base64 result, and the DataSet cast below would fail.
            object[] results = this.Invoke("SearchConnectionsWithNetworkIntegTransaction", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode,
                        IsNetworkIntegTransaction});
            // The return attribute maps the result element named for the service's own spelling
            // onto this DataSet. Renaming this C# method therefore leaves the wire format
            // unchanged, as long as the Invoke string follows the rename.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SearchConnectionsWithNetworkIntegTransactionAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, bool IsNetworkIntegTransaction) {
            // Starts the DataSet search with a null userState, so callers needing overlapping
            // searches must use the overload that takes a state object.
            this.SearchConnectionsWithNetworkIntegTransactionAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, LogedInEmployeeID, bOnlyDespatchedConnection, DealerCode, IsNetworkIntegTransaction, null);
        }
        
        /// <remarks/>
        public void SearchConnectionsWithNetworkIntegTransactionAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, bool IsNetworkIntegTransaction, object userState) {
            // The DataSet search's completion delegate is created once and reused by every async
            // search on this instance.
            if ((this.SearchConnectionsWithNetworkIntegTransactionOperationCompleted == null)) {
                this.SearchConnectionsWithNetworkIntegTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchConnectionsWithNetworkIntegTransactionOperationCompleted);
            }
            // The values are the same and in the same order as in the blocking call. Only the
            // method name differs, and that name selects this method's attributes.
            this.InvokeAsync("SearchConnectionsWithNetworkIntegTransaction", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        DealerCode,
                        IsNetworkIntegTransaction}, this.SearchConnectionsWithNetworkIntegTransactionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SearchConnectionsWithNetworkIntegTransactionCompleted when the async DataSet
        /// search finishes. It is skipped silently if no subscriber exists.
        /// </summary>
        private void OnSearchConnectionsWithNetworkIntegTransactionOperationCompleted(object arg) {
            if ((this.SearchConnectionsWithNetworkIntegTransactionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Because each search variant has its own handler and event, a byte search's
                // completion never reaches DataSet search subscribers.
                this.SearchConnectionsWithNetworkIntegTransactionCompleted(this, new SearchConnectionsWithNetworkIntegTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Get Reference Data", RequestElementName="Get Reference Data", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="Get Reference DataResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("Get Reference DataResult")]
        public System.Data.DataSet GetReferenceData(int[] DataType, string strDealerCode) {
            // The request, response and result element names come from this method's attributes,
            // not from the "GetReferenceData" string, which only selects the method. Each int in
            // DataType is written as a child element in array order; for example, an array of
            // three values sends three entries.
            object[] results = this.Invoke("GetReferenceData", new object[] {
                        DataType,
                        strDealerCode});
            // The first result element is the returned DataSet. A response without one gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetReferenceDataAsync(int[] DataType, string strDealerCode) {
            // Delegates with a null userState, which allows only one pending reference-data call
            // of this kind per proxy.
            this.GetReferenceDataAsync(DataType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetReferenceDataAsync(int[] DataType, string strDealerCode, object userState) {
            // The reference-data completion delegate is built on first use and then shared.
            if ((this.GetReferenceDataOperationCompleted == null)) {
                this.GetReferenceDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetReferenceDataOperationCompleted);
            }
            // The array reference is handed to the base class as is. Changing its contents before
            // the request has been serialized could alter what is sent.
            this.InvokeAsync("GetReferenceData", new object[] {
                        DataType,
                        strDealerCode}, this.GetReferenceDataOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the reference-data outcome to GetReferenceDataCompleted. It does nothing when
        /// nobody listens.
        /// </summary>
        private void OnGetReferenceDataOperationCompleted(object arg) {
            if ((this.GetReferenceDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetReferenceDataCompleted(this, new GetReferenceDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetBusinessURLPart", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetBusinessURLPart() {
            // The operation has no parameters, so an empty array is passed. Its length must stay
            // zero to match the method's empty parameter list.
            object[] results = this.Invoke("GetBusinessURLPart", new object[0]);
            // Element 0 is the returned string, which is null if the response element is empty or
            // absent.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        public void GetBusinessURLPartAsync() {
            // Null userState again. Overlapping calls need the other overload with distinct state
            // objects.
            this.GetBusinessURLPartAsync(null);
        }
        
        /// <remarks/>
        public void GetBusinessURLPartAsync(object userState) {
            // The GetBusinessURLPart completion delegate is created once per proxy and reused.
            if ((this.GetBusinessURLPartOperationCompleted == null)) {
                this.GetBusinessURLPartOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetBusinessURLPartOperationCompleted);
            }
            // Sends the same empty argument array asynchronously. Completion is routed through the
            // cached delegate to OnGetBusinessURLPartOperationCompleted.
            this.InvokeAsync("GetBusinessURLPart", new object[0], this.GetBusinessURLPartOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises GetBusinessURLPartCompleted with the string result, the error or the cancellation
        /// flag. It is skipped if no handler is attached.
        /// </summary>
        private void OnGetBusinessURLPartOperationCompleted(object arg) {
            if ((this.GetBusinessURLPartCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetBusinessURLPartCompleted(this, new GetBusinessURLPartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/B2BCustomerSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet B2BCustomerSave(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode) {
            // Each of the seven DataSets is serialized with its schema into its own request
            // element, in signature order. The arguments themselves are only read here. Any
            // changes the server makes come back solely in the DataSet deserialized from the
            // response.
            object[] results = this.Invoke("B2BCustomerSave", new object[] {
                        dsCustomer,
                        dsContact,
                        dsAddress,
                        dsCustomerType,
                        ContactCommunication,
                        dsCustomerExternalConnection,
                        strDealerCode});
            // The DataSet in the response is a separate object from the arguments, so callers must
            // use this return value to see what the server saved.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void B2BCustomerSaveAsync(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode) {
            // Starts the save with a null userState, so only one such save may be pending on this
            // proxy at a time.
            this.B2BCustomerSaveAsync(dsCustomer, dsContact, dsAddress, dsCustomerType, ContactCommunication, dsCustomerExternalConnection, strDealerCode, null);
        }
        
        /// <remarks/>
        public void B2BCustomerSaveAsync(System.Data.DataSet dsCustomer, System.Data.DataSet dsContact, System.Data.DataSet dsAddress, System.Data.DataSet dsCustomerType, System.Data.DataSet ContactCommunication, System.Data.DataSet dsCustomerExternalConnection, string strDealerCode, object userState) {
            // The B2BCustomerSave completion delegate is built once and shared by all async saves
            // on this instance.
            if ((this.B2BCustomerSaveOperationCompleted == null)) {
                this.B2BCustomerSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnB2BCustomerSaveOperationCompleted);
            }
            // The argument order must match the blocking save's array, since both are resolved
            // against the same reflected signature.
            this.InvokeAsync("B2BCustomerSave", new object[] {
                        dsCustomer,
                        dsContact,
                        dsAddress,
                        dsCustomerType,
                        ContactCommunication,
                        dsCustomerExternalConnection,
                        strDealerCode}, this.B2BCustomerSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises B2BCustomerSaveCompleted with the returned DataSet or the error. Without a
        /// subscriber, a failed save goes unreported.
        /// </summary>
        private void OnB2BCustomerSaveOperationCompleted(object arg) {
            if ((this.B2BCustomerSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState is passed through so a handler can match the completion to the save
                // that produced it when several were started with distinct states.
                this.B2BCustomerSaveCompleted(this, new B2BCustomerSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleHandsetTariffMatrixByteListWithGP" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleHandsetTariffMatrixByteListWithGP(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission) {
            // Sends eleven values in signature order, including two bool flags and the currency
            // symbol as a string. The request and response use this method's name because the
            // attribute sets no element names.
            object[] results = this.Invoke("SaleHandsetTariffMatrixByteListWithGP", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission});
            // The result element is declared base64Binary, so the serializer has already decoded
            // it to bytes. They are returned without further processing.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixByteListWithGPAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission) {
            // Uses a null userState, so only one tariff matrix request through this overload may
            // be outstanding per proxy.
            this.SaleHandsetTariffMatrixByteListWithGPAsync(CountryID, SiteID, NetworkID, ServiceProviderID, ConnectionTypeID, BusinessTypeID, ManufactureID, bDisplayGP, sCurrencySymbol, strDealerCode, bAllowNonSaleStaffCommission, null);
        }
        
        /// <remarks/>
        public void SaleHandsetTariffMatrixByteListWithGPAsync(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission, object userState) {
            // The tariff matrix completion delegate is created on first use and kept.
            if ((this.SaleHandsetTariffMatrixByteListWithGPOperationCompleted == null)) {
                this.SaleHandsetTariffMatrixByteListWithGPOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleHandsetTariffMatrixByteListWithGPOperationCompleted);
            }
            // Returns immediately. The decoded bytes reach subscribers through
            // OnSaleHandsetTariffMatrixByteListWithGPOperationCompleted.
            this.InvokeAsync("SaleHandsetTariffMatrixByteListWithGP", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission}, this.SaleHandsetTariffMatrixByteListWithGPOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleHandsetTariffMatrixByteListWithGPCompleted with the byte result, error and
        /// cancellation state. It does nothing when unsubscribed.
        /// </summary>
        private void OnSaleHandsetTariffMatrixByteListWithGPOperationCompleted(object arg) {
            if ((this.SaleHandsetTariffMatrixByteListWithGPCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleHandsetTariffMatrixByteListWithGPCompleted(this, new SaleHandsetTariffMatrixByteListWithGPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProofField", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProofField(int ProofFieldID, string strDealerCode) {
            // Sends the field id and dealer code and blocks until the response arrives or a SOAP
            // fault is thrown.
            object[] results = this.Invoke("ListProofField", new object[] {
                        ProofFieldID,
                        strDealerCode});
            // Returns the DataSet from the response, or null if the response held none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ListProofFieldAsync(int ProofFieldID, string strDealerCode) {
            // Null userState, so overlapping calls need the overload that takes a distinct state
            // object.
            this.ListProofFieldAsync(ProofFieldID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ListProofFieldAsync(int ProofFieldID, string strDealerCode, object userState) {
            // The ListProofField completion delegate is built once per proxy and reused.
            if ((this.ListProofFieldOperationCompleted == null)) {
                this.ListProofFieldOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListProofFieldOperationCompleted);
            }
            // The arguments are the same two values in the same order as the blocking call,
            // dispatched without waiting for the response.
            this.InvokeAsync("ListProofField", new object[] {
                        ProofFieldID,
                        strDealerCode}, this.ListProofFieldOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ListProofFieldCompleted with the outcome of the async call. If no handler is
        /// attached, the result and any error are dropped.
        /// </summary>
        private void OnListProofFieldOperationCompleted(object arg) {
            if ((this.ListProofFieldCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListProofFieldCompleted(this, new ListProofFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListProofFieldValue", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListProofFieldValue(int ProofFieldValueID, string strDealerCode) {
            // Blocks the calling thread for the full round trip, so calling it from a UI thread
            // freezes that thread until the server answers or Invoke throws.
            object[] results = this.Invoke("ListProofFieldValue", new object[] {
                        ProofFieldValueID,
                        strDealerCode});
            // Element 0 is the returned DataSet, or null when the response contains none.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
