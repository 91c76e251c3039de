#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion delegate for SaveNetworkIntegTransactionAsync. It stays null until the first
        /// asynchronous call binds it to OnSaveNetworkIntegTransactionOperationCompleted, and every
        /// later call on the same proxy instance reuses that delegate.
        /// </summary>
        private System.Threading.SendOrPostCallback SaveNetworkIntegTransactionOperationCompleted;
        
        /// <summary>
        /// The same lazy pattern for SearchEquipmentPendingConnectionsByteAsync. Each field is
        /// bound to its own handler, so a completed byte search can only reach the byte-search
        /// event.
        /// </summary>
        private System.Threading.SendOrPostCallback SearchEquipmentPendingConnectionsByteOperationCompleted;
        
        /// <summary>
        /// Bound on first use to OnSearchEquipmentPendingConnectionsOperationCompleted, which
        /// serves the search that returns a DataSet rather than bytes.
        /// </summary>
        private System.Threading.SendOrPostCallback SearchEquipmentPendingConnectionsOperationCompleted;
        
        /// <summary>
        /// Bound on first use to OnUpdateEquipmentPendingStatusOperationCompleted and reused for
        /// every later status update made through this proxy.
        /// </summary>
        private System.Threading.SendOrPostCallback UpdateEquipmentPendingStatusOperationCompleted;
        
        /// <summary>
        /// Bound on first use to OnMultipleListProductSupplierOperationCompleted and reused
        /// afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback MultipleListProductSupplierOperationCompleted;
        
        /// <summary>
        /// Bound on first use to OnProductSearchChannelByteOperationCompleted and reused
        /// afterwards.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelByteOperationCompleted;
        
        /// <summary>
        /// Set by ProductSearchChannelAsync on its first call, pointing at
        /// OnProductSearchChannelOperationCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback ProductSearchChannelOperationCompleted;
        
        /// <remarks/>
        public event SaveNetworkIntegTransactionCompletedEventHandler SaveNetworkIntegTransactionCompleted;
        
        /// <remarks/>
        public event SearchEquipmentPendingConnectionsByteCompletedEventHandler SearchEquipmentPendingConnectionsByteCompleted;
        
        /// <remarks/>
        public event SearchEquipmentPendingConnectionsCompletedEventHandler SearchEquipmentPendingConnectionsCompleted;
        
        /// <remarks/>
        public event UpdateEquipmentPendingStatusCompletedEventHandler UpdateEquipmentPendingStatusCompleted;
        
        /// <remarks/>
        public event MultipleListProductSupplierCompletedEventHandler MultipleListProductSupplierCompleted;
        
        /// <remarks/>
        public event ProductSearchChannelByteCompletedEventHandler ProductSearchChannelByteCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveNetworkIntegTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaveNetworkIntegTransaction(System.Data.DataSet dsChanges, string strDealerCode) {
            // Invoke matches the array to this method's parameters by position, so the element
            // order must follow the signature. The string names this proxy method, whose attribute
            // supplies the SOAP action and namespaces. The call blocks until the reply arrives,
            // and a SOAP fault surfaces as an exception here instead of a return value.
            object[] results = this.Invoke("SaveNetworkIntegTransaction", new object[] {
                        dsChanges,
                        strDealerCode});
            // results[0] holds the deserialized return element. With no out or ref parameters it
            // is the only entry, and it is unboxed to int here.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void SaveNetworkIntegTransactionAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            // Convenience overload that forwards with a null userState. Completion events from
            // overlapping calls made this way carry no state that tells them apart.
            this.SaveNetworkIntegTransactionAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaveNetworkIntegTransactionAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            // Creates the callback only once per proxy instance. For example, the first
            // SaveNetworkIntegTransactionAsync call allocates it, and a second call finds it
            // non-null and skips straight to InvokeAsync.
            if ((this.SaveNetworkIntegTransactionOperationCompleted == null)) {
                this.SaveNetworkIntegTransactionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveNetworkIntegTransactionOperationCompleted);
            }
            // InvokeAsync returns at once. When the reply or an error arrives, the framework posts
            // the callback through the synchronization context captured at this call, so in an
            // application with a UI context the handler runs on that UI thread.
            this.InvokeAsync("SaveNetworkIntegTransaction", new object[] {
                        dsChanges,
                        strDealerCode}, this.SaveNetworkIntegTransactionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the framework's completion data as a plain object and turns it into the
        /// operation-specific args type that subscribers expect.
        /// </summary>
        private void OnSaveNetworkIntegTransactionOperationCompleted(object arg) {
            // The subscriber check happens at completion time, not at call time. A handler
            // attached after the call started but before it finished still fires, and with no
            // handler the reply, including any error, is discarded.
            if ((this.SaveNetworkIntegTransactionCompleted != null)) {
                // SendOrPostCallback is untyped, so the InvokeCompletedEventArgs supplied by
                // InvokeAsync arrives as object and is cast back here.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the raw results array along with Error, Cancelled and the caller's
                // userState. Subscribers should check Error and Cancelled before relying on the
                // returned value.
                this.SaveNetworkIntegTransactionCompleted(this, new SaveNetworkIntegTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchEquipmentPendingConnectionsByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SearchEquipmentPendingConnectionsByte(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, int NetworkStatusID) {
            // This operation also carries the SOAP header named by its SoapHeader attribute, which
            // is read from the cCalritroAuthenticationValue member when the request is built. The
            // 17 values go out in signature order. The DateTime, int and bool parameters are value
            // types, so each is always written with some value.
            object[] results = this.Invoke("SearchEquipmentPendingConnectionsByte", new object[] {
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
                        NetworkStatusID});
            // The return attribute declares the reply as base64Binary, so the serializer has
            // already decoded it into a byte array before this cast.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SearchEquipmentPendingConnectionsByteAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, int NetworkStatusID) {
            // Forwards all 17 search values unchanged and adds a null userState.
            this.SearchEquipmentPendingConnectionsByteAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, LogedInEmployeeID, bOnlyDespatchedConnection, DealerCode, NetworkStatusID, null);
        }
        
        /// <remarks/>
        public void SearchEquipmentPendingConnectionsByteAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, int NetworkStatusID, object userState) {
            // Binds the byte-search completion delegate on the first asynchronous call only; later
            // calls reuse it.
            if ((this.SearchEquipmentPendingConnectionsByteOperationCompleted == null)) {
                this.SearchEquipmentPendingConnectionsByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchEquipmentPendingConnectionsByteOperationCompleted);
            }
            // Uses the same method name as the blocking call, so the metadata looked up by that
            // name, including the authentication header and the SOAP action, applies to the
            // asynchronous request too.
            this.InvokeAsync("SearchEquipmentPendingConnectionsByte", new object[] {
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
                        NetworkStatusID}, this.SearchEquipmentPendingConnectionsByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion data into
        /// SearchEquipmentPendingConnectionsByteCompletedEventArgs for subscribers of the byte
        /// search.
        /// </summary>
        private void OnSearchEquipmentPendingConnectionsByteOperationCompleted(object arg) {
            // Evaluated when the reply lands, so the outcome of this search is dropped if nobody
            // is listening at that moment.
            if ((this.SearchEquipmentPendingConnectionsByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards results, error, cancellation flag and user state in that order to the
                // args constructor.
                this.SearchEquipmentPendingConnectionsByteCompleted(this, new SearchEquipmentPendingConnectionsByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchEquipmentPendingConnections", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchEquipmentPendingConnections(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, int NetworkStatusID) {
            // Same header and filter list as the byte variant, but it uses its own SOAP action.
            // The reply is deserialized as a DataSet, with tables and rows rebuilt on the client,
            // rather than returned as a base64 block.
            object[] results = this.Invoke("SearchEquipmentPendingConnections", new object[] {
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
                        NetworkStatusID});
            // Casts the deserialized reply to DataSet. A nil reply element comes through as null
            // and passes this cast unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SearchEquipmentPendingConnectionsAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, int NetworkStatusID) {
            // Forwards the 17 search values with a null userState.
            this.SearchEquipmentPendingConnectionsAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, ConnectionStatusID, SiteID, AllConnection, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, LogedInEmployeeID, bOnlyDespatchedConnection, DealerCode, NetworkStatusID, null);
        }
        
        /// <remarks/>
        public void SearchEquipmentPendingConnectionsAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string DealerCode, int NetworkStatusID, object userState) {
            // Creates the DataSet-search completion delegate once and keeps it for later calls.
            if ((this.SearchEquipmentPendingConnectionsOperationCompleted == null)) {
                this.SearchEquipmentPendingConnectionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchEquipmentPendingConnectionsOperationCompleted);
            }
            // Looked up by the same method name as the blocking call, so the authentication header
            // from that method's attribute is attached here as well.
            this.InvokeAsync("SearchEquipmentPendingConnections", new object[] {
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
                        NetworkStatusID}, this.SearchEquipmentPendingConnectionsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the completion data into SearchEquipmentPendingConnectionsCompletedEventArgs.
        /// </summary>
        private void OnSearchEquipmentPendingConnectionsOperationCompleted(object arg) {
            // With no subscriber at completion time, the returned DataSet or error is discarded.
            if ((this.SearchEquipmentPendingConnectionsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event with this proxy as sender and the caller's userState passed
                // through unchanged.
                this.SearchEquipmentPendingConnectionsCompleted(this, new SearchEquipmentPendingConnectionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateEquipmentPendingStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int UpdateEquipmentPendingStatus(int ConnectionID, bool bEquipmentPending, string strDealerCode) {
            // Unlike the two searches, this operation has no SoapHeader attribute, so no
            // authentication header is sent with it. The three values go out as ConnectionID,
            // bEquipmentPending and strDealerCode, in that order.
            object[] results = this.Invoke("UpdateEquipmentPendingStatus", new object[] {
                        ConnectionID,
                        bEquipmentPending,
                        strDealerCode});
            // Unboxes the int reply from results[0]. A null entry there would make this unboxing
            // throw rather than yield zero.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void UpdateEquipmentPendingStatusAsync(int ConnectionID, bool bEquipmentPending, string strDealerCode) {
            // Forwards the three values with a null userState.
            this.UpdateEquipmentPendingStatusAsync(ConnectionID, bEquipmentPending, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UpdateEquipmentPendingStatusAsync(int ConnectionID, bool bEquipmentPending, string strDealerCode, object userState) {
            // Allocates the status-update completion delegate on the first asynchronous call only.
            if ((this.UpdateEquipmentPendingStatusOperationCompleted == null)) {
                this.UpdateEquipmentPendingStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateEquipmentPendingStatusOperationCompleted);
            }
            // Sends the same three positional arguments as the blocking method, again without a
            // SOAP header.
            this.InvokeAsync("UpdateEquipmentPendingStatus", new object[] {
                        ConnectionID,
                        bEquipmentPending,
                        strDealerCode}, this.UpdateEquipmentPendingStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion data into UpdateEquipmentPendingStatusCompletedEventArgs.
        /// </summary>
        private void OnUpdateEquipmentPendingStatusOperationCompleted(object arg) {
            // The reply of a status update is dropped when no handler is attached at completion
            // time.
            if ((this.UpdateEquipmentPendingStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes Results, Error, Cancelled and UserState through to subscribers unchanged.
                this.UpdateEquipmentPendingStatusCompleted(this, new UpdateEquipmentPendingStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MultipleListProductSupplier", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MultipleListProductSupplier(string sProductID, string strDealerCode) {
            // Also has no SoapHeader attribute. sProductID is sent as the string the caller gives,
            // with no parsing or validation on the client.
            object[] results = this.Invoke("MultipleListProductSupplier", new object[] {
                        sProductID,
                        strDealerCode});
            // Casts the deserialized reply to DataSet. A nil reply element yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MultipleListProductSupplierAsync(string sProductID, string strDealerCode) {
            // Forwards both strings with a null userState.
            this.MultipleListProductSupplierAsync(sProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MultipleListProductSupplierAsync(string sProductID, string strDealerCode, object userState) {
            // Lazily creates the supplier-list completion delegate and reuses it afterwards.
            if ((this.MultipleListProductSupplierOperationCompleted == null)) {
                this.MultipleListProductSupplierOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMultipleListProductSupplierOperationCompleted);
            }
            // Sends sProductID and strDealerCode in the same order as the blocking call.
            this.InvokeAsync("MultipleListProductSupplier", new object[] {
                        sProductID,
                        strDealerCode}, this.MultipleListProductSupplierOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion data into MultipleListProductSupplierCompletedEventArgs.
        /// </summary>
        private void OnMultipleListProductSupplierOperationCompleted(object arg) {
            // Nothing is raised, and the reply is discarded, when no handler is attached at
            // completion time.
            if ((this.MultipleListProductSupplierCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the raw results array with error, cancellation flag and user state to
                // subscribers.
                this.MultipleListProductSupplierCompleted(this, new MultipleListProductSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelByteWithConnectionType" +
            "", RequestElementName="ProductSearchChannelByteWithConnectionType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchChannelByteWithConnectionTypeResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchChannelByteWithConnectionTypeResult", DataType="base64Binary")]
        public byte[] ProductSearchChannelByte(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, bool bprepay) {
            // The name passed to Invoke identifies this proxy method. Its attribute renames the
            // wire request to ProductSearchChannelByteWithConnectionType, with the matching action
            // and response element, so the method name and the service operation name differ. All
            // 39 arguments must stay in signature order, because they are matched by position.
            object[] results = this.Invoke("ProductSearchChannelByte", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        SearchType,
                        ChannelID,
                        StockSiteID,
                        ConnectionDuration,
                        ManufacturerID,
                        NetworkID,
                        ServiceProviderID,
                        ProductID,
                        PriceTypeID,
                        ConnectionDefinitionID,
                        IsSharerTariff,
                        TariffType,
                        CustomerID,
                        TrackableNumber,
                        BusinessTypeID,
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode,
                        ConnectionTypeID,
                        bprepay});
            // The reply is read from the ProductSearchChannelByteWithConnectionTypeResult element
            // named by the return attribute and decoded from base64 before this cast.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchChannelByteAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, bool bprepay) {
            // Forwards all 39 search values unchanged with a null userState.
            this.ProductSearchChannelByteAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, FulfillmentSiteID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, ConnectionTypeID, bprepay, null);
        }
        
        /// <remarks/>
        public void ProductSearchChannelByteAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, bool bprepay, object userState) {
            // Creates the product byte-search completion delegate once per proxy instance.
            if ((this.ProductSearchChannelByteOperationCompleted == null)) {
                this.ProductSearchChannelByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelByteOperationCompleted);
            }
            // Uses the same method name as Invoke, so the renamed request element, action and
            // result element from the attribute apply to the asynchronous call as well.
            this.InvokeAsync("ProductSearchChannelByte", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        SearchType,
                        ChannelID,
                        StockSiteID,
                        ConnectionDuration,
                        ManufacturerID,
                        NetworkID,
                        ServiceProviderID,
                        ProductID,
                        PriceTypeID,
                        ConnectionDefinitionID,
                        IsSharerTariff,
                        TariffType,
                        CustomerID,
                        TrackableNumber,
                        BusinessTypeID,
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode,
                        ConnectionTypeID,
                        bprepay}, this.ProductSearchChannelByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the completion data into ProductSearchChannelByteCompletedEventArgs.
        /// </summary>
        private void OnProductSearchChannelByteOperationCompleted(object arg) {
            // Checked when the reply arrives, so a missing subscriber at that moment loses the
            // result silently.
            if ((this.ProductSearchChannelByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the raw results with Error, Cancelled and UserState. Subscribers should
                // check the error first, because a failed call has no usable byte array.
                this.ProductSearchChannelByteCompleted(this, new ProductSearchChannelByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchChannelWithConnectionType", RequestElementName="ProductSearchChannelWithConnectionType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductSearchChannelWithConnectionTypeResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductSearchChannelWithConnectionTypeResult")]
        public System.Data.DataSet ProductSearchChannel(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, bool bprepay) {
            // Shares the 39-argument list of ProductSearchChannelByte but maps to the
            // ProductSearchChannelWithConnectionType operation. It reads a DataSet from the
            // ProductSearchChannelWithConnectionTypeResult element instead of base64 bytes.
            object[] results = this.Invoke("ProductSearchChannel", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        SearchType,
                        ChannelID,
                        StockSiteID,
                        ConnectionDuration,
                        ManufacturerID,
                        NetworkID,
                        ServiceProviderID,
                        ProductID,
                        PriceTypeID,
                        ConnectionDefinitionID,
                        IsSharerTariff,
                        TariffType,
                        CustomerID,
                        TrackableNumber,
                        BusinessTypeID,
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode,
                        ConnectionTypeID,
                        bprepay});
            // Casts the reply to DataSet. A nil result element passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ProductSearchChannelAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, bool bprepay) {
            // Forwards all 39 values with a null userState.
            this.ProductSearchChannelAsync(sName, sProductCode, sManufacturer, iSupplierID, sAccCode, bActive, iProductClassID, iProductCategoryID, sBarcode, sDescription, iDepartmentID, sAttribute, iCountryID, iSiteID, iProductHandsetID, iProductTariffID, SearchType, ChannelID, StockSiteID, ConnectionDuration, ManufacturerID, NetworkID, ServiceProviderID, ProductID, PriceTypeID, ConnectionDefinitionID, IsSharerTariff, TariffType, CustomerID, TrackableNumber, BusinessTypeID, FulfillmentSiteID, IsPurchasedByCustomer, DateFrom, DateTo, PurchasedCustomerID, DealerCode, ConnectionTypeID, bprepay, null);
        }
        
        /// <remarks/>
        public void ProductSearchChannelAsync(string sName, string sProductCode, string sManufacturer, int iSupplierID, string sAccCode, int bActive, int iProductClassID, int iProductCategoryID, string sBarcode, string sDescription, int iDepartmentID, string sAttribute, int iCountryID, int iSiteID, int iProductHandsetID, int iProductTariffID, int SearchType, int ChannelID, int StockSiteID, int ConnectionDuration, int ManufacturerID, int NetworkID, int ServiceProviderID, int ProductID, int PriceTypeID, int ConnectionDefinitionID, bool IsSharerTariff, int TariffType, int CustomerID, string TrackableNumber, int BusinessTypeID, int FulfillmentSiteID, bool IsPurchasedByCustomer, System.DateTime DateFrom, System.DateTime DateTo, int PurchasedCustomerID, string DealerCode, int ConnectionTypeID, bool bprepay, object userState) {
            // Allocates the product-search completion delegate on the first asynchronous call and
            // keeps it for reuse.
            if ((this.ProductSearchChannelOperationCompleted == null)) {
                // Binds the delegate to OnProductSearchChannelOperationCompleted, which receives
                // the completion data once the reply or an error arrives.
                this.ProductSearchChannelOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductSearchChannelOperationCompleted);
            }
            // Looked up by the name ProductSearchChannel, so the renamed wire operation from the
            // blocking method's attribute is what the service receives for this asynchronous call
            // too.
            this.InvokeAsync("ProductSearchChannel", new object[] {
                        sName,
                        sProductCode,
                        sManufacturer,
                        iSupplierID,
                        sAccCode,
                        bActive,
                        iProductClassID,
                        iProductCategoryID,
                        sBarcode,
                        sDescription,
                        iDepartmentID,
                        sAttribute,
                        iCountryID,
                        iSiteID,
                        iProductHandsetID,
                        iProductTariffID,
                        SearchType,
                        ChannelID,
                        StockSiteID,
                        ConnectionDuration,
                        ManufacturerID,
                        NetworkID,
                        ServiceProviderID,
                        ProductID,
                        PriceTypeID,
                        ConnectionDefinitionID,
                        IsSharerTariff,
                        TariffType,
                        CustomerID,
                        TrackableNumber,
                        BusinessTypeID,
                        FulfillmentSiteID,
                        IsPurchasedByCustomer,
                        DateFrom,
                        DateTo,
                        PurchasedCustomerID,
                        DealerCode,
                        ConnectionTypeID,
                        bprepay}, this.ProductSearchChannelOperationCompleted, userState);
        }
    }
}

#pragma warning restore 1591
