 namespace Calritro.View.Common.ws {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback SaleOrderMoveCreditControlOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderAuthoriseOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderValidateOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderIdentityCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderRejectOperationCompleted;
        
        private System.Threading.SendOrPostCallback RejectedOrderListForManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback RejectedOrderListForManagerByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback URUProfileListOperationCompleted;
        
        private System.Threading.SendOrPostCallback URUProfileDeatailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback OriginalSaleOrderOperationCompleted;
        
        private System.Threading.SendOrPostCallback SalesAndConnectionSummaryLoadLookupOperationCompleted;
        
        private System.Threading.SendOrPostCallback SalesAndConnectionSummaryOperationCompleted;

        #if false // repeated: built from wsMain.SaleOrderApprovalEvents.cs, wsMain.CashBackEvents.cs
        public event SaleOrderMoveCreditControlCompletedEventHandler SaleOrderMoveCreditControlCompleted;
        
        public event SaleOrderAuthoriseCompletedEventHandler SaleOrderAuthoriseCompleted;
        
        public event SaleOrderValidateCompletedEventHandler SaleOrderValidateCompleted;
        
        public event SaleOrderIdentityCheckCompletedEventHandler SaleOrderIdentityCheckCompleted;
        
        public event SaleOrderRejectCompletedEventHandler SaleOrderRejectCompleted;
        
        public event RejectedOrderListForManagerCompletedEventHandler RejectedOrderListForManagerCompleted;
        
        public event RejectedOrderListForManagerByteCompletedEventHandler RejectedOrderListForManagerByteCompleted;
        
        public event URUProfileListCompletedEventHandler URUProfileListCompleted;
        
        public event URUProfileDeatailListCompletedEventHandler URUProfileDeatailListCompleted;
        
        public event SaleOrderHistoryListCompletedEventHandler SaleOrderHistoryListCompleted;
        
        public event OriginalSaleOrderCompletedEventHandler OriginalSaleOrderCompleted;

        public event SalesAndConnectionSummaryLoadLookupCompletedEventHandler SalesAndConnectionSummaryLoadLookupCompleted;

        public event SalesAndConnectionSummaryCompletedEventHandler SalesAndConnectionSummaryCompleted;
        #endif
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderMoveCreditControl", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderMoveCreditControl(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderMoveCreditControl", new object[] {
                        SOIDs,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        CountryID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SaleOrderMoveCreditControlAsync(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, string strDealerCode) {
            this.SaleOrderMoveCreditControlAsync(SOIDs, EmployeeID, SiteID, WorkStationID, CountryID, strDealerCode, null);
        }
        
        public void SaleOrderMoveCreditControlAsync(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, string strDealerCode, object userState) {
            if ((this.SaleOrderMoveCreditControlOperationCompleted == null)) {
                this.SaleOrderMoveCreditControlOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderMoveCreditControlOperationCompleted);
            }
            this.InvokeAsync("SaleOrderMoveCreditControl", new object[] {
                        SOIDs,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        CountryID,
                        strDealerCode}, this.SaleOrderMoveCreditControlOperationCompleted, userState);
        }
        
        private void OnSaleOrderMoveCreditControlOperationCompleted(object arg) {
            if ((this.SaleOrderMoveCreditControlCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderMoveCreditControlCompleted(this, new SaleOrderMoveCreditControlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderAuthorise", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderAuthorise(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, int SalorderTypeID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderAuthorise", new object[] {
                        SOIDs,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        CountryID,
                        SalorderTypeID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SaleOrderAuthoriseAsync(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, int SalorderTypeID, string strDealerCode) {
            this.SaleOrderAuthoriseAsync(SOIDs, EmployeeID, SiteID, WorkStationID, CountryID, SalorderTypeID, strDealerCode, null);
        }
        
        public void SaleOrderAuthoriseAsync(int[] SOIDs, int EmployeeID, int SiteID, int WorkStationID, int CountryID, int SalorderTypeID, string strDealerCode, object userState) {
            if ((this.SaleOrderAuthoriseOperationCompleted == null)) {
                this.SaleOrderAuthoriseOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderAuthoriseOperationCompleted);
            }
            this.InvokeAsync("SaleOrderAuthorise", new object[] {
                        SOIDs,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        CountryID,
                        SalorderTypeID,
                        strDealerCode}, this.SaleOrderAuthoriseOperationCompleted, userState);
        }
        
        private void OnSaleOrderAuthoriseOperationCompleted(object arg) {
            if ((this.SaleOrderAuthoriseCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderAuthoriseCompleted(this, new SaleOrderAuthoriseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderValidate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderValidate(int[] SOIDs, int EmployeeID, int OrderValidateID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderValidate", new object[] {
                        SOIDs,
                        EmployeeID,
                        OrderValidateID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SaleOrderValidateAsync(int[] SOIDs, int EmployeeID, int OrderValidateID, string strDealerCode) {
            this.SaleOrderValidateAsync(SOIDs, EmployeeID, OrderValidateID, strDealerCode, null);
        }
        
        public void SaleOrderValidateAsync(int[] SOIDs, int EmployeeID, int OrderValidateID, string strDealerCode, object userState) {
            if ((this.SaleOrderValidateOperationCompleted == null)) {
                this.SaleOrderValidateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderValidateOperationCompleted);
            }
            this.InvokeAsync("SaleOrderValidate", new object[] {
                        SOIDs,
                        EmployeeID,
                        OrderValidateID,
                        strDealerCode}, this.SaleOrderValidateOperationCompleted, userState);
        }
        
        private void OnSaleOrderValidateOperationCompleted(object arg) {
            if ((this.SaleOrderValidateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderValidateCompleted(this, new SaleOrderValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderIdentityCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderIdentityCheck(int[] SOIDs, int EmployeeID, int IdentityCheckID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderIdentityCheck", new object[] {
                        SOIDs,
                        EmployeeID,
                        IdentityCheckID,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SaleOrderIdentityCheckAsync(int[] SOIDs, int EmployeeID, int IdentityCheckID, string strDealerCode) {
            this.SaleOrderIdentityCheckAsync(SOIDs, EmployeeID, IdentityCheckID, strDealerCode, null);
        }
        
        public void SaleOrderIdentityCheckAsync(int[] SOIDs, int EmployeeID, int IdentityCheckID, string strDealerCode, object userState) {
            if ((this.SaleOrderIdentityCheckOperationCompleted == null)) {
                this.SaleOrderIdentityCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderIdentityCheckOperationCompleted);
            }
            this.InvokeAsync("SaleOrderIdentityCheck", new object[] {
                        SOIDs,
                        EmployeeID,
                        IdentityCheckID,
                        strDealerCode}, this.SaleOrderIdentityCheckOperationCompleted, userState);
        }
        
        private void OnSaleOrderIdentityCheckOperationCompleted(object arg) {
            if ((this.SaleOrderIdentityCheckCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderIdentityCheckCompleted(this, new SaleOrderIdentityCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderReject", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool SaleOrderReject(int[] SOIDs, int EmployeeID, string InternalNote, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderReject", new object[] {
                        SOIDs,
                        EmployeeID,
                        InternalNote,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        public void SaleOrderRejectAsync(int[] SOIDs, int EmployeeID, string InternalNote, string strDealerCode) {
            this.SaleOrderRejectAsync(SOIDs, EmployeeID, InternalNote, strDealerCode, null);
        }
        
        public void SaleOrderRejectAsync(int[] SOIDs, int EmployeeID, string InternalNote, string strDealerCode, object userState) {
            if ((this.SaleOrderRejectOperationCompleted == null)) {
                this.SaleOrderRejectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderRejectOperationCompleted);
            }
            this.InvokeAsync("SaleOrderReject", new object[] {
                        SOIDs,
                        EmployeeID,
                        InternalNote,
                        strDealerCode}, this.SaleOrderRejectOperationCompleted, userState);
        }
        
        private void OnSaleOrderRejectOperationCompleted(object arg) {
            if ((this.SaleOrderRejectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderRejectCompleted(this, new SaleOrderRejectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RejectedOrderListForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RejectedOrderListForManager(string SOReference, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, string CustomerName, int SaleOrderTypeID, int EmployeeID, bool WithSaleOrderValue, string DealerCode) {
            object[] results = this.Invoke("RejectedOrderListForManager", new object[] {
                        SOReference,
                        SiteID,
                        ChannelID,
                        DateFrom,
                        DateTo,
                        CustomerName,
                        SaleOrderTypeID,
                        EmployeeID,
                        WithSaleOrderValue,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void RejectedOrderListForManagerAsync(string SOReference, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, string CustomerName, int SaleOrderTypeID, int EmployeeID, bool WithSaleOrderValue, string DealerCode) {
            this.RejectedOrderListForManagerAsync(SOReference, SiteID, ChannelID, DateFrom, DateTo, CustomerName, SaleOrderTypeID, EmployeeID, WithSaleOrderValue, DealerCode, null);
        }
        
        public void RejectedOrderListForManagerAsync(string SOReference, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, string CustomerName, int SaleOrderTypeID, int EmployeeID, bool WithSaleOrderValue, string DealerCode, object userState) {
            if ((this.RejectedOrderListForManagerOperationCompleted == null)) {
                this.RejectedOrderListForManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRejectedOrderListForManagerOperationCompleted);
            }
            this.InvokeAsync("RejectedOrderListForManager", new object[] {
                        SOReference,
                        SiteID,
                        ChannelID,
                        DateFrom,
                        DateTo,
                        CustomerName,
                        SaleOrderTypeID,
                        EmployeeID,
                        WithSaleOrderValue,
                        DealerCode}, this.RejectedOrderListForManagerOperationCompleted, userState);
        }
        
        private void OnRejectedOrderListForManagerOperationCompleted(object arg) {
            if ((this.RejectedOrderListForManagerCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RejectedOrderListForManagerCompleted(this, new RejectedOrderListForManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RejectedOrderListForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] RejectedOrderListForManagerByte(string SOReference, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, string CustomerName, int SaleOrderTypeID, int EmployeeID, bool WithSaleOrderValue, string DealerCode) {
            object[] results = this.Invoke("RejectedOrderListForManagerByte", new object[] {
                        SOReference,
                        SiteID,
                        ChannelID,
                        DateFrom,
                        DateTo,
                        CustomerName,
                        SaleOrderTypeID,
                        EmployeeID,
                        WithSaleOrderValue,
                        DealerCode});
            return ((byte[])(results[0]));
        }
        
        public void RejectedOrderListForManagerByteAsync(string SOReference, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, string CustomerName, int SaleOrderTypeID, int EmployeeID, bool WithSaleOrderValue, string DealerCode) {
            this.RejectedOrderListForManagerByteAsync(SOReference, SiteID, ChannelID, DateFrom, DateTo, CustomerName, SaleOrderTypeID, EmployeeID, WithSaleOrderValue, DealerCode, null);
        }
        
        public void RejectedOrderListForManagerByteAsync(string SOReference, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, string CustomerName, int SaleOrderTypeID, int EmployeeID, bool WithSaleOrderValue, string DealerCode, object userState) {
            if ((this.RejectedOrderListForManagerByteOperationCompleted == null)) {
                this.RejectedOrderListForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRejectedOrderListForManagerByteOperationCompleted);
            }
            this.InvokeAsync("RejectedOrderListForManagerByte", new object[] {
                        SOReference,
                        SiteID,
                        ChannelID,
                        DateFrom,
                        DateTo,
                        CustomerName,
                        SaleOrderTypeID,
                        EmployeeID,
                        WithSaleOrderValue,
                        DealerCode}, this.RejectedOrderListForManagerByteOperationCompleted, userState);
        }
        
        private void OnRejectedOrderListForManagerByteOperationCompleted(object arg) {
            if ((this.RejectedOrderListForManagerByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RejectedOrderListForManagerByteCompleted(this, new RejectedOrderListForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/URUProfileList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet URUProfileList(string strDealerCode) {
            object[] results = this.Invoke("URUProfileList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void URUProfileListAsync(string strDealerCode) {
            this.URUProfileListAsync(strDealerCode, null);
        }
        
        public void URUProfileListAsync(string strDealerCode, object userState) {
            if ((this.URUProfileListOperationCompleted == null)) {
                this.URUProfileListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnURUProfileListOperationCompleted);
            }
            this.InvokeAsync("URUProfileList", new object[] {
                        strDealerCode}, this.URUProfileListOperationCompleted, userState);
        }
        
        private void OnURUProfileListOperationCompleted(object arg) {
            if ((this.URUProfileListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.URUProfileListCompleted(this, new URUProfileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/URUProfileDeatailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet URUProfileDeatailList(int ProfileID, string strDealerCode) {
            object[] results = this.Invoke("URUProfileDeatailList", new object[] {
                        ProfileID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void URUProfileDeatailListAsync(int ProfileID, string strDealerCode) {
            this.URUProfileDeatailListAsync(ProfileID, strDealerCode, null);
        }
        
        public void URUProfileDeatailListAsync(int ProfileID, string strDealerCode, object userState) {
            if ((this.URUProfileDeatailListOperationCompleted == null)) {
                this.URUProfileDeatailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnURUProfileDeatailListOperationCompleted);
            }
            this.InvokeAsync("URUProfileDeatailList", new object[] {
                        ProfileID,
                        strDealerCode}, this.URUProfileDeatailListOperationCompleted, userState);
        }
        
        private void OnURUProfileDeatailListOperationCompleted(object arg) {
            if ((this.URUProfileDeatailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.URUProfileDeatailListCompleted(this, new URUProfileDeatailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderHistoryList(int iSaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderHistoryList", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderHistoryListAsync(int iSaleOrderID, string strDealerCode) {
            this.SaleOrderHistoryListAsync(iSaleOrderID, strDealerCode, null);
        }
        
        public void SaleOrderHistoryListAsync(int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.SaleOrderHistoryListOperationCompleted == null)) {
                this.SaleOrderHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderHistoryListOperationCompleted);
            }
            this.InvokeAsync("SaleOrderHistoryList", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.SaleOrderHistoryListOperationCompleted, userState);
        }
        
        private void OnSaleOrderHistoryListOperationCompleted(object arg) {
            if ((this.SaleOrderHistoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderHistoryListCompleted(this, new SaleOrderHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/OriginalSaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet OriginalSaleOrder(int iSaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("OriginalSaleOrder", new object[] {
                        iSaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void OriginalSaleOrderAsync(int iSaleOrderID, string strDealerCode) {
            this.OriginalSaleOrderAsync(iSaleOrderID, strDealerCode, null);
        }
        
        public void OriginalSaleOrderAsync(int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.OriginalSaleOrderOperationCompleted == null)) {
                this.OriginalSaleOrderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnOriginalSaleOrderOperationCompleted);
            }
            this.InvokeAsync("OriginalSaleOrder", new object[] {
                        iSaleOrderID,
                        strDealerCode}, this.OriginalSaleOrderOperationCompleted, userState);
        }
        
        private void OnOriginalSaleOrderOperationCompleted(object arg) {
            if ((this.OriginalSaleOrderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.OriginalSaleOrderCompleted(this, new OriginalSaleOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SalesAndConnectionSummaryLoadLookup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet SalesAndConnectionSummaryLoadLookup(string strDealerCode) {
            object[] results = this.Invoke("SalesAndConnectionSummaryLoadLookup", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SalesAndConnectionSummaryLoadLookupAsync(string strDealerCode) {
            this.SalesAndConnectionSummaryLoadLookupAsync(strDealerCode, null);
        }
        
        public void SalesAndConnectionSummaryLoadLookupAsync(string strDealerCode, object userState) {
            if ((this.SalesAndConnectionSummaryLoadLookupOperationCompleted == null)) {
                this.SalesAndConnectionSummaryLoadLookupOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSalesAndConnectionSummaryLoadLookupOperationCompleted);
            }
            this.InvokeAsync("SalesAndConnectionSummaryLoadLookup", new object[] {
                        strDealerCode}, this.SalesAndConnectionSummaryLoadLookupOperationCompleted, userState);
        }
        
        private void OnSalesAndConnectionSummaryLoadLookupOperationCompleted(object arg) {
            if ((this.SalesAndConnectionSummaryLoadLookupCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SalesAndConnectionSummaryLoadLookupCompleted(this, new SalesAndConnectionSummaryLoadLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SalesAndConnectionSummary", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SalesAndConnectionSummary(int ViewTypeID, int NetworkID, int EmployeeID, System.DateTime FromDate, System.DateTime ToDate, int LoggedInEmployeeID, string strDealerCode) {
            object[] results = this.Invoke("SalesAndConnectionSummary", new object[] {
                        ViewTypeID,
                        NetworkID,
                        EmployeeID,
                        FromDate,
                        ToDate,
                        LoggedInEmployeeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SalesAndConnectionSummaryAsync(int ViewTypeID, int NetworkID, int EmployeeID, System.DateTime FromDate, System.DateTime ToDate, int LoggedInEmployeeID, string strDealerCode) {
            this.SalesAndConnectionSummaryAsync(ViewTypeID, NetworkID, EmployeeID, FromDate, ToDate, LoggedInEmployeeID, strDealerCode, null);
        }
        
        public void SalesAndConnectionSummaryAsync(int ViewTypeID, int NetworkID, int EmployeeID, System.DateTime FromDate, System.DateTime ToDate, int LoggedInEmployeeID, string strDealerCode, object userState) {
            if ((this.SalesAndConnectionSummaryOperationCompleted == null)) {
                this.SalesAndConnectionSummaryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSalesAndConnectionSummaryOperationCompleted);
            }
            this.InvokeAsync("SalesAndConnectionSummary", new object[] {
                        ViewTypeID,
                        NetworkID,
                        EmployeeID,
                        FromDate,
                        ToDate,
                        LoggedInEmployeeID,
                        strDealerCode}, this.SalesAndConnectionSummaryOperationCompleted, userState);
        }
        
        private void OnSalesAndConnectionSummaryOperationCompleted(object arg) {
            if ((this.SalesAndConnectionSummaryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SalesAndConnectionSummaryCompleted(this, new SalesAndConnectionSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
