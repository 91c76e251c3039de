#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback CheckIsRemovableForDeallocationOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetGRNReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetStockWriteOffReportDetailsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetGRNSupplierInvoiceOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchlistForGRNOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchProductListforGRNOperationCompleted;
        
        private System.Threading.SendOrPostCallback InternalGRNSaveOperationCompleted;
        
        private System.Threading.SendOrPostCallback DespatchReceivedproductListOperationCompleted;
        
        private System.Threading.SendOrPostCallback OutstandingDeliveriesSearchOperationCompleted;
        
        private System.Threading.SendOrPostCallback GRNOutstandingCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemListForIDListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PickTrackableItemOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableItemListForGRNOperationCompleted;
        
        private System.Threading.SendOrPostCallback TrackableNumberListOperationCompleted;
        
        /// <remarks/>
        public event CheckIsRemovableForDeallocationCompletedEventHandler CheckIsRemovableForDeallocationCompleted;
        
        /// <remarks/>
        public event GetGRNReportCompletedEventHandler GetGRNReportCompleted;
        
        /// <remarks/>
        public event GetStockWriteOffReportDetailsCompletedEventHandler GetStockWriteOffReportDetailsCompleted;
        
        /// <remarks/>
        public event GetGRNSupplierInvoiceCompletedEventHandler GetGRNSupplierInvoiceCompleted;
        
        /// <remarks/>
        public event DespatchlistForGRNCompletedEventHandler DespatchlistForGRNCompleted;
        
        #if false // repeated: built from wsMain.TrackableNumberEvents.cs
        /// <remarks/>
        public event DespatchProductListforGRNCompletedEventHandler DespatchProductListforGRNCompleted;
        
        /// <remarks/>
        public event InternalGRNSaveCompletedEventHandler InternalGRNSaveCompleted;
        
        /// <remarks/>
        public event DespatchReceivedproductListCompletedEventHandler DespatchReceivedproductListCompleted;
        
        /// <remarks/>
        public event OutstandingDeliveriesSearchCompletedEventHandler OutstandingDeliveriesSearchCompleted;
        
        /// <remarks/>
        public event GRNOutstandingCheckCompletedEventHandler GRNOutstandingCheckCompleted;
        
        /// <remarks/>
        public event TrackableItemListForIDListCompletedEventHandler TrackableItemListForIDListCompleted;
        
        /// <remarks/>
        public event PickTrackableItemCompletedEventHandler PickTrackableItemCompleted;
        
        /// <remarks/>
        public event TrackableItemListForGRNCompletedEventHandler TrackableItemListForGRNCompleted;
        
        /// <remarks/>
        public event TrackableNumberListCompletedEventHandler TrackableNumberListCompleted;
        #endif

        /// <remarks/>
        public void CheckIsRemovableForDeallocationAsync(int iProductID, int iRemovedQty, int iSiteID, string strDealerCode) {
            this.CheckIsRemovableForDeallocationAsync(iProductID, iRemovedQty, iSiteID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CheckIsRemovableForDeallocationAsync(int iProductID, int iRemovedQty, int iSiteID, string strDealerCode, object userState) {
            if ((this.CheckIsRemovableForDeallocationOperationCompleted == null)) {
                this.CheckIsRemovableForDeallocationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCheckIsRemovableForDeallocationOperationCompleted);
            }
            this.InvokeAsync("CheckIsRemovableForDeallocation", new object[] {
                        iProductID,
                        iRemovedQty,
                        iSiteID,
                        strDealerCode}, this.CheckIsRemovableForDeallocationOperationCompleted, userState);
        }
        
        private void OnCheckIsRemovableForDeallocationOperationCompleted(object arg) {
            if ((this.CheckIsRemovableForDeallocationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CheckIsRemovableForDeallocationCompleted(this, new CheckIsRemovableForDeallocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetGRNReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetGRNReport(int istatus, int iSupplier, System.DateTime dstartDate, System.DateTime dEndDate, string strDealerCode) {
            object[] results = this.Invoke("GetGRNReport", new object[] {
                        istatus,
                        iSupplier,
                        dstartDate,
                        dEndDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetGRNReportAsync(int istatus, int iSupplier, System.DateTime dstartDate, System.DateTime dEndDate, string strDealerCode) {
            this.GetGRNReportAsync(istatus, iSupplier, dstartDate, dEndDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetGRNReportAsync(int istatus, int iSupplier, System.DateTime dstartDate, System.DateTime dEndDate, string strDealerCode, object userState) {
            if ((this.GetGRNReportOperationCompleted == null)) {
                this.GetGRNReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetGRNReportOperationCompleted);
            }
            this.InvokeAsync("GetGRNReport", new object[] {
                        istatus,
                        iSupplier,
                        dstartDate,
                        dEndDate,
                        strDealerCode}, this.GetGRNReportOperationCompleted, userState);
        }
        
        private void OnGetGRNReportOperationCompleted(object arg) {
            if ((this.GetGRNReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetGRNReportCompleted(this, new GetGRNReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetStockWriteOffReportDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetStockWriteOffReportDetails(int iSiteID, string strProductName, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode) {
            object[] results = this.Invoke("GetStockWriteOffReportDetails", new object[] {
                        iSiteID,
                        strProductName,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetStockWriteOffReportDetailsAsync(int iSiteID, string strProductName, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode) {
            this.GetStockWriteOffReportDetailsAsync(iSiteID, strProductName, dtStartDate, dtEndDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetStockWriteOffReportDetailsAsync(int iSiteID, string strProductName, System.DateTime dtStartDate, System.DateTime dtEndDate, string strDealerCode, object userState) {
            if ((this.GetStockWriteOffReportDetailsOperationCompleted == null)) {
                this.GetStockWriteOffReportDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetStockWriteOffReportDetailsOperationCompleted);
            }
            this.InvokeAsync("GetStockWriteOffReportDetails", new object[] {
                        iSiteID,
                        strProductName,
                        dtStartDate,
                        dtEndDate,
                        strDealerCode}, this.GetStockWriteOffReportDetailsOperationCompleted, userState);
        }
        
        private void OnGetStockWriteOffReportDetailsOperationCompleted(object arg) {
            if ((this.GetStockWriteOffReportDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetStockWriteOffReportDetailsCompleted(this, new GetStockWriteOffReportDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetGRNSupplierInvoice", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetGRNSupplierInvoice(int iSupplier, System.DateTime dstartDate, System.DateTime dEndDate, string strDealerCode) {
            object[] results = this.Invoke("GetGRNSupplierInvoice", new object[] {
                        iSupplier,
                        dstartDate,
                        dEndDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GetGRNSupplierInvoiceAsync(int iSupplier, System.DateTime dstartDate, System.DateTime dEndDate, string strDealerCode) {
            this.GetGRNSupplierInvoiceAsync(iSupplier, dstartDate, dEndDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GetGRNSupplierInvoiceAsync(int iSupplier, System.DateTime dstartDate, System.DateTime dEndDate, string strDealerCode, object userState) {
            if ((this.GetGRNSupplierInvoiceOperationCompleted == null)) {
                this.GetGRNSupplierInvoiceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetGRNSupplierInvoiceOperationCompleted);
            }
            this.InvokeAsync("GetGRNSupplierInvoice", new object[] {
                        iSupplier,
                        dstartDate,
                        dEndDate,
                        strDealerCode}, this.GetGRNSupplierInvoiceOperationCompleted, userState);
        }
        
        private void OnGetGRNSupplierInvoiceOperationCompleted(object arg) {
            if ((this.GetGRNSupplierInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetGRNSupplierInvoiceCompleted(this, new GetGRNSupplierInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchlistForGRN", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchlistForGRN(int iDespatchID, string strDealerCode) {
            object[] results = this.Invoke("DespatchlistForGRN", new object[] {
                        iDespatchID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchlistForGRNAsync(int iDespatchID, string strDealerCode) {
            this.DespatchlistForGRNAsync(iDespatchID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchlistForGRNAsync(int iDespatchID, string strDealerCode, object userState) {
            if ((this.DespatchlistForGRNOperationCompleted == null)) {
                this.DespatchlistForGRNOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchlistForGRNOperationCompleted);
            }
            this.InvokeAsync("DespatchlistForGRN", new object[] {
                        iDespatchID,
                        strDealerCode}, this.DespatchlistForGRNOperationCompleted, userState);
        }
        
        private void OnDespatchlistForGRNOperationCompleted(object arg) {
            if ((this.DespatchlistForGRNCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchlistForGRNCompleted(this, new DespatchlistForGRNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchProductListforGRN", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchProductListforGRN(int iDespathID, int iGRNID, string strDealerCode) {
            object[] results = this.Invoke("DespatchProductListforGRN", new object[] {
                        iDespathID,
                        iGRNID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchProductListforGRNAsync(int iDespathID, int iGRNID, string strDealerCode) {
            this.DespatchProductListforGRNAsync(iDespathID, iGRNID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchProductListforGRNAsync(int iDespathID, int iGRNID, string strDealerCode, object userState) {
            if ((this.DespatchProductListforGRNOperationCompleted == null)) {
                this.DespatchProductListforGRNOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchProductListforGRNOperationCompleted);
            }
            this.InvokeAsync("DespatchProductListforGRN", new object[] {
                        iDespathID,
                        iGRNID,
                        strDealerCode}, this.DespatchProductListforGRNOperationCompleted, userState);
        }
        
        private void OnDespatchProductListforGRNOperationCompleted(object arg) {
            if ((this.DespatchProductListforGRNCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchProductListforGRNCompletedEvent(this, new DespatchProductListforGRNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InternalGRNSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InternalGRNSave(System.Data.DataSet dsChanges, System.Data.DataSet dsReceivedGoods, string strDealerCode) {
            object[] results = this.Invoke("InternalGRNSave", new object[] {
                        dsChanges,
                        dsReceivedGoods,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InternalGRNSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsReceivedGoods, string strDealerCode) {
            this.InternalGRNSaveAsync(dsChanges, dsReceivedGoods, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InternalGRNSaveAsync(System.Data.DataSet dsChanges, System.Data.DataSet dsReceivedGoods, string strDealerCode, object userState) {
            if ((this.InternalGRNSaveOperationCompleted == null)) {
                this.InternalGRNSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInternalGRNSaveOperationCompleted);
            }
            this.InvokeAsync("InternalGRNSave", new object[] {
                        dsChanges,
                        dsReceivedGoods,
                        strDealerCode}, this.InternalGRNSaveOperationCompleted, userState);
        }
        
        private void OnInternalGRNSaveOperationCompleted(object arg) {
            if ((this.InternalGRNSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InternalGRNSaveCompletedEvent(this, new InternalGRNSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchReceivedproductList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchReceivedproductList(int iDespathID, int iGRNID, string strDealerCode) {
            object[] results = this.Invoke("DespatchReceivedproductList", new object[] {
                        iDespathID,
                        iGRNID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void DespatchReceivedproductListAsync(int iDespathID, int iGRNID, string strDealerCode) {
            this.DespatchReceivedproductListAsync(iDespathID, iGRNID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void DespatchReceivedproductListAsync(int iDespathID, int iGRNID, string strDealerCode, object userState) {
            if ((this.DespatchReceivedproductListOperationCompleted == null)) {
                this.DespatchReceivedproductListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchReceivedproductListOperationCompleted);
            }
            this.InvokeAsync("DespatchReceivedproductList", new object[] {
                        iDespathID,
                        iGRNID,
                        strDealerCode}, this.DespatchReceivedproductListOperationCompleted, userState);
        }
        
        private void OnDespatchReceivedproductListOperationCompleted(object arg) {
            if ((this.DespatchReceivedproductListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchReceivedproductListCompletedEvent(this, new DespatchReceivedproductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/OutstandingDeliveriesSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet OutstandingDeliveriesSearch(string TRackingNumber, string OrderReference, int OrderStatusID, int SupplierID, int Type, int SiteID, string strDealerCode, System.DateTime DateFrom, System.DateTime DateTo, string ProductCode, string ProductName) {
            object[] results = this.Invoke("OutstandingDeliveriesSearch", new object[] {
                        TRackingNumber,
                        OrderReference,
                        OrderStatusID,
                        SupplierID,
                        Type,
                        SiteID,
                        strDealerCode,
                        DateFrom,
                        DateTo,
                        ProductCode,
                        ProductName});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void OutstandingDeliveriesSearchAsync(string TRackingNumber, string OrderReference, int OrderStatusID, int SupplierID, int Type, int SiteID, string strDealerCode, System.DateTime DateFrom, System.DateTime DateTo, string ProductCode, string ProductName) {
            this.OutstandingDeliveriesSearchAsync(TRackingNumber, OrderReference, OrderStatusID, SupplierID, Type, SiteID, strDealerCode, DateFrom, DateTo, ProductCode, ProductName, null);
        }
        
        /// <remarks/>
        public void OutstandingDeliveriesSearchAsync(string TRackingNumber, string OrderReference, int OrderStatusID, int SupplierID, int Type, int SiteID, string strDealerCode, System.DateTime DateFrom, System.DateTime DateTo, string ProductCode, string ProductName, object userState) {
            if ((this.OutstandingDeliveriesSearchOperationCompleted == null)) {
                this.OutstandingDeliveriesSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnOutstandingDeliveriesSearchOperationCompleted);
            }
            this.InvokeAsync("OutstandingDeliveriesSearch", new object[] {
                        TRackingNumber,
                        OrderReference,
                        OrderStatusID,
                        SupplierID,
                        Type,
                        SiteID,
                        strDealerCode,
                        DateFrom,
                        DateTo,
                        ProductCode,
                        ProductName}, this.OutstandingDeliveriesSearchOperationCompleted, userState);
        }
        
        private void OnOutstandingDeliveriesSearchOperationCompleted(object arg) {
            if ((this.OutstandingDeliveriesSearchCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.OutstandingDeliveriesSearchCompletedEvent(this, new OutstandingDeliveriesSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GRNOutstandingCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GRNOutstandingCheck(int iPurchaseOrderID, int iDespatchID, int bExternal, string strDealerCode) {
            object[] results = this.Invoke("GRNOutstandingCheck", new object[] {
                        iPurchaseOrderID,
                        iDespatchID,
                        bExternal,
                        strDealerCode});
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void GRNOutstandingCheckAsync(int iPurchaseOrderID, int iDespatchID, int bExternal, string strDealerCode) {
            this.GRNOutstandingCheckAsync(iPurchaseOrderID, iDespatchID, bExternal, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GRNOutstandingCheckAsync(int iPurchaseOrderID, int iDespatchID, int bExternal, string strDealerCode, object userState) {
            if ((this.GRNOutstandingCheckOperationCompleted == null)) {
                this.GRNOutstandingCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGRNOutstandingCheckOperationCompleted);
            }
            this.InvokeAsync("GRNOutstandingCheck", new object[] {
                        iPurchaseOrderID,
                        iDespatchID,
                        bExternal,
                        strDealerCode}, this.GRNOutstandingCheckOperationCompleted, userState);
        }
        
        private void OnGRNOutstandingCheckOperationCompleted(object arg) {
            if ((this.GRNOutstandingCheckCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GRNOutstandingCheckCompletedEvent(this, new GRNOutstandingCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForIDList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForIDList(string TrackableItemIDList, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemListForIDList", new object[] {
                        TrackableItemIDList,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableItemListForIDListAsync(string TrackableItemIDList, string strDealerCode) {
            this.TrackableItemListForIDListAsync(TrackableItemIDList, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableItemListForIDListAsync(string TrackableItemIDList, string strDealerCode, object userState) {
            if ((this.TrackableItemListForIDListOperationCompleted == null)) {
                this.TrackableItemListForIDListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForIDListOperationCompleted);
            }
            this.InvokeAsync("TrackableItemListForIDList", new object[] {
                        TrackableItemIDList,
                        strDealerCode}, this.TrackableItemListForIDListOperationCompleted, userState);
        }
        
        private void OnTrackableItemListForIDListOperationCompleted(object arg) {
            if ((this.TrackableItemListForIDListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListForIDListCompletedEvent(this, new TrackableItemListForIDListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PickTrackableItem", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PickTrackableItem(int SiteID, int ProductID, int TrackableItemID, int ConnectionID, string strDealerCode) {
            object[] results = this.Invoke("PickTrackableItem", new object[] {
                        SiteID,
                        ProductID,
                        TrackableItemID,
                        ConnectionID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PickTrackableItemAsync(int SiteID, int ProductID, int TrackableItemID, int ConnectionID, string strDealerCode) {
            this.PickTrackableItemAsync(SiteID, ProductID, TrackableItemID, ConnectionID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PickTrackableItemAsync(int SiteID, int ProductID, int TrackableItemID, int ConnectionID, string strDealerCode, object userState) {
            if ((this.PickTrackableItemOperationCompleted == null)) {
                this.PickTrackableItemOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPickTrackableItemOperationCompleted);
            }
            this.InvokeAsync("PickTrackableItem", new object[] {
                        SiteID,
                        ProductID,
                        TrackableItemID,
                        ConnectionID,
                        strDealerCode}, this.PickTrackableItemOperationCompleted, userState);
        }
        
        private void OnPickTrackableItemOperationCompleted(object arg) {
            if ((this.PickTrackableItemCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PickTrackableItemCompletedEvent(this, new PickTrackableItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForGRN", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForGRN(int iGRNID, int iGRNDetailID, string strDealerCode) {
            object[] results = this.Invoke("TrackableItemListForGRN", new object[] {
                        iGRNID,
                        iGRNDetailID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableItemListForGRNAsync(int iGRNID, int iGRNDetailID, string strDealerCode) {
            this.TrackableItemListForGRNAsync(iGRNID, iGRNDetailID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableItemListForGRNAsync(int iGRNID, int iGRNDetailID, string strDealerCode, object userState) {
            if ((this.TrackableItemListForGRNOperationCompleted == null)) {
                this.TrackableItemListForGRNOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableItemListForGRNOperationCompleted);
            }
            this.InvokeAsync("TrackableItemListForGRN", new object[] {
                        iGRNID,
                        iGRNDetailID,
                        strDealerCode}, this.TrackableItemListForGRNOperationCompleted, userState);
        }
        
        private void OnTrackableItemListForGRNOperationCompleted(object arg) {
            if ((this.TrackableItemListForGRNCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableItemListForGRNCompletedEvent(this, new TrackableItemListForGRNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableNumberList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableNumberList(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, string strDealerCode) {
            object[] results = this.Invoke("TrackableNumberList", new object[] {
                        iSiteID,
                        iLocationID,
                        iProductID,
                        iItemStatusID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void TrackableNumberListAsync(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, string strDealerCode) {
            this.TrackableNumberListAsync(iSiteID, iLocationID, iProductID, iItemStatusID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void TrackableNumberListAsync(int iSiteID, int iLocationID, int iProductID, int iItemStatusID, string strDealerCode, object userState) {
            if ((this.TrackableNumberListOperationCompleted == null)) {
                this.TrackableNumberListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackableNumberListOperationCompleted);
            }
            this.InvokeAsync("TrackableNumberList", new object[] {
                        iSiteID,
                        iLocationID,
                        iProductID,
                        iItemStatusID,
                        strDealerCode}, this.TrackableNumberListOperationCompleted, userState);
        }
        
        private void OnTrackableNumberListOperationCompleted(object arg) {
            if ((this.TrackableNumberListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackableNumberListCompletedEvent(this, new TrackableNumberListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
