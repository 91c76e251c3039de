namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback CashBackExportOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerCashBackDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerCashBackStatementOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerCashBackVoucherDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerCashBackKitFundDetailListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderStatusTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderStatusByCountrySelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderStatusByCountryForTypeSelectOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderStatusByCountryUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderSearchByWarehouseStatusOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderSearchByWarehouseStatusByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback DistributionInvoicePendingListByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderSearchOperationCompleted;
        
        /// <remarks/>
        public event CashBackExportCompletedEventHandler CashBackExportCompleted;
        
        /// <remarks/>
        public event CustomerCashBackDetailsCompletedEventHandler CustomerCashBackDetailsCompleted;
        
        /// <remarks/>
        public event CustomerCashBackStatementCompletedEventHandler CustomerCashBackStatementCompleted;
        
        /// <remarks/>
        public event CustomerCashBackVoucherDetailListCompletedEventHandler CustomerCashBackVoucherDetailListCompleted;
        
        /// <remarks/>
        public event CustomerCashBackKitFundDetailListCompletedEventHandler CustomerCashBackKitFundDetailListCompleted;
        
        /// <remarks/>
        public event PurchaseOrderStatusTypeListCompletedEventHandler PurchaseOrderStatusTypeListCompleted;
        
        #if false // repeated: built from wsMain.PurchaseOrderEvents.cs
        /// <remarks/>
        public event PurchaseOrderStatusByCountrySelectCompletedEventHandler PurchaseOrderStatusByCountrySelectCompleted;
        
        /// <remarks/>
        public event PurchaseOrderStatusByCountryForTypeSelectCompletedEventHandler PurchaseOrderStatusByCountryForTypeSelectCompleted;
        
        /// <remarks/>
        public event PurchaseOrderStatusByCountryUpdateCompletedEventHandler PurchaseOrderStatusByCountryUpdateCompleted;
        
        /// <remarks/>
        public event PurchaseOrderSearchByWarehouseStatusCompletedEventHandler PurchaseOrderSearchByWarehouseStatusCompleted;
        
        /// <remarks/>
        public event PurchaseOrderSearchByWarehouseStatusByteCompletedEventHandler PurchaseOrderSearchByWarehouseStatusByteCompleted;
        
        /// <remarks/>
        public event DistributionInvoicePendingListByteCompletedEventHandler DistributionInvoicePendingListByteCompleted;
        
        /// <remarks/>
        public event PurchaseOrderSearchCompletedEventHandler PurchaseOrderSearchCompleted;
        #endif
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackExport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackExport(int StatusID, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, bool WithDetails, string strDealerCode) {
            object[] results = this.Invoke("CashBackExport", new object[] {
                        StatusID,
                        SiteID,
                        ChannelID,
                        DateFrom,
                        DateTo,
                        WithDetails,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackExportAsync(int StatusID, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, bool WithDetails, string strDealerCode) {
            this.CashBackExportAsync(StatusID, SiteID, ChannelID, DateFrom, DateTo, WithDetails, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackExportAsync(int StatusID, int SiteID, int ChannelID, System.DateTime DateFrom, System.DateTime DateTo, bool WithDetails, string strDealerCode, object userState) {
            if ((this.CashBackExportOperationCompleted == null)) {
                this.CashBackExportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackExportOperationCompleted);
            }
            this.InvokeAsync("CashBackExport", new object[] {
                        StatusID,
                        SiteID,
                        ChannelID,
                        DateFrom,
                        DateTo,
                        WithDetails,
                        strDealerCode}, this.CashBackExportOperationCompleted, userState);
        }
        
        private void OnCashBackExportOperationCompleted(object arg) {
            if ((this.CashBackExportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CashBackExportCompleted(this, new CashBackExportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCashBackDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCashBackDetails(int iCustomerID, System.DateTime dtFromDate, System.DateTime dtToDate, string strDealerCode) {
            object[] results = this.Invoke("CustomerCashBackDetails", new object[] {
                        iCustomerID,
                        dtFromDate,
                        dtToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerCashBackDetailsAsync(int iCustomerID, System.DateTime dtFromDate, System.DateTime dtToDate, string strDealerCode) {
            this.CustomerCashBackDetailsAsync(iCustomerID, dtFromDate, dtToDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerCashBackDetailsAsync(int iCustomerID, System.DateTime dtFromDate, System.DateTime dtToDate, string strDealerCode, object userState) {
            if ((this.CustomerCashBackDetailsOperationCompleted == null)) {
                this.CustomerCashBackDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCashBackDetailsOperationCompleted);
            }
            this.InvokeAsync("CustomerCashBackDetails", new object[] {
                        iCustomerID,
                        dtFromDate,
                        dtToDate,
                        strDealerCode}, this.CustomerCashBackDetailsOperationCompleted, userState);
        }
        
        private void OnCustomerCashBackDetailsOperationCompleted(object arg) {
            if ((this.CustomerCashBackDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerCashBackDetailsCompleted(this, new CustomerCashBackDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCashBackStatement", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCashBackStatement(int iCustomerID, System.DateTime dtFromDate, System.DateTime dtToDate, string strDealerCode, bool bIsSummary) {
            object[] results = this.Invoke("CustomerCashBackStatement", new object[] {
                        iCustomerID,
                        dtFromDate,
                        dtToDate,
                        strDealerCode,
                        bIsSummary});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerCashBackStatementAsync(int iCustomerID, System.DateTime dtFromDate, System.DateTime dtToDate, string strDealerCode, bool bIsSummary) {
            this.CustomerCashBackStatementAsync(iCustomerID, dtFromDate, dtToDate, strDealerCode, bIsSummary, null);
        }
        
        /// <remarks/>
        public void CustomerCashBackStatementAsync(int iCustomerID, System.DateTime dtFromDate, System.DateTime dtToDate, string strDealerCode, bool bIsSummary, object userState) {
            if ((this.CustomerCashBackStatementOperationCompleted == null)) {
                this.CustomerCashBackStatementOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCashBackStatementOperationCompleted);
            }
            this.InvokeAsync("CustomerCashBackStatement", new object[] {
                        iCustomerID,
                        dtFromDate,
                        dtToDate,
                        strDealerCode,
                        bIsSummary}, this.CustomerCashBackStatementOperationCompleted, userState);
        }
        
        private void OnCustomerCashBackStatementOperationCompleted(object arg) {
            if ((this.CustomerCashBackStatementCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerCashBackStatementCompleted(this, new CustomerCashBackStatementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCashBackVoucherDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCashBackVoucherDetailList(int iConnectionComponentID, string strDealerCode) {
            object[] results = this.Invoke("CustomerCashBackVoucherDetailList", new object[] {
                        iConnectionComponentID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerCashBackVoucherDetailListAsync(int iConnectionComponentID, string strDealerCode) {
            this.CustomerCashBackVoucherDetailListAsync(iConnectionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerCashBackVoucherDetailListAsync(int iConnectionComponentID, string strDealerCode, object userState) {
            if ((this.CustomerCashBackVoucherDetailListOperationCompleted == null)) {
                this.CustomerCashBackVoucherDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCashBackVoucherDetailListOperationCompleted);
            }
            this.InvokeAsync("CustomerCashBackVoucherDetailList", new object[] {
                        iConnectionComponentID,
                        strDealerCode}, this.CustomerCashBackVoucherDetailListOperationCompleted, userState);
        }
        
        private void OnCustomerCashBackVoucherDetailListOperationCompleted(object arg) {
            if ((this.CustomerCashBackVoucherDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerCashBackVoucherDetailListCompleted(this, new CustomerCashBackVoucherDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerCashBackKitFundDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerCashBackKitFundDetailList(int iInvoieID, string strDealerCode) {
            object[] results = this.Invoke("CustomerCashBackKitFundDetailList", new object[] {
                        iInvoieID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CustomerCashBackKitFundDetailListAsync(int iInvoieID, string strDealerCode) {
            this.CustomerCashBackKitFundDetailListAsync(iInvoieID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CustomerCashBackKitFundDetailListAsync(int iInvoieID, string strDealerCode, object userState) {
            if ((this.CustomerCashBackKitFundDetailListOperationCompleted== null)) {
                this.CustomerCashBackKitFundDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerCashBackKitFundDetailListOperationCompleted);
            }
            this.InvokeAsync("CustomerCashBackKitFundDetailList", new object[] {
                        iInvoieID,
                        strDealerCode}, this.CustomerCashBackKitFundDetailListOperationCompleted, userState);
        }
        
        private void OnCustomerCashBackKitFundDetailListOperationCompleted(object arg) {
            if ((this.CustomerCashBackKitFundDetailListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerCashBackKitFundDetailListCompleted(this, new CustomerCashBackKitFundDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderStatusTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderStatusTypeList(string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderStatusTypeList", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusTypeListAsync(string strDealerCode) {
            this.PurchaseOrderStatusTypeListAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusTypeListAsync(string strDealerCode, object userState) {
            if ((this.PurchaseOrderStatusTypeListOperationCompleted == null)) {
                this.PurchaseOrderStatusTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderStatusTypeListOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderStatusTypeList", new object[] {
                        strDealerCode}, this.PurchaseOrderStatusTypeListOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderStatusTypeListOperationCompleted(object arg) {
            if ((this.PurchaseOrderStatusTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderStatusTypeListCompleted(this, new PurchaseOrderStatusTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderStatusByCountrySelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderStatusByCountrySelect(int CountryID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderStatusByCountrySelect", new object[] {
                        CountryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusByCountrySelectAsync(int CountryID, string strDealerCode) {
            this.PurchaseOrderStatusByCountrySelectAsync(CountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusByCountrySelectAsync(int CountryID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderStatusByCountrySelectOperationCompleted == null)) {
                this.PurchaseOrderStatusByCountrySelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderStatusByCountrySelectOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderStatusByCountrySelect", new object[] {
                        CountryID,
                        strDealerCode}, this.PurchaseOrderStatusByCountrySelectOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderStatusByCountrySelectOperationCompleted(object arg) {
            if ((this.PurchaseOrderStatusByCountrySelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderStatusByCountrySelectCompleted(this, new PurchaseOrderStatusByCountrySelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderStatusByCountryForTypeSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderStatusByCountryForTypeSelect(int CountryID, int OrderStatusTypeID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderStatusByCountryForTypeSelect", new object[] {
                        CountryID,
                        OrderStatusTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusByCountryForTypeSelectAsync(int CountryID, int OrderStatusTypeID, string strDealerCode) {
            this.PurchaseOrderStatusByCountryForTypeSelectAsync(CountryID, OrderStatusTypeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusByCountryForTypeSelectAsync(int CountryID, int OrderStatusTypeID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderStatusByCountryForTypeSelectOperationCompleted == null)) {
                this.PurchaseOrderStatusByCountryForTypeSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderStatusByCountryForTypeSelectOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderStatusByCountryForTypeSelect", new object[] {
                        CountryID,
                        OrderStatusTypeID,
                        strDealerCode}, this.PurchaseOrderStatusByCountryForTypeSelectOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderStatusByCountryForTypeSelectOperationCompleted(object arg) {
            if ((this.PurchaseOrderStatusByCountryForTypeSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderStatusByCountryForTypeSelectCompleted(this, new PurchaseOrderStatusByCountryForTypeSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderStatusByCountryUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderStatusByCountryUpdate(System.Data.DataSet dsChanges, int CountryID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderStatusByCountryUpdate", new object[] {
                        dsChanges,
                        CountryID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusByCountryUpdateAsync(System.Data.DataSet dsChanges, int CountryID, string strDealerCode) {
            this.PurchaseOrderStatusByCountryUpdateAsync(dsChanges, CountryID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderStatusByCountryUpdateAsync(System.Data.DataSet dsChanges, int CountryID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderStatusByCountryUpdateOperationCompleted == null)) {
                this.PurchaseOrderStatusByCountryUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderStatusByCountryUpdateOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderStatusByCountryUpdate", new object[] {
                        dsChanges,
                        CountryID,
                        strDealerCode}, this.PurchaseOrderStatusByCountryUpdateOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderStatusByCountryUpdateOperationCompleted(object arg) {
            if ((this.PurchaseOrderStatusByCountryUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderStatusByCountryUpdateCompleted(this, new PurchaseOrderStatusByCountryUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderSearchByWarehouseStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderSearchByWarehouseStatus(int iWarehouseStatus, int iStockSiteID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderSearchByWarehouseStatus", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderSearchByWarehouseStatusAsync(int iWarehouseStatus, int iStockSiteID, string strDealerCode) {
            this.PurchaseOrderSearchByWarehouseStatusAsync(iWarehouseStatus, iStockSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderSearchByWarehouseStatusAsync(int iWarehouseStatus, int iStockSiteID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderSearchByWarehouseStatusOperationCompleted == null)) {
                this.PurchaseOrderSearchByWarehouseStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderSearchByWarehouseStatusOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderSearchByWarehouseStatus", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        strDealerCode}, this.PurchaseOrderSearchByWarehouseStatusOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderSearchByWarehouseStatusOperationCompleted(object arg) {
            if ((this.PurchaseOrderSearchByWarehouseStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderSearchByWarehouseStatusCompleted(this, new PurchaseOrderSearchByWarehouseStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderSearchByWarehouseStatusByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PurchaseOrderSearchByWarehouseStatusByte(int iWarehouseStatus, int iStockSiteID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderSearchByWarehouseStatusByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderSearchByWarehouseStatusByteAsync(int iWarehouseStatus, int iStockSiteID, string strDealerCode) {
            this.PurchaseOrderSearchByWarehouseStatusByteAsync(iWarehouseStatus, iStockSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderSearchByWarehouseStatusByteAsync(int iWarehouseStatus, int iStockSiteID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderSearchByWarehouseStatusByteOperationCompleted == null)) {
                this.PurchaseOrderSearchByWarehouseStatusByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderSearchByWarehouseStatusByteOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderSearchByWarehouseStatusByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        strDealerCode}, this.PurchaseOrderSearchByWarehouseStatusByteOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderSearchByWarehouseStatusByteOperationCompleted(object arg) {
            if ((this.PurchaseOrderSearchByWarehouseStatusByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderSearchByWarehouseStatusByteCompleted(this, new PurchaseOrderSearchByWarehouseStatusByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DistributionInvoicePendingListByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DistributionInvoicePendingListByte(string strDealerCode) {
            object[] results = this.Invoke("DistributionInvoicePendingListByte", new object[] {
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void DistributionInvoicePendingListByteAsync(string strDealerCode) {
            this.DistributionInvoicePendingListByteAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void DistributionInvoicePendingListByteAsync(string strDealerCode, object userState) {
            if ((this.DistributionInvoicePendingListByteOperationCompleted == null)) {
                this.DistributionInvoicePendingListByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDistributionInvoicePendingListByteOperationCompleted);
            }
            this.InvokeAsync("DistributionInvoicePendingListByte", new object[] {
                        strDealerCode}, this.DistributionInvoicePendingListByteOperationCompleted, userState);
        }
        
        private void OnDistributionInvoicePendingListByteOperationCompleted(object arg) {
            if ((this.DistributionInvoicePendingListByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DistributionInvoicePendingListByteCompleted(this, new DistributionInvoicePendingListByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/POSearchGeneral", RequestElementName="POSearchGeneral", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="POSearchGeneralResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("POSearchGeneralResult")]
        public System.Data.DataSet PurchaseOrderSearch(int PurchaseOrderID, string Reference, int SiteID, int SupplierID, short OrderStatusTypeID, System.DateTime FromDate, System.DateTime ToDate, string ProductName, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderSearch", new object[] {
                        PurchaseOrderID,
                        Reference,
                        SiteID,
                        SupplierID,
                        OrderStatusTypeID,
                        FromDate,
                        ToDate,
                        ProductName,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderSearchAsync(int PurchaseOrderID, string Reference, int SiteID, int SupplierID, short OrderStatusTypeID, System.DateTime FromDate, System.DateTime ToDate, string ProductName, string strDealerCode) {
            this.PurchaseOrderSearchAsync(PurchaseOrderID, Reference, SiteID, SupplierID, OrderStatusTypeID, FromDate, ToDate, ProductName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderSearchAsync(int PurchaseOrderID, string Reference, int SiteID, int SupplierID, short OrderStatusTypeID, System.DateTime FromDate, System.DateTime ToDate, string ProductName, string strDealerCode, object userState) {
            if ((this.PurchaseOrderSearchOperationCompleted == null)) {
                this.PurchaseOrderSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderSearchOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderSearch", new object[] {
                        PurchaseOrderID,
                        Reference,
                        SiteID,
                        SupplierID,
                        OrderStatusTypeID,
                        FromDate,
                        ToDate,
                        ProductName,
                        strDealerCode}, this.PurchaseOrderSearchOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderSearchOperationCompleted(object arg) {
            if ((this.PurchaseOrderSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderSearchCompleted(this, new PurchaseOrderSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
