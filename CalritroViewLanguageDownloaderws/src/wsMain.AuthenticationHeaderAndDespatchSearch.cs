#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback DealerConnectionSearchWithEmployeeOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerConnectionSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback RptDespatchListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchLookupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SupplierDespatchLookupListOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchSearchWithEmployeeOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchSearch1OperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchSearchAltOperationCompleted;
        
        #if false // repeated: built from wsMain.DespatchSearchEvents.cs
        private DealerConnectionSearchWithEmployeeCompletedEventHandler DealerConnectionSearchWithEmployeeCompleted;
        
        private DealerConnectionSearchCompletedEventHandler DealerConnectionSearchCompleted;
        
        private RptDespatchListCompletedEventHandler RptDespatchListCompleted;
        
        private DespatchListCompletedEventHandler DespatchListCompleted;
        
        private DespatchLookupListCompletedEventHandler DespatchLookupListCompleted;
        
        private SupplierDespatchLookupListCompletedEventHandler SupplierDespatchLookupListCompleted;
        
        private DespatchSearchWithEmployeeCompletedEventHandler DespatchSearchWithEmployeeCompleted;
        
        private DespatchSearchCompletedEventHandler DespatchSearchCompleted;
        
        private DespatchSearch1CompletedEventHandler DespatchSearch1Completed;
        
        private DespatchSearchAltCompletedEventHandler DespatchSearchAltCompleted;
        #endif
        
        /// <remarks/>
        public cCalritroAuthentication cCalritroAuthenticationValue {
            get;
            set;
        }
        
        /// <remarks/>
        public void DealerConnectionSearchWithEmployeeAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int EmployeeID, string strDealerCode) {
            this.DealerConnectionSearchWithEmployeeAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, DealerID, SiteID, strDealerName, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, EmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerConnectionSearchWithEmployeeAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int EmployeeID, string strDealerCode, object userState) {
            if ((this.DealerConnectionSearchWithEmployeeOperationCompleted == null)) {
                this.DealerConnectionSearchWithEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerConnectionSearchWithEmployeeOperationCompleted);
            }
            this.InvokeAsync("DealerConnectionSearchWithEmployee", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        DealerID,
                        SiteID,
                        strDealerName,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        EmployeeID,
                        strDealerCode}, this.DealerConnectionSearchWithEmployeeOperationCompleted, userState);
        }
        
        private void OnDealerConnectionSearchWithEmployeeOperationCompleted(object arg) {
            if ((this.DealerConnectionSearchWithEmployeeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerConnectionSearchWithEmployeeCompletedEvent(this, new DealerConnectionSearchWithEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnectionSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerConnectionSearch(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, bool bOnlyDespatchedConnection, string strDealerCode) {
            object[] results = this.Invoke("DealerConnectionSearch", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        DealerID,
                        SiteID,
                        strDealerName,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        bOnlyDespatchedConnection,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DealerConnectionSearchAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, bool bOnlyDespatchedConnection, string strDealerCode) {
            this.DealerConnectionSearchAsync(ServiceProviderID, DateFrom, DateTo, ConnectionReference, PhoneNumber, IMEI, DealerID, SiteID, strDealerName, sTarrifName, sNote, dtDisconnecteDateFrom, dtDisconnectedDateTo, bOnlyDespatchedConnection, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DealerConnectionSearchAsync(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, bool bOnlyDespatchedConnection, string strDealerCode, object userState) {
            if ((this.DealerConnectionSearchOperationCompleted == null)) {
                this.DealerConnectionSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerConnectionSearchOperationCompleted);
            }
            this.InvokeAsync("DealerConnectionSearch", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        DealerID,
                        SiteID,
                        strDealerName,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        bOnlyDespatchedConnection,
                        strDealerCode}, this.DealerConnectionSearchOperationCompleted, userState);
        }
        
        private void OnDealerConnectionSearchOperationCompleted(object arg) {
            if ((this.DealerConnectionSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerConnectionSearchCompletedEvent(this, new DealerConnectionSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RptDespatchList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RptDespatchList(int DespatchID, string strDealerCode) {
            object[] results = this.Invoke("RptDespatchList", new object[] {
                        DespatchID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void RptDespatchListAsync(int DespatchID, string strDealerCode) {
            this.RptDespatchListAsync(DespatchID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void RptDespatchListAsync(int DespatchID, string strDealerCode, object userState) {
            if ((this.RptDespatchListOperationCompleted == null)) {
                this.RptDespatchListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRptDespatchListOperationCompleted);
            }
            this.InvokeAsync("RptDespatchList", new object[] {
                        DespatchID,
                        strDealerCode}, this.RptDespatchListOperationCompleted, userState);
        }
        
        private void OnRptDespatchListOperationCompleted(object arg) {
            if ((this.RptDespatchListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RptDespatchListCompletedEvent(this, new RptDespatchListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchList(int DespatchID, int DespatchDetailID, int TypeOfDespatch, string strDealerCode) {
            object[] results = this.Invoke("DespatchList", new object[] {
                        DespatchID,
                        DespatchDetailID,
                        TypeOfDespatch,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchListAsync(int DespatchID, int DespatchDetailID, int TypeOfDespatch, string strDealerCode) {
            this.DespatchListAsync(DespatchID, DespatchDetailID, TypeOfDespatch, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchListAsync(int DespatchID, int DespatchDetailID, int TypeOfDespatch, string strDealerCode, object userState) {
            if ((this.DespatchListOperationCompleted == null)) {
                this.DespatchListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchListOperationCompleted);
            }
            this.InvokeAsync("DespatchList", new object[] {
                        DespatchID,
                        DespatchDetailID,
                        TypeOfDespatch,
                        strDealerCode}, this.DespatchListOperationCompleted, userState);
        }
        
        private void OnDespatchListOperationCompleted(object arg) {
            if ((this.DespatchListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchListCompletedEvent(this, new DespatchListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchLookupList(string strDealerCode) {
            object[] results = this.Invoke("DespatchLookupList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchLookupListAsync(string strDealerCode) {
            this.DespatchLookupListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchLookupListAsync(string strDealerCode, object userState) {
            if ((this.DespatchLookupListOperationCompleted == null)) {
                this.DespatchLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchLookupListOperationCompleted);
            }
            this.InvokeAsync("DespatchLookupList", new object[] {
                        strDealerCode}, this.DespatchLookupListOperationCompleted, userState);
        }
        
        private void OnDespatchLookupListOperationCompleted(object arg) {
            if ((this.DespatchLookupListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchLookupListCompletedEvent(this, new DespatchLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierDespatchLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SupplierDespatchLookupList(string strDealerCode) {
            object[] results = this.Invoke("SupplierDespatchLookupList", new object[] {
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SupplierDespatchLookupListAsync(string strDealerCode) {
            this.SupplierDespatchLookupListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void SupplierDespatchLookupListAsync(string strDealerCode, object userState) {
            if ((this.SupplierDespatchLookupListOperationCompleted == null)) {
                this.SupplierDespatchLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSupplierDespatchLookupListOperationCompleted);
            }
            this.InvokeAsync("SupplierDespatchLookupList", new object[] {
                        strDealerCode}, this.SupplierDespatchLookupListOperationCompleted, userState);
        }
        
        private void OnSupplierDespatchLookupListOperationCompleted(object arg) {
            if ((this.SupplierDespatchLookupListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SupplierDespatchLookupListCompletedEvent(this, new SupplierDespatchLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSearchWithEmployee", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchSearchWithEmployee(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, int EmployeeId, string strDealerCode, string CustomerDealerName) {
            object[] results = this.Invoke("DespatchSearchWithEmployee", new object[] {
                        DespatchReference,
                        StockTransfer_Sale_Reference,
                        DespatchStatusID,
                        DateFrom,
                        DateTo,
                        SendingSiteID,
                        ReceivingSiteID,
                        CourierTrackingNumber,
                        ChannelID,
                        DespatchTypeFilter,
                        TypeOfDespatch,
                        PostalDeliveryRef,
                        EmployeeId,
                        strDealerCode,
                        CustomerDealerName});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSearchWithEmployeeAsync(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, int EmployeeId, string strDealerCode, string CustomerDealerName) {
            this.DespatchSearchWithEmployeeAsync(DespatchReference, StockTransfer_Sale_Reference, DespatchStatusID, DateFrom, DateTo, SendingSiteID, ReceivingSiteID, CourierTrackingNumber, ChannelID, DespatchTypeFilter, TypeOfDespatch, PostalDeliveryRef, EmployeeId, strDealerCode, CustomerDealerName, null);
        }
        
        /// <remarks/>
        public void DespatchSearchWithEmployeeAsync(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, int EmployeeId, string strDealerCode, string CustomerDealerName, object userState) {
            if ((this.DespatchSearchWithEmployeeOperationCompleted == null)) {
                this.DespatchSearchWithEmployeeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSearchWithEmployeeOperationCompleted);
            }
            this.InvokeAsync("DespatchSearchWithEmployee", new object[] {
                        DespatchReference,
                        StockTransfer_Sale_Reference,
                        DespatchStatusID,
                        DateFrom,
                        DateTo,
                        SendingSiteID,
                        ReceivingSiteID,
                        CourierTrackingNumber,
                        ChannelID,
                        DespatchTypeFilter,
                        TypeOfDespatch,
                        PostalDeliveryRef,
                        EmployeeId,
                        strDealerCode,
                        CustomerDealerName}, this.DespatchSearchWithEmployeeOperationCompleted, userState);
        }
        
        private void OnDespatchSearchWithEmployeeOperationCompleted(object arg) {
            if ((this.DespatchSearchWithEmployeeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchSearchWithEmployeeCompletedEvent(this, new DespatchSearchWithEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchSearch(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, string strDealerCode) {
            object[] results = this.Invoke("DespatchSearch", new object[] {
                        DespatchReference,
                        StockTransfer_Sale_Reference,
                        DespatchStatusID,
                        DateFrom,
                        DateTo,
                        SendingSiteID,
                        ReceivingSiteID,
                        CourierTrackingNumber,
                        ChannelID,
                        DespatchTypeFilter,
                        TypeOfDespatch,
                        PostalDeliveryRef,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSearchAsync(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, string strDealerCode) {
            this.DespatchSearchAsync(DespatchReference, StockTransfer_Sale_Reference, DespatchStatusID, DateFrom, DateTo, SendingSiteID, ReceivingSiteID, CourierTrackingNumber, ChannelID, DespatchTypeFilter, TypeOfDespatch, PostalDeliveryRef, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchSearchAsync(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, string strDealerCode, object userState) {
            if ((this.DespatchSearchOperationCompleted == null)) {
                this.DespatchSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSearchOperationCompleted);
            }
            this.InvokeAsync("DespatchSearch", new object[] {
                        DespatchReference,
                        StockTransfer_Sale_Reference,
                        DespatchStatusID,
                        DateFrom,
                        DateTo,
                        SendingSiteID,
                        ReceivingSiteID,
                        CourierTrackingNumber,
                        ChannelID,
                        DespatchTypeFilter,
                        TypeOfDespatch,
                        PostalDeliveryRef,
                        strDealerCode}, this.DespatchSearchOperationCompleted, userState);
        }
        
        private void OnDespatchSearchOperationCompleted(object arg) {
            if ((this.DespatchSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchSearchCompletedEvent(this, new DespatchSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="DespatchSearch1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSearchByDespatchID", RequestElementName="DespatchSearchByDespatchID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DespatchSearchByDespatchIDResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("DespatchSearchByDespatchIDResult")]
        public System.Data.DataSet DespatchSearch(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, int DespatchID, string strDealerCode) {
            object[] results = this.Invoke("DespatchSearch1", new object[] {
                        DespatchReference,
                        StockTransfer_Sale_Reference,
                        DespatchStatusID,
                        DateFrom,
                        DateTo,
                        SendingSiteID,
                        ReceivingSiteID,
                        CourierTrackingNumber,
                        ChannelID,
                        DespatchTypeFilter,
                        TypeOfDespatch,
                        PostalDeliveryRef,
                        DespatchID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSearch1Async(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, int DespatchID, string strDealerCode) {
            this.DespatchSearch1Async(DespatchReference, StockTransfer_Sale_Reference, DespatchStatusID, DateFrom, DateTo, SendingSiteID, ReceivingSiteID, CourierTrackingNumber, ChannelID, DespatchTypeFilter, TypeOfDespatch, PostalDeliveryRef, DespatchID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchSearch1Async(string DespatchReference, string StockTransfer_Sale_Reference, int DespatchStatusID, System.DateTime DateFrom, System.DateTime DateTo, int SendingSiteID, int ReceivingSiteID, string CourierTrackingNumber, int ChannelID, int DespatchTypeFilter, int TypeOfDespatch, string PostalDeliveryRef, int DespatchID, string strDealerCode, object userState) {
            if ((this.DespatchSearch1OperationCompleted == null)) {
                this.DespatchSearch1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSearch1OperationCompleted);
            }
            this.InvokeAsync("DespatchSearch1", new object[] {
                        DespatchReference,
                        StockTransfer_Sale_Reference,
                        DespatchStatusID,
                        DateFrom,
                        DateTo,
                        SendingSiteID,
                        ReceivingSiteID,
                        CourierTrackingNumber,
                        ChannelID,
                        DespatchTypeFilter,
                        TypeOfDespatch,
                        PostalDeliveryRef,
                        DespatchID,
                        strDealerCode}, this.DespatchSearch1OperationCompleted, userState);
        }
        
        private void OnDespatchSearch1OperationCompleted(object arg) {
            if ((this.DespatchSearch1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchSearch1CompletedEvent(this, new DespatchSearch1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSearchAlt", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchSearchAlt(string DespatchReference, string SaleOrderRef, int SaleOrderID, string CourierTrackingNumber, int ChannelID, int TypeOfDespatch, string strDealerCode) {
            object[] results = this.Invoke("DespatchSearchAlt", new object[] {
                        DespatchReference,
                        SaleOrderRef,
                        SaleOrderID,
                        CourierTrackingNumber,
                        ChannelID,
                        TypeOfDespatch,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSearchAltAsync(string DespatchReference, string SaleOrderRef, int SaleOrderID, string CourierTrackingNumber, int ChannelID, int TypeOfDespatch, string strDealerCode) {
            this.DespatchSearchAltAsync(DespatchReference, SaleOrderRef, SaleOrderID, CourierTrackingNumber, ChannelID, TypeOfDespatch, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchSearchAltAsync(string DespatchReference, string SaleOrderRef, int SaleOrderID, string CourierTrackingNumber, int ChannelID, int TypeOfDespatch, string strDealerCode, object userState) {
            if ((this.DespatchSearchAltOperationCompleted == null)) {
                this.DespatchSearchAltOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchSearchAltOperationCompleted);
            }
            this.InvokeAsync("DespatchSearchAlt", new object[] {
                        DespatchReference,
                        SaleOrderRef,
                        SaleOrderID,
                        CourierTrackingNumber,
                        ChannelID,
                        TypeOfDespatch,
                        strDealerCode}, this.DespatchSearchAltOperationCompleted, userState);
        }
        
        private void OnDespatchSearchAltOperationCompleted(object arg) {
            if ((this.DespatchSearchAltCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchSearchAltCompletedEvent(this, new DespatchSearchAltCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSearchByWarehouseStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchSearchByWarehouseStatus(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("DespatchSearchByWarehouseStatus", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchSearchByWarehouseStatusAsync(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode) {
            this.DespatchSearchByWarehouseStatusAsync(iWarehouseStatus, iStockSiteID, TypeOfDespatch, LogedInEmployeeID, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
