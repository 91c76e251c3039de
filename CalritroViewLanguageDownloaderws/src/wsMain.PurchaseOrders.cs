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
        
        private System.Threading.SendOrPostCallback PurchaseOrderSearch1OperationCompleted;

        private System.Threading.SendOrPostCallback PurchaseOrderBatchSearchOperationCompleted;

        private System.Threading.SendOrPostCallback PurchaseOrderBatchDetailsSearchOperationCompleted;

        private System.Threading.SendOrPostCallback PurchaseOrderAdvancedSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderSelectOperationCompleted;

        private System.Threading.SendOrPostCallback EmployeeListWithoutSoapHeaderOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderLoadOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderCancelOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback PurchaseOrderInternalNoteUpdateOperationCompleted;

        private System.Threading.SendOrPostCallback PurchaseOrderDetailProductSearchOperationCompleted;
        
        #if false // repeated: built from wsMain.PurchaseOrderEvents.cs
        /// <remarks/>
        public event PurchaseOrderSearch1CompletedEventHandler PurchaseOrderSearch1Completed;
        
        /// <remarks/>
        public event PurchaseOrderBatchSearchCompletedEventHandler PurchaseOrderBatchSearchCompleted;
        
        /// <remarks/>
        public event PurchaseOrderBatchDetailsSearchCompletedEventHandler PurchaseOrderBatchDetailsSearchCompleted;
        
        /// <remarks/>
        public event PurchaseOrderAdvancedSearchCompletedEventHandler PurchaseOrderAdvancedSearchCompleted;
        
        /// <remarks/>
        public event PurchaseOrderSelectCompletedEventHandler PurchaseOrderSelectCompleted;
        
        /// <remarks/>
        public event EmployeeListWithoutSoapHeaderCompletedEventHandler EmployeeListWithoutSoapHeaderCompleted;
        
        /// <remarks/>
        public event PurchaseOrderLoadCompletedEventHandler PurchaseOrderLoadCompleted;
        
        /// <remarks/>
        public event PurchaseOrderCancelCompletedEventHandler PurchaseOrderCancelCompleted;
        
        /// <remarks/>
        public event PurchaseOrderUpdateCompletedEventHandler PurchaseOrderUpdateCompleted;
        
        /// <remarks/>
        public event PurchaseOrderInternalNoteUpdateCompletedEventHandler PurchaseOrderInternalNoteUpdateCompleted;
        
        /// <remarks/>
        public event PurchaseOrderDetailProductSearchCompletedEventHandler PurchaseOrderDetailProductSearchCompleted;
        #endif
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/POSearchWithPOBatchRef", RequestElementName="POSearchWithPOBatchRef", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="POSearchWithPOBatchRefResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [WebMethodAttribute(MessageName="PurchaseOrderSearch1")]
        [return: System.Xml.Serialization.XmlElementAttribute("POSearchWithPOBatchRefResult")]
        public System.Data.DataSet PurchaseOrderSearch(int PurchaseOrderID, string Reference, int SiteID, int SupplierID, short OrderStatusTypeID, System.DateTime FromDate, System.DateTime ToDate, string ProductName, string strDealerCode, string PurchaseOrderBatchRef) {
            object[] results = this.Invoke("PurchaseOrderSearch1", new object[] {
                        PurchaseOrderID,
                        Reference,
                        SiteID,
                        SupplierID,
                        OrderStatusTypeID,
                        FromDate,
                        ToDate,
                        ProductName,
                        strDealerCode,
                        PurchaseOrderBatchRef});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderSearch1Async(int PurchaseOrderID, string Reference, int SiteID, int SupplierID, short OrderStatusTypeID, System.DateTime FromDate, System.DateTime ToDate, string ProductName, string strDealerCode, string PurchaseOrderBatchRef) {
            this.PurchaseOrderSearch1Async(PurchaseOrderID, Reference, SiteID, SupplierID, OrderStatusTypeID, FromDate, ToDate, ProductName, strDealerCode, PurchaseOrderBatchRef, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderSearch1Async(int PurchaseOrderID, string Reference, int SiteID, int SupplierID, short OrderStatusTypeID, System.DateTime FromDate, System.DateTime ToDate, string ProductName, string strDealerCode, string PurchaseOrderBatchRef, object userState) {
            if ((this.PurchaseOrderSearch1OperationCompleted == null)) {
                this.PurchaseOrderSearch1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderSearch1OperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderSearch1", new object[] {
                        PurchaseOrderID,
                        Reference,
                        SiteID,
                        SupplierID,
                        OrderStatusTypeID,
                        FromDate,
                        ToDate,
                        ProductName,
                        strDealerCode,
                        PurchaseOrderBatchRef}, this.PurchaseOrderSearch1OperationCompleted, userState);
        }
        
        private void OnPurchaseOrderSearch1OperationCompleted(object arg) {
            if ((this.PurchaseOrderSearch1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderSearch1Completed(this, new PurchaseOrderSearch1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderBatchSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderBatchSearch(int SupplierID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode)
        {
            object[] results = this.Invoke("PurchaseOrderBatchSearch", new object[] {
                        SupplierID,
                        FromDate,
                        ToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderBatchSearchAsync(int SupplierID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode) {
            this.PurchaseOrderBatchSearchAsync(SupplierID, FromDate, ToDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderBatchSearchAsync(int SupplierID, System.DateTime FromDate, System.DateTime ToDate, string strDealerCode, object userState) {
            if ((this.PurchaseOrderBatchSearchOperationCompleted == null)) {
                this.PurchaseOrderBatchSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderBatchSearchOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderBatchSearch", new object[] {
                        SupplierID,
                        FromDate,
                        ToDate,
                        strDealerCode}, this.PurchaseOrderBatchSearchOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderBatchSearchOperationCompleted(object arg) {
            if ((this.PurchaseOrderBatchSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderBatchSearchCompleted(this, new PurchaseOrderBatchSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderBatchDetailsSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderBatchDetailsSearch(int SupplierID, string PurchaseOrderBatchRef, string strDealerCode)
        {
            object[] results = this.Invoke("PurchaseOrderBatchDetailsSearch", new object[] {
                        SupplierID,
                        PurchaseOrderBatchRef,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderBatchDetailsSearchAsync(int SupplierID, string PurchaseOrderBatchRef, string strDealerCode) {
            this.PurchaseOrderBatchDetailsSearchAsync(SupplierID, PurchaseOrderBatchRef, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderBatchDetailsSearchAsync(int SupplierID, string PurchaseOrderBatchRef, string strDealerCode, object userState) {
            if ((this.PurchaseOrderBatchDetailsSearchOperationCompleted == null)) {
                this.PurchaseOrderBatchDetailsSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderBatchDetailsSearchOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderBatchDetailsSearch", new object[] {
                        SupplierID,
                        PurchaseOrderBatchRef,
                        strDealerCode}, this.PurchaseOrderBatchDetailsSearchOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderBatchDetailsSearchOperationCompleted(object arg) {
            if ((this.PurchaseOrderBatchDetailsSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderBatchDetailsSearchCompleted(this, new PurchaseOrderBatchDetailsSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderAdvancedSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderAdvancedSearch(int PurchaseOrderID, int SiteID, int SupplierID, int PurchaseOrderGlobalID, string Product, int OrderStatusID, System.DateTime Fromdate, System.DateTime ToDate, string strDealerCode)
        {
            object[] results = this.Invoke("PurchaseOrderAdvancedSearch", new object[] {
                        PurchaseOrderID,
                        SiteID,
                        SupplierID,
                        PurchaseOrderGlobalID,
                        Product,
                        OrderStatusID,
                        Fromdate,
                        ToDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderAdvancedSearchAsync(int PurchaseOrderID, int SiteID, int SupplierID, int PurchaseOrderGlobalID, string Product, int OrderStatusID, System.DateTime Fromdate, System.DateTime ToDate, string strDealerCode) {
            this.PurchaseOrderAdvancedSearchAsync(PurchaseOrderID, SiteID, SupplierID, PurchaseOrderGlobalID, Product, OrderStatusID, Fromdate, ToDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderAdvancedSearchAsync(int PurchaseOrderID, int SiteID, int SupplierID, int PurchaseOrderGlobalID, string Product, int OrderStatusID, System.DateTime Fromdate, System.DateTime ToDate, string strDealerCode, object userState) {
            if ((this.PurchaseOrderAdvancedSearchOperationCompleted == null)) {
                this.PurchaseOrderAdvancedSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderAdvancedSearchOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderAdvancedSearch", new object[] {
                        PurchaseOrderID,
                        SiteID,
                        SupplierID,
                        PurchaseOrderGlobalID,
                        Product,
                        OrderStatusID,
                        Fromdate,
                        ToDate,
                        strDealerCode}, this.PurchaseOrderAdvancedSearchOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderAdvancedSearchOperationCompleted(object arg) {
            if ((this.PurchaseOrderAdvancedSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderAdvancedSearchCompleted(this, new PurchaseOrderAdvancedSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderSelect(int PurchaseOrderID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderSelect", new object[] {
                        PurchaseOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderSelectAsync(int PurchaseOrderID, string strDealerCode) {
            this.PurchaseOrderSelectAsync(PurchaseOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderSelectAsync(int PurchaseOrderID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderSelectOperationCompleted == null)) {
                this.PurchaseOrderSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderSelectOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderSelect", new object[] {
                        PurchaseOrderID,
                        strDealerCode}, this.PurchaseOrderSelectOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderSelectOperationCompleted(object arg) {
            if ((this.PurchaseOrderSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderSelectCompleted(this, new PurchaseOrderSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeListWithoutSoapHeader", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeListWithoutSoapHeader(string strDealerCode) {
            object[] results = this.Invoke("EmployeeListWithoutSoapHeader", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void EmployeeListWithoutSoapHeaderAsync(string strDealerCode) {
            this.EmployeeListWithoutSoapHeaderAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void EmployeeListWithoutSoapHeaderAsync(string strDealerCode, object userState) {
            if ((this.EmployeeListWithoutSoapHeaderOperationCompleted == null)) {
                this.EmployeeListWithoutSoapHeaderOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEmployeeListWithoutSoapHeaderOperationCompleted);
            }
            this.InvokeAsync("EmployeeListWithoutSoapHeader", new object[] {
                        strDealerCode}, this.EmployeeListWithoutSoapHeaderOperationCompleted, userState);
        }
        
        private void OnEmployeeListWithoutSoapHeaderOperationCompleted(object arg) {
            if ((this.EmployeeListWithoutSoapHeaderCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EmployeeListWithoutSoapHeaderCompleted(this, new EmployeeListWithoutSoapHeaderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public object[] PurchaseOrderLoad(int intPurchaseOrderID, int intCountryID, int intOrderStatusTypeID, int intObjectTypeID, int intAddressID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderLoad", new object[] {
                        intPurchaseOrderID,
                        intCountryID,
                        intOrderStatusTypeID,
                        intObjectTypeID,
                        intAddressID,
                        strDealerCode});
            return ((object[])(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderLoadAsync(int intPurchaseOrderID, int intCountryID, int intOrderStatusTypeID, int intObjectTypeID, int intAddressID, string strDealerCode) {
            this.PurchaseOrderLoadAsync(intPurchaseOrderID, intCountryID, intOrderStatusTypeID, intObjectTypeID, intAddressID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderLoadAsync(int intPurchaseOrderID, int intCountryID, int intOrderStatusTypeID, int intObjectTypeID, int intAddressID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderLoadOperationCompleted == null)) {
                this.PurchaseOrderLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderLoadOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderLoad", new object[] {
                        intPurchaseOrderID,
                        intCountryID,
                        intOrderStatusTypeID,
                        intObjectTypeID,
                        intAddressID,
                        strDealerCode}, this.PurchaseOrderLoadOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderLoadOperationCompleted(object arg) {
            if ((this.PurchaseOrderLoadCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderLoadCompleted(this, new PurchaseOrderLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderCancel", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderCancel(int PurchaseOrderID, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderCancel", new object[] {
                        PurchaseOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderCancelAsync(int PurchaseOrderID, string strDealerCode) {
            this.PurchaseOrderCancelAsync(PurchaseOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderCancelAsync(int PurchaseOrderID, string strDealerCode, object userState) {
            if ((this.PurchaseOrderCancelOperationCompleted == null)) {
                this.PurchaseOrderCancelOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderCancelOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderCancel", new object[] {
                        PurchaseOrderID,
                        strDealerCode}, this.PurchaseOrderCancelOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderCancelOperationCompleted(object arg) {
            if ((this.PurchaseOrderCancelCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderCancelCompleted(this, new PurchaseOrderCancelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.PurchaseOrderUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.PurchaseOrderUpdateOperationCompleted == null)) {
                this.PurchaseOrderUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderUpdateOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.PurchaseOrderUpdateOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderUpdateOperationCompleted(object arg) {
            if ((this.PurchaseOrderUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderUpdateCompleted(this, new PurchaseOrderUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderInternalNoteUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderInternalNoteUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderInternalNoteUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderInternalNoteUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.PurchaseOrderInternalNoteUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderInternalNoteUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.PurchaseOrderInternalNoteUpdateOperationCompleted == null)) {
                this.PurchaseOrderInternalNoteUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderInternalNoteUpdateOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderInternalNoteUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.PurchaseOrderInternalNoteUpdateOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderInternalNoteUpdateOperationCompleted(object arg) {
            if ((this.PurchaseOrderInternalNoteUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderInternalNoteUpdateCompleted(this, new PurchaseOrderInternalNoteUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderDetailProductSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderDetailProductSearch(int PurchaseOrderID, int IssueSiteID, int InvoiceSiteID, int DeliverySiteID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string ChannelIDs, int ProductDepartmentID, string SupplierProductCode, int SearchType, string strDealerCode) {
            object[] results = this.Invoke("PurchaseOrderDetailProductSearch", new object[] {
                        PurchaseOrderID,
                        IssueSiteID,
                        InvoiceSiteID,
                        DeliverySiteID,
                        SupplierID,
                        Name,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        ChannelIDs,
                        ProductDepartmentID,
                        SupplierProductCode,
                        SearchType,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderDetailProductSearchAsync(int PurchaseOrderID, int IssueSiteID, int InvoiceSiteID, int DeliverySiteID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string ChannelIDs, int ProductDepartmentID, string SupplierProductCode, int SearchType, string strDealerCode) {
            this.PurchaseOrderDetailProductSearchAsync(PurchaseOrderID, IssueSiteID, InvoiceSiteID, DeliverySiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, ChannelIDs, ProductDepartmentID, SupplierProductCode, SearchType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PurchaseOrderDetailProductSearchAsync(int PurchaseOrderID, int IssueSiteID, int InvoiceSiteID, int DeliverySiteID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string ChannelIDs, int ProductDepartmentID, string SupplierProductCode, int SearchType, string strDealerCode, object userState) {
            if ((this.PurchaseOrderDetailProductSearchOperationCompleted == null)) {
                this.PurchaseOrderDetailProductSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPurchaseOrderDetailProductSearchOperationCompleted);
            }
            this.InvokeAsync("PurchaseOrderDetailProductSearch", new object[] {
                        PurchaseOrderID,
                        IssueSiteID,
                        InvoiceSiteID,
                        DeliverySiteID,
                        SupplierID,
                        Name,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        ChannelIDs,
                        ProductDepartmentID,
                        SupplierProductCode,
                        SearchType,
                        strDealerCode}, this.PurchaseOrderDetailProductSearchOperationCompleted, userState);
        }
        
        private void OnPurchaseOrderDetailProductSearchOperationCompleted(object arg) {
            if ((this.PurchaseOrderDetailProductSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PurchaseOrderDetailProductSearchCompleted(this, new PurchaseOrderDetailProductSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderDetailProductSearchByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PurchaseOrderDetailProductSearchByte(int PurchaseOrderID, int IssueSiteID, int InvoiceSiteID, int DeliverySiteID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string ChannelIDs, int ProductDepartmentID, string SupplierProductCode, int SearchType, string strDealerCode)
        {
            object[] results = this.Invoke("PurchaseOrderDetailProductSearchByte", new object[] {
                        PurchaseOrderID,
                        IssueSiteID,
                        InvoiceSiteID,
                        DeliverySiteID,
                        SupplierID,
                        Name,
                        ProductCode,
                        BarCode,
                        ProductCategoryID,
                        ChannelIDs,
                        ProductDepartmentID,
                        SupplierProductCode,
                        SearchType,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void PurchaseOrderDetailProductSearchByteAsync(int PurchaseOrderID, int IssueSiteID, int InvoiceSiteID, int DeliverySiteID, int SupplierID, string Name, string ProductCode, string BarCode, int ProductCategoryID, string ChannelIDs, int ProductDepartmentID, string SupplierProductCode, int SearchType, string strDealerCode) {
            this.PurchaseOrderDetailProductSearchByteAsync(PurchaseOrderID, IssueSiteID, InvoiceSiteID, DeliverySiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, ChannelIDs, ProductDepartmentID, SupplierProductCode, SearchType, strDealerCode, null);
        }
    }
}
