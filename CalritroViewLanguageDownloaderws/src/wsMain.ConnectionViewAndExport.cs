/*
 * Provides the client side of the remote wsMain connection operations: looking up, listing,
 * searching and viewing the history of connections, disconnecting them, changing their dates, and
 * pulling or flagging export data. Each operation has a blocking method, which passes the
 * operation name and an argument array in signature order to Invoke and casts element zero of the
 * reply. Each also has an async pair that starts InvokeAsync, and a private handler that
 * repackages the base class's InvokeCompletedEventArgs into a typed Completed event. Each async
 * operation lazily creates and then reuses its own SendOrPostCallback field. Every operation takes
 * a dealer code string among its arguments.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Only methods carrying SoapHeaderAttribute send the cCalritroAuthenticationValue header,
        /// so this call sends it but ConnectionDisconnect, ConnectionDateChange,
        /// ConnectionViewHistory and the export calls do not. Adding or removing the attribute
        /// changes what the service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionListByConnectionID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionListByConnectionID(int iSaleOrderID, int iConnectionID, string strDealerCode) {
            // Invoke looks up the proxy method whose name equals this string, serializes the array
            // elements in order as children of the wrapped request element, sends the request and
            // blocks until the reply arrives. A SOAP fault comes back as a thrown exception, not
            // as a result. The string must stay identical to the C# method name, and the array
            // must follow the signature order.
            object[] results = this.Invoke("ConnectionListByConnectionID", new object[] {
                        iSaleOrderID,
                        iConnectionID,
                        strDealerCode});
            // Element zero of the reply array holds the operation's return value. The cast yields
            // a null DataSet when the reply carried no value, so callers must check before reading
            // tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState, so the completion event args carry no caller token for telling
        /// overlapping calls apart.
        /// </summary>
        public void ConnectionListByConnectionIDAsync(int iSaleOrderID, int iConnectionID, string strDealerCode) {
            this.ConnectionListByConnectionIDAsync(iSaleOrderID, iConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// Returns as soon as the request is started; the reply is delivered later through
        /// ConnectionListByConnectionIDCompleted. userState is handed back unchanged in the event
        /// args, so a caller with several calls in flight can match each reply to its request.
        /// </summary>
        public void ConnectionListByConnectionIDAsync(int iSaleOrderID, int iConnectionID, string strDealerCode, object userState) {
            // The callback delegate is built on the first async call and stored for reuse. Every
            // later call of this operation goes through the same handler without allocating a new
            // delegate.
            if ((this.ConnectionListByConnectionIDOperationCompleted == null)) {
                this.ConnectionListByConnectionIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionListByConnectionIDOperationCompleted);
            }
            // The argument order here must match the synchronous method, because both serialize by
            // position against the same method description.
            this.InvokeAsync("ConnectionListByConnectionID", new object[] {
                        iSaleOrderID,
                        iConnectionID,
                        strDealerCode}, this.ConnectionListByConnectionIDOperationCompleted, userState);
        }
        
        /// <summary>
        /// The base class passes the InvokeCompletedEventArgs it created, so the cast below holds.
        /// If nothing has subscribed to the Completed event, the reply is dropped silently,
        /// including any error it carries.
        /// </summary>
        private void OnConnectionListByConnectionIDOperationCompleted(object arg) {
            if ((this.ConnectionListByConnectionIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation-specific
                // args, which is all that event handlers receive.
                this.ConnectionListByConnectionIDCompleted(this, new ConnectionListByConnectionIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Only methods carrying SoapHeaderAttribute send the cCalritroAuthenticationValue header,
        /// so this call sends it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionComponentList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionComponentList(int iConnectionID, string strDealerCode) {
            // Sends two positional elements: the connection ID followed by the dealer code. For
            // example, (42, code) travels as those two values in that order inside the wrapped
            // request.
            object[] results = this.Invoke("ConnectionComponentList", new object[] {
                        iConnectionID,
                        strDealerCode});
            // If the reply carries no DataSet, null comes back here rather than an empty set.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState to the overload below.
        /// </summary>
        public void ConnectionComponentListAsync(int iConnectionID, string strDealerCode) {
            this.ConnectionComponentListAsync(iConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking counterpart of ConnectionComponentList; its reply arrives through
        /// ConnectionComponentListCompleted.
        /// </summary>
        public void ConnectionComponentListAsync(int iConnectionID, string strDealerCode, object userState) {
            // The delegate field is filled once and then reused by every later call of this
            // operation.
            if ((this.ConnectionComponentListOperationCompleted == null)) {
                this.ConnectionComponentListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionComponentListOperationCompleted);
            }
            // The argument order must match the blocking ConnectionComponentList, because the base
            // class serializes both against the same method description.
            this.InvokeAsync("ConnectionComponentList", new object[] {
                        iConnectionID,
                        strDealerCode}, this.ConnectionComponentListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionComponentListCompleted only when a handler is attached; otherwise the
        /// reply is discarded.
        /// </summary>
        private void OnConnectionComponentListOperationCompleted(object arg) {
            if ((this.ConnectionComponentListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionComponentListCompleted(this, new ConnectionComponentListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking call that reports the outcome of a disconnection as a bool and sends eight
        /// arguments in signature order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDisconnect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ConnectionDisconnect(bool bTerminateOnly, int ConnectionID, System.DateTime Disconnectdate, int ClawbackReasonID, string ClawbackComment, int UpdatedEmployeeID, System.DateTime UpdatedDate, string strDealerCode) {
            // Disconnectdate and UpdatedDate share the DateTime type, and ClawbackReasonID and
            // UpdatedEmployeeID are both int. Swapping either pair in this array would still
            // compile and send, but each value would travel under the other's element name.
            object[] results = this.Invoke("ConnectionDisconnect", new object[] {
                        bTerminateOnly,
                        ConnectionID,
                        Disconnectdate,
                        ClawbackReasonID,
                        ClawbackComment,
                        UpdatedEmployeeID,
                        UpdatedDate,
                        strDealerCode});
            // Unboxing element zero to bool throws if the reply carried no value. The DataSet
            // methods instead return null in that case.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, so the caller cannot tell overlapping disconnect replies
        /// apart.
        /// </summary>
        public void ConnectionDisconnectAsync(bool bTerminateOnly, int ConnectionID, System.DateTime Disconnectdate, int ClawbackReasonID, string ClawbackComment, int UpdatedEmployeeID, System.DateTime UpdatedDate, string strDealerCode) {
            this.ConnectionDisconnectAsync(bTerminateOnly, ConnectionID, Disconnectdate, ClawbackReasonID, ClawbackComment, UpdatedEmployeeID, UpdatedDate, strDealerCode, null);
        }
        
        /// <summary>
        /// The reply arrives through ConnectionDisconnectCompleted, and its result is the same bool
        /// as in the blocking form.
        /// </summary>
        public void ConnectionDisconnectAsync(bool bTerminateOnly, int ConnectionID, System.DateTime Disconnectdate, int ClawbackReasonID, string ClawbackComment, int UpdatedEmployeeID, System.DateTime UpdatedDate, string strDealerCode, object userState) {
            // The callback is created on first use and shared by all later async disconnect calls.
            if ((this.ConnectionDisconnectOperationCompleted == null)) {
                this.ConnectionDisconnectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDisconnectOperationCompleted);
            }
            // This array must list the eight values in the same order as the blocking call's
            // array, or the service receives mismatched fields.
            this.InvokeAsync("ConnectionDisconnect", new object[] {
                        bTerminateOnly,
                        ConnectionID,
                        Disconnectdate,
                        ClawbackReasonID,
                        ClawbackComment,
                        UpdatedEmployeeID,
                        UpdatedDate,
                        strDealerCode}, this.ConnectionDisconnectOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no subscriber, the reply, including any error, is dropped without notice.
        /// </summary>
        private void OnConnectionDisconnectOperationCompleted(object arg) {
            if ((this.ConnectionDisconnectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionDisconnectCompleted(this, new ConnectionDisconnectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking call that returns a bool for a change of a connection's activation and renewal
        /// dates.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDateChange", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ConnectionDateChange(int ConnectionID, System.DateTime Activateddate, System.DateTime RenewalDate, string strDealerCode) {
            // Activateddate is sent before RenewalDate. Both are DateTime, so a swapped pair here
            // would compile and silently exchange the two dates on the service side.
            object[] results = this.Invoke("ConnectionDateChange", new object[] {
                        ConnectionID,
                        Activateddate,
                        RenewalDate,
                        strDealerCode});
            // As with ConnectionDisconnect, unboxing throws if element zero is null.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState to the full overload.
        /// </summary>
        public void ConnectionDateChangeAsync(int ConnectionID, System.DateTime Activateddate, System.DateTime RenewalDate, string strDealerCode) {
            this.ConnectionDateChangeAsync(ConnectionID, Activateddate, RenewalDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking counterpart; the reply comes back through ConnectionDateChangeCompleted.
        /// </summary>
        public void ConnectionDateChangeAsync(int ConnectionID, System.DateTime Activateddate, System.DateTime RenewalDate, string strDealerCode, object userState) {
            // The delegate is built once and reused.
            if ((this.ConnectionDateChangeOperationCompleted == null)) {
                this.ConnectionDateChangeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDateChangeOperationCompleted);
            }
            // Same four values, in the same order as the blocking call.
            this.InvokeAsync("ConnectionDateChange", new object[] {
                        ConnectionID,
                        Activateddate,
                        RenewalDate,
                        strDealerCode}, this.ConnectionDateChangeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionDateChangeCompleted only when a handler is attached.
        /// </summary>
        private void OnConnectionDateChangeOperationCompleted(object arg) {
            if ((this.ConnectionDateChangeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionDateChangeCompleted(this, new ConnectionDateChangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Only methods carrying SoapHeaderAttribute send the cCalritroAuthenticationValue header,
        /// so this call sends it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionViewList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionViewList(int iConnectionID, bool bUseDealerPriceAsCost, string strDealerCode) {
            // bUseDealerPriceAsCost travels as a boolean element between the connection ID and the
            // dealer code. The proxy passes it through unchanged.
            object[] results = this.Invoke("ConnectionViewList", new object[] {
                        iConnectionID,
                        bUseDealerPriceAsCost,
                        strDealerCode});
            // A missing result gives null here, not an empty DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionViewListAsync(int iConnectionID, bool bUseDealerPriceAsCost, string strDealerCode) {
            this.ConnectionViewListAsync(iConnectionID, bUseDealerPriceAsCost, strDealerCode, null);
        }
        
        /// <summary>
        /// The reply arrives through ConnectionViewListCompleted, carrying the same DataSet as the
        /// blocking form.
        /// </summary>
        public void ConnectionViewListAsync(int iConnectionID, bool bUseDealerPriceAsCost, string strDealerCode, object userState) {
            // The callback is created on the first call and reused afterwards.
            if ((this.ConnectionViewListOperationCompleted == null)) {
                this.ConnectionViewListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionViewListOperationCompleted);
            }
            // This array must keep the order ID, flag, dealer code to match the blocking method.
            this.InvokeAsync("ConnectionViewList", new object[] {
                        iConnectionID,
                        bUseDealerPriceAsCost,
                        strDealerCode}, this.ConnectionViewListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Drops the reply when no handler is attached.
        /// </summary>
        private void OnConnectionViewListOperationCompleted(object arg) {
            if ((this.ConnectionViewListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionViewListCompleted(this, new ConnectionViewListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Only methods carrying SoapHeaderAttribute send the cCalritroAuthenticationValue header,
        /// so this call sends it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionViewSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionViewSearch(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, string sDealerName, string sCustomerName, string sPostCode, string DealerCode) {
            // Sends seventeen positional arguments. Several neighbours share a type: DateFrom and
            // DateTo, the two disconnected-date bounds, and the run of strings from sDealerName to
            // DealerCode. An order mistake among them would compile and send, so keep this array
            // aligned with the signature.
            object[] results = this.Invoke("ConnectionViewSearch", new object[] {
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
                        sDealerName,
                        sCustomerName,
                        sPostCode,
                        DealerCode});
            // The search result comes back as a DataSet, or null if the reply held none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all seventeen search values with a null userState.
        /// </summary>
        public void ConnectionViewSearchAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, string sDealerName, string sCustomerName, string sPostCode, string DealerCode) {
            this.ConnectionViewSearchAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, sDealerName, sCustomerName, sPostCode, DealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking search; results arrive through ConnectionViewSearchCompleted.
        /// </summary>
        public void ConnectionViewSearchAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, string sDealerName, string sCustomerName, string sPostCode, string DealerCode, object userState) {
            // The callback field is filled on first use and shared by later searches.
            if ((this.ConnectionViewSearchOperationCompleted == null)) {
                this.ConnectionViewSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionViewSearchOperationCompleted);
            }
            // This array must list the values in the same order as the blocking
            // ConnectionViewSearch array.
            this.InvokeAsync("ConnectionViewSearch", new object[] {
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
                        sDealerName,
                        sCustomerName,
                        sPostCode,
                        DealerCode}, this.ConnectionViewSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ConnectionViewSearchCompleted only when a subscriber exists.
        /// </summary>
        private void OnConnectionViewSearchOperationCompleted(object arg) {
            if ((this.ConnectionViewSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionViewSearchCompleted(this, new ConnectionViewSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking history lookup for one connection, taking the connection ID and the dealer
        /// code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionViewHistory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionViewHistory(int iConnectionID, string strDealerCode) {
            // The connection ID is sent first and the dealer code second.
            object[] results = this.Invoke("ConnectionViewHistory", new object[] {
                        iConnectionID,
                        strDealerCode});
            // Null if the reply carried no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionViewHistoryAsync(int iConnectionID, string strDealerCode) {
            this.ConnectionViewHistoryAsync(iConnectionID, strDealerCode, null);
        }
        
        /// <summary>
        /// The reply arrives through ConnectionViewHistoryCompleted.
        /// </summary>
        public void ConnectionViewHistoryAsync(int iConnectionID, string strDealerCode, object userState) {
            // The delegate is built once and reused.
            if ((this.ConnectionViewHistoryOperationCompleted == null)) {
                this.ConnectionViewHistoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionViewHistoryOperationCompleted);
            }
            // The order must match the blocking call: ID, then dealer code.
            this.InvokeAsync("ConnectionViewHistory", new object[] {
                        iConnectionID,
                        strDealerCode}, this.ConnectionViewHistoryOperationCompleted, userState);
        }
        
        /// <summary>
        /// Drops the reply when nothing is subscribed.
        /// </summary>
        private void OnConnectionViewHistoryOperationCompleted(object arg) {
            if ((this.ConnectionViewHistoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionViewHistoryCompleted(this, new ConnectionViewHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code and returns a DataSet, so it needs no other state from the
        /// caller.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionExportLoadLookups", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionExportLoadLookups(string strDealerCode) {
            // This one-element array carries just the dealer code.
            object[] results = this.Invoke("ConnectionExportLoadLookups", new object[] {
                        strDealerCode});
            // The cast gives null when no DataSet came back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionExportLoadLookupsAsync(string strDealerCode) {
            this.ConnectionExportLoadLookupsAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// The reply is delivered through ConnectionExportLoadLookupsCompleted.
        /// </summary>
        public void ConnectionExportLoadLookupsAsync(string strDealerCode, object userState) {
            // The callback field is filled on first use and then reused.
            if ((this.ConnectionExportLoadLookupsOperationCompleted == null)) {
                this.ConnectionExportLoadLookupsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionExportLoadLookupsOperationCompleted);
            }
            this.InvokeAsync("ConnectionExportLoadLookups", new object[] {
                        strDealerCode}, this.ConnectionExportLoadLookupsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the typed completion event only when a handler is attached.
        /// </summary>
        private void OnConnectionExportLoadLookupsOperationCompleted(object arg) {
            if ((this.ConnectionExportLoadLookupsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionExportLoadLookupsCompleted(this, new ConnectionExportLoadLookupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking fetch of connection rows for export, filtered by network, provider, date range
        /// and exporting status.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDetailsForExporting", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDetailsForExporting(int NetworkID, int iServiceProviderID, System.DateTime dDateFrom, System.DateTime dDateTo, int iExportingStatusID, string strDealerCode) {
            // dDateFrom and dDateTo share a type, as do NetworkID and iServiceProviderID. Keep
            // each pair in signature order, because a swap would compile and send.
            object[] results = this.Invoke("ConnectionDetailsForExporting", new object[] {
                        NetworkID,
                        iServiceProviderID,
                        dDateFrom,
                        dDateTo,
                        iExportingStatusID,
                        strDealerCode});
            // Null if the reply carried no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionDetailsForExportingAsync(int NetworkID, int iServiceProviderID, System.DateTime dDateFrom, System.DateTime dDateTo, int iExportingStatusID, string strDealerCode) {
            this.ConnectionDetailsForExportingAsync(NetworkID, iServiceProviderID, dDateFrom, dDateTo, iExportingStatusID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the reply arrives through ConnectionDetailsForExportingCompleted.
        /// </summary>
        public void ConnectionDetailsForExportingAsync(int NetworkID, int iServiceProviderID, System.DateTime dDateFrom, System.DateTime dDateTo, int iExportingStatusID, string strDealerCode, object userState) {
            // The delegate is created once and shared.
            if ((this.ConnectionDetailsForExportingOperationCompleted == null)) {
                this.ConnectionDetailsForExportingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDetailsForExportingOperationCompleted);
            }
            // This array must match the six-value order of the blocking call.
            this.InvokeAsync("ConnectionDetailsForExporting", new object[] {
                        NetworkID,
                        iServiceProviderID,
                        dDateFrom,
                        dDateTo,
                        iExportingStatusID,
                        strDealerCode}, this.ConnectionDetailsForExportingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Drops the reply when there is no subscriber.
        /// </summary>
        private void OnConnectionDetailsForExportingOperationCompleted(object arg) {
            if ((this.ConnectionDetailsForExportingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionDetailsForExportingCompleted(this, new ConnectionDetailsForExportingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// ConnectionIDList is a single string. The proxy does no splitting or formatting, so the
        /// caller must build it in the form the service expects.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionComponentDetailsForExporting", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionComponentDetailsForExporting(int iSupplierID, string ConnectionIDList, string strDealerCode) {
            // Sends the supplier ID, the connection ID list and the dealer code, in that order.
            object[] results = this.Invoke("ConnectionComponentDetailsForExporting", new object[] {
                        iSupplierID,
                        ConnectionIDList,
                        strDealerCode});
            // The cast returns null if no DataSet came back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionComponentDetailsForExportingAsync(int iSupplierID, string ConnectionIDList, string strDealerCode) {
            this.ConnectionComponentDetailsForExportingAsync(iSupplierID, ConnectionIDList, strDealerCode, null);
        }
        
        /// <summary>
        /// The reply arrives through ConnectionComponentDetailsForExportingCompleted.
        /// </summary>
        public void ConnectionComponentDetailsForExportingAsync(int iSupplierID, string ConnectionIDList, string strDealerCode, object userState) {
            // The callback is built on the first call and reused.
            if ((this.ConnectionComponentDetailsForExportingOperationCompleted == null)) {
                this.ConnectionComponentDetailsForExportingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionComponentDetailsForExportingOperationCompleted);
            }
            // The order must match the blocking call, since both are serialized by position.
            this.InvokeAsync("ConnectionComponentDetailsForExporting", new object[] {
                        iSupplierID,
                        ConnectionIDList,
                        strDealerCode}, this.ConnectionComponentDetailsForExportingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises the typed event only when a handler is attached.
        /// </summary>
        private void OnConnectionComponentDetailsForExportingOperationCompleted(object arg) {
            if ((this.ConnectionComponentDetailsForExportingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionComponentDetailsForExportingCompleted(this, new ConnectionComponentDetailsForExportingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a whole DataSet to the service and returns nothing, so the caller learns of
        /// failure only through an exception.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionUpdateExportedFlag", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ConnectionUpdateExportedFlag(System.Data.DataSet ds, string strDealerCode) {
            // The result array is ignored because the operation has no return value. A SOAP fault
            // still surfaces as a thrown exception.
            this.Invoke("ConnectionUpdateExportedFlag", new object[] {
                        ds,
                        strDealerCode});
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionUpdateExportedFlagAsync(System.Data.DataSet ds, string strDealerCode) {
            this.ConnectionUpdateExportedFlagAsync(ds, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; completion is reported through ConnectionUpdateExportedFlagCompleted.
        /// </summary>
        public void ConnectionUpdateExportedFlagAsync(System.Data.DataSet ds, string strDealerCode, object userState) {
            // The delegate field is filled once and then reused.
            if ((this.ConnectionUpdateExportedFlagOperationCompleted == null)) {
                this.ConnectionUpdateExportedFlagOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionUpdateExportedFlagOperationCompleted);
            }
            this.InvokeAsync("ConnectionUpdateExportedFlag", new object[] {
                        ds,
                        strDealerCode}, this.ConnectionUpdateExportedFlagOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on completion and does nothing when no handler is attached.
        /// </summary>
        private void OnConnectionUpdateExportedFlagOperationCompleted(object arg) {
            if ((this.ConnectionUpdateExportedFlagCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Uses plain AsyncCompletedEventArgs because there is no result to carry. Handlers
                // learn only of success, error or cancellation.
                this.ConnectionUpdateExportedFlagCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a user name and a password as ordinary string arguments and ends with
        /// iFilterTables. It is the only operation here whose last argument is not the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionDetailsForDirectExporting", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ConnectionDetailsForDirectExporting(int NetworkID, string sUserName, string sPassword, System.DateTime dDateFrom, System.DateTime dDateTo, int iExportingStatusID, string strDealerCode, int iFilterTables) {
            // Eight values are sent in order. sUserName, sPassword and strDealerCode are all
            // strings, so a mix-up among them would compile and reach the service under the wrong
            // element names.
            object[] results = this.Invoke("ConnectionDetailsForDirectExporting", new object[] {
                        NetworkID,
                        sUserName,
                        sPassword,
                        dDateFrom,
                        dDateTo,
                        iExportingStatusID,
                        strDealerCode,
                        iFilterTables});
            // Null when the reply carried no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void ConnectionDetailsForDirectExportingAsync(int NetworkID, string sUserName, string sPassword, System.DateTime dDateFrom, System.DateTime dDateTo, int iExportingStatusID, string strDealerCode, int iFilterTables) {
            this.ConnectionDetailsForDirectExportingAsync(NetworkID, sUserName, sPassword, dDateFrom, dDateTo, iExportingStatusID, strDealerCode, iFilterTables, null);
        }
        
        /// <summary>
        /// The reply arrives through ConnectionDetailsForDirectExportingCompleted.
        /// </summary>
        public void ConnectionDetailsForDirectExportingAsync(int NetworkID, string sUserName, string sPassword, System.DateTime dDateFrom, System.DateTime dDateTo, int iExportingStatusID, string strDealerCode, int iFilterTables, object userState) {
            // The callback is created on the first call and shared afterwards.
            if ((this.ConnectionDetailsForDirectExportingOperationCompleted == null)) {
                this.ConnectionDetailsForDirectExportingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnConnectionDetailsForDirectExportingOperationCompleted);
            }
            // This array must keep the same eight-value order as the blocking call.
            this.InvokeAsync("ConnectionDetailsForDirectExporting", new object[] {
                        NetworkID,
                        sUserName,
                        sPassword,
                        dDateFrom,
                        dDateTo,
                        iExportingStatusID,
                        strDealerCode,
                        iFilterTables}, this.ConnectionDetailsForDirectExportingOperationCompleted, userState);
        }
        
        /// <summary>
        /// Drops the reply when no handler is attached.
        /// </summary>
        private void OnConnectionDetailsForDirectExportingOperationCompleted(object arg) {
            if ((this.ConnectionDetailsForDirectExportingCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ConnectionDetailsForDirectExportingCompleted(this, new ConnectionDetailsForDirectExportingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action string is split over two literals. Constant concatenation gives one string,
        /// so the action sent is the joined value and must still match the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionSearchForConnectAfterDispatchCom" +
            "plete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet ConnectionSearchForConnectAfterDispatchComplete(int DespatchID, int ConnectionStatusID, bool AllConnection, int SiteID, int LogedInEmployeeID, string DealerCode) {
            // Parameter names become the request element names, so renaming DespatchID or
            // LogedInEmployeeID would change the XML the service receives even though every C#
            // caller still compiles.
            object[] results = this.Invoke("ConnectionSearchForConnectAfterDispatchComplete", new object[] {
                        DespatchID,
                        ConnectionStatusID,
                        AllConnection,
                        SiteID,
                        LogedInEmployeeID,
                        DealerCode});
            // The cast returns null if the reply held no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload with no caller token.
        /// </summary>
        public void ConnectionSearchForConnectAfterDispatchCompleteAsync(int DespatchID, int ConnectionStatusID, bool AllConnection, int SiteID, int LogedInEmployeeID, string DealerCode) {
            // Forwards all six values with a null userState to the overload that also takes a
            // userState.
            this.ConnectionSearchForConnectAfterDispatchCompleteAsync(DespatchID, ConnectionStatusID, AllConnection, SiteID, LogedInEmployeeID, DealerCode, null);
        }
    }
}
