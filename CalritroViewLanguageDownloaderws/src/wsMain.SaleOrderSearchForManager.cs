namespace Calritro.View.Common.ws {
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback ReturnRejectItemsForManagerOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForManagerByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForManagerWithTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForManagerByteWithTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForManagerImprovedOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForManagerImprovedByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SingleInvoiceSaleOrderSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchByteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchByteRetailOperationCompleted;
        
        #if false // repeated: built from wsMain.SaleOrderSearchEvents.cs
        /// <remarks/>
        public event SaleOrderSearchForManagerCompletedEventHandler SaleOrderSearchForManagerCompleted;
        
        /// <remarks/>
        public event ReturnRejectItemsForManagerCompletedEventHandler ReturnRejectItemsForManagerCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForManagerByteCompletedEventHandler SaleOrderSearchForManagerByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForManagerWithTypeCompletedEventHandler SaleOrderSearchForManagerWithTypeCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForManagerByteWithTypeCompletedEventHandler SaleOrderSearchForManagerByteWithTypeCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForManagerImprovedCompletedEventHandler SaleOrderSearchForManagerImprovedCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForManagerImprovedByteCompletedEventHandler SaleOrderSearchForManagerImprovedByteCompleted;
        
        /// <remarks/>
        public event SingleInvoiceSaleOrderSearchCompletedEventHandler SingleInvoiceSaleOrderSearchCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByteCompletedEventHandler SaleOrderSearchByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByteRetailCompletedEventHandler SaleOrderSearchByteRetailCompleted;
        #endif

        /// <remarks/>
        public void SaleOrderSearchForManagerAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, string DealerCode, object userState) {
            if ((this.SaleOrderSearchForManagerOperationCompleted == null)) {
                this.SaleOrderSearchForManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForManagerOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForManager", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        DealerCode}, this.SaleOrderSearchForManagerOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForManagerOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForManagerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForManagerCompletedEvent(this, new SaleOrderSearchForManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnRejectItemsForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ReturnRejectItemsForManager(int ChannelID, int EmployeeID, string DealerCode) {
            object[] results = this.Invoke("ReturnRejectItemsForManager", new object[] {
                        ChannelID,
                        EmployeeID,
                        DealerCode});
            return ((byte[])(results[0]));
        }

        /// <remarks/>
        public void ReturnRejectItemsForManagerAsync(int ChannelID, int EmployeeID, string DealerCode) {
            this.ReturnRejectItemsForManagerAsync(ChannelID, EmployeeID, DealerCode, null);
        }

        /// <remarks/>
        public void ReturnRejectItemsForManagerAsync(int ChannelID, int EmployeeID, string DealerCode, object userState) {
            if ((this.ReturnRejectItemsForManagerOperationCompleted == null)) {
                this.ReturnRejectItemsForManagerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnRejectItemsForManagerOperationCompleted);
            }
            this.InvokeAsync("ReturnRejectItemsForManager", new object[] {
                        ChannelID,
                        EmployeeID,
                        DealerCode}, this.ReturnRejectItemsForManagerOperationCompleted, userState);
        }
        
        private void OnReturnRejectItemsForManagerOperationCompleted(object arg) {
            if ((this.ReturnRejectItemsForManagerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReturnRejectItemsForManagerCompletedEvent(this, new ReturnRejectItemsForManagerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchForManagerByte(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, string DealerCode) {
            object[] results = this.Invoke("SaleOrderSearchForManagerByte", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        DealerCode});
            return ((byte[])(results[0]));
        }

        /// <remarks/>
        public void SaleOrderSearchForManagerByteAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, string DealerCode) {
            this.SaleOrderSearchForManagerByteAsync(iSiteID, iOrderStatusID, ChannelID, EmployeeID, DealerCode, null);
        }

        /// <remarks/>
        public void SaleOrderSearchForManagerByteAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, string DealerCode, object userState) {
            if ((this.SaleOrderSearchForManagerByteOperationCompleted == null)) {
                this.SaleOrderSearchForManagerByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForManagerByteOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForManagerByte", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        DealerCode}, this.SaleOrderSearchForManagerByteOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForManagerByteOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForManagerByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForManagerByteCompletedEvent(this, new SaleOrderSearchForManagerByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerWithType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForManagerWithType(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode) {
            object[] results = this.Invoke("SaleOrderSearchForManagerWithType", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerWithTypeAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode) {
            this.SaleOrderSearchForManagerWithTypeAsync(iSiteID, iOrderStatusID, ChannelID, EmployeeID, iSaleOrderTypeID, DealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerWithTypeAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, object userState) {
            if ((this.SaleOrderSearchForManagerWithTypeOperationCompleted == null)) {
                this.SaleOrderSearchForManagerWithTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForManagerWithTypeOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForManagerWithType", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode}, this.SaleOrderSearchForManagerWithTypeOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForManagerWithTypeOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForManagerWithTypeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForManagerWithTypeCompletedEvent(this, new SaleOrderSearchForManagerWithTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerByteWithType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchForManagerByteWithType(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode) {
            object[] results = this.Invoke("SaleOrderSearchForManagerByteWithType", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerByteWithTypeAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode) {
            this.SaleOrderSearchForManagerByteWithTypeAsync(iSiteID, iOrderStatusID, ChannelID, EmployeeID, iSaleOrderTypeID, DealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerByteWithTypeAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, object userState) {
            if ((this.SaleOrderSearchForManagerByteWithTypeOperationCompleted == null)) {
                this.SaleOrderSearchForManagerByteWithTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForManagerByteWithTypeOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForManagerByteWithType", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode}, this.SaleOrderSearchForManagerByteWithTypeOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForManagerByteWithTypeOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForManagerByteWithTypeCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForManagerByteWithTypeCompletedEvent(this, new SaleOrderSearchForManagerByteWithTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerImproved", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForManagerImproved(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, int iWithSaleOrderValue, string sProductCode) {
            object[] results = this.Invoke("SaleOrderSearchForManagerImproved", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode,
                        iWithSaleOrderValue,
                        sProductCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerImprovedAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, int iWithSaleOrderValue, string sProductCode) {
            this.SaleOrderSearchForManagerImprovedAsync(iSiteID, iOrderStatusID, ChannelID, EmployeeID, iSaleOrderTypeID, DealerCode, iWithSaleOrderValue, sProductCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerImprovedAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, int iWithSaleOrderValue, string sProductCode, object userState) {
            if ((this.SaleOrderSearchForManagerImprovedOperationCompleted == null)) {
                this.SaleOrderSearchForManagerImprovedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForManagerImprovedOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForManagerImproved", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode,
                        iWithSaleOrderValue,
                        sProductCode}, this.SaleOrderSearchForManagerImprovedOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForManagerImprovedOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForManagerImprovedCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForManagerImprovedCompletedEvent(this, new SaleOrderSearchForManagerImprovedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerImprovedByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchForManagerImprovedByte(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, int iWithSaleOrderValue, string sProductCode) {
            object[] results = this.Invoke("SaleOrderSearchForManagerImprovedByte", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode,
                        iWithSaleOrderValue,
                        sProductCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerImprovedByteAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, int iWithSaleOrderValue, string sProductCode) {
            this.SaleOrderSearchForManagerImprovedByteAsync(iSiteID, iOrderStatusID, ChannelID, EmployeeID, iSaleOrderTypeID, DealerCode, iWithSaleOrderValue, sProductCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForManagerImprovedByteAsync(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string DealerCode, int iWithSaleOrderValue, string sProductCode, object userState) {
            if ((this.SaleOrderSearchForManagerImprovedByteOperationCompleted == null)) {
                this.SaleOrderSearchForManagerImprovedByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForManagerImprovedByteOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForManagerImprovedByte", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        DealerCode,
                        iWithSaleOrderValue,
                        sProductCode}, this.SaleOrderSearchForManagerImprovedByteOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchForManagerImprovedByteOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForManagerImprovedByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForManagerImprovedByteCompletedEvent(this, new SaleOrderSearchForManagerImprovedByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SingleInvoiceSaleOrderSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SingleInvoiceSaleOrderSearch(int iSiteID, int ChannelID, int EmployeeID, string DealerCode, int iWithSaleOrderValue) {
            object[] results = this.Invoke("SingleInvoiceSaleOrderSearch", new object[] {
                        iSiteID,
                        ChannelID,
                        EmployeeID,
                        DealerCode,
                        iWithSaleOrderValue});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SingleInvoiceSaleOrderSearchAsync(int iSiteID, int ChannelID, int EmployeeID, string DealerCode, int iWithSaleOrderValue) {
            this.SingleInvoiceSaleOrderSearchAsync(iSiteID, ChannelID, EmployeeID, DealerCode, iWithSaleOrderValue, null);
        }
        
        /// <remarks/>
        public void SingleInvoiceSaleOrderSearchAsync(int iSiteID, int ChannelID, int EmployeeID, string DealerCode, int iWithSaleOrderValue, object userState) {
            if ((this.SingleInvoiceSaleOrderSearchOperationCompleted == null)) {
                this.SingleInvoiceSaleOrderSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSingleInvoiceSaleOrderSearchOperationCompleted);
            }
            this.InvokeAsync("SingleInvoiceSaleOrderSearch", new object[] {
                        iSiteID,
                        ChannelID,
                        EmployeeID,
                        DealerCode,
                        iWithSaleOrderValue}, this.SingleInvoiceSaleOrderSearchOperationCompleted, userState);
        }
        
        private void OnSingleInvoiceSaleOrderSearchOperationCompleted(object arg) {
            if ((this.SingleInvoiceSaleOrderSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SingleInvoiceSaleOrderSearchCompletedEvent(this, new SingleInvoiceSaleOrderSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchByte(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSearchByte", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, string strDealerCode) {
            this.SaleOrderSearchByteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, string strDealerCode, object userState) {
            if ((this.SaleOrderSearchByteOperationCompleted == null)) {
                this.SaleOrderSearchByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchByteOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchByte", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        strDealerCode}, this.SaleOrderSearchByteOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchByteOperationCompleted(object arg) {
            if ((this.SaleOrderSearchByteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchByteCompletedEvent(this, new SaleOrderSearchByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchByteRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchByteRetail(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderSearchByteRetail", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        iChannelID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchByteRetailAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, string strDealerCode) {
            this.SaleOrderSearchByteRetailAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, iChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchByteRetailAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, string strDealerCode, object userState) {
            if ((this.SaleOrderSearchByteRetailOperationCompleted == null)) {
                this.SaleOrderSearchByteRetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchByteRetailOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchByteRetail", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        iChannelID,
                        strDealerCode}, this.SaleOrderSearchByteRetailOperationCompleted, userState);
        }
        
        private void OnSaleOrderSearchByteRetailOperationCompleted(object arg) {
            if ((this.SaleOrderSearchByteRetailCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchByteRetailCompletedEvent(this, new SaleOrderSearchByteRetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnSaleOrderSearchByteRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ReturnSaleOrderSearchByteRetail(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, bool bOnlyReturnable, bool bReturnsOnly, bool bAllTypes, string strDealerCode) {
            object[] results = this.Invoke("ReturnSaleOrderSearchByteRetail", new object[] {
                        sSaleOrderRef,
                        sInvoiceRef,
                        iSiteID,
                        iOrderStatusID,
                        dtStartDate,
                        dtEndDate,
                        sProductCode,
                        sPostCode,
                        sCustomerName,
                        iEmployeeID,
                        Mobile,
                        iChannelID,
                        bOnlyReturnable,
                        bReturnsOnly,
                        bAllTypes,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void ReturnSaleOrderSearchByteRetailAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, bool bOnlyReturnable, bool bReturnsOnly, bool bAllTypes, string strDealerCode) {
            this.ReturnSaleOrderSearchByteRetailAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, iChannelID, bOnlyReturnable, bReturnsOnly, bAllTypes, strDealerCode, null);
        }
    }
}
