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
        
        private System.Threading.SendOrPostCallback ReceiveMakePaymentsOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAccountBalanceListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShowHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback ShowHistoryForContraOperationCompleted;

        private System.Threading.SendOrPostCallback PaymentReportListOperationCompleted;
        
        private System.Threading.SendOrPostCallback PaymentSaveWithCv2AvsCheckOperationCompleted;
        
        private System.Threading.SendOrPostCallback SearchVoucherOperationCompleted;
        
        private System.Threading.SendOrPostCallback GiftVoucherSummaryReportOperationCompleted;
        
        private System.Threading.SendOrPostCallback GiftVoucherDetailReportOperationCompleted;

        private System.Threading.SendOrPostCallback PaymentAllocationListOperationCompleted;
        
        private System.Threading.SendOrPostCallback InvoiceListOperationCompleted;
        
        private System.Threading.SendOrPostCallback MarkInvoiceCompletedSaleOrdersOperationCompleted;
        
        /// <remarks/>
        public event ReceiveMakePaymentsCompletedEventHandler ReceiveMakePaymentsCompleted;
        
        /// <remarks/>
        public event getAccountBalanceListCompletedEventHandler getAccountBalanceListCompleted;
        
        /// <remarks/>
        public event ShowHistoryCompletedEventHandler ShowHistoryCompleted;
        
        #if false // repeated: built from wsMain.InvoiceEvents.cs
        /// <remarks/>
        public event ShowHistoryForContraCompletedEventHandler ShowHistoryForContraCompleted;
        
        /// <remarks/>
        public event PaymentReportListCompletedEventHandler PaymentReportListCompleted;
        
        /// <remarks/>
        public event PaymentSaveWithCv2AvsCheckCompletedEventHandler PaymentSaveWithCv2AvsCheckCompleted;
        
        /// <remarks/>
        public event SearchVoucherCompletedEventHandler SearchVoucherCompleted;
        
        /// <remarks/>
        public event GiftVoucherSummaryReportCompletedEventHandler GiftVoucherSummaryReportCompleted;
        
        /// <remarks/>
        public event GiftVoucherDetailReportCompletedEventHandler GiftVoucherDetailReportCompleted;
        
        /// <remarks/>
        public event PaymentAllocationListCompletedEventHandler PaymentAllocationListCompleted;
        
        /// <remarks/>
        public event InvoiceListCompletedEventHandler InvoiceListCompleted;
        #endif
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReceiveMakePayments", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReceiveMakePayments(System.Data.DataSet dsPayments, System.Data.DataSet dsInvoice, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkstationID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode) {
            object[] results = this.Invoke("ReceiveMakePayments", new object[] {
                        dsPayments,
                        dsInvoice,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        ShiftID,
                        WorkstationID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        nDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ReceiveMakePaymentsAsync(System.Data.DataSet dsPayments, System.Data.DataSet dsInvoice, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkstationID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode) {
            this.ReceiveMakePaymentsAsync(dsPayments, dsInvoice, SiteID, EmployeeID, CustomerID, ShiftID, WorkstationID, FromDate, ToDate, bUnallocated, bPerchesL, bSalesL, nDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ReceiveMakePaymentsAsync(System.Data.DataSet dsPayments, System.Data.DataSet dsInvoice, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkstationID, System.DateTime FromDate, System.DateTime ToDate, bool bUnallocated, bool bPerchesL, bool bSalesL, System.DateTime nDate, string strDealerCode, object userState) {
            if ((this.ReceiveMakePaymentsOperationCompleted == null)) {
                this.ReceiveMakePaymentsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReceiveMakePaymentsOperationCompleted);
            }
            this.InvokeAsync("ReceiveMakePayments", new object[] {
                        dsPayments,
                        dsInvoice,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        ShiftID,
                        WorkstationID,
                        FromDate,
                        ToDate,
                        bUnallocated,
                        bPerchesL,
                        bSalesL,
                        nDate,
                        strDealerCode}, this.ReceiveMakePaymentsOperationCompleted, userState);
        }
        
        private void OnReceiveMakePaymentsOperationCompleted(object arg) {
            if ((this.ReceiveMakePaymentsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReceiveMakePaymentsCompleted(this, new ReceiveMakePaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/getAccountBalanceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet getAccountBalanceList(bool IsdealerOrCustomer, bool Isoutstanding, string CustName, System.DateTime FromDate, System.DateTime ToDate, string reference, string strDealerCode) {
            object[] results = this.Invoke("getAccountBalanceList", new object[] {
                        IsdealerOrCustomer,
                        Isoutstanding,
                        CustName,
                        FromDate,
                        ToDate,
                        reference,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void getAccountBalanceListAsync(bool IsdealerOrCustomer, bool Isoutstanding, string CustName, System.DateTime FromDate, System.DateTime ToDate, string reference, string strDealerCode) {
            this.getAccountBalanceListAsync(IsdealerOrCustomer, Isoutstanding, CustName, FromDate, ToDate, reference, strDealerCode, null);
        }
        
        /// <remarks/>
        public void getAccountBalanceListAsync(bool IsdealerOrCustomer, bool Isoutstanding, string CustName, System.DateTime FromDate, System.DateTime ToDate, string reference, string strDealerCode, object userState) {
            if ((this.getAccountBalanceListOperationCompleted == null)) {
                this.getAccountBalanceListOperationCompleted = new System.Threading.SendOrPostCallback(this.OngetAccountBalanceListOperationCompleted);
            }
            this.InvokeAsync("getAccountBalanceList", new object[] {
                        IsdealerOrCustomer,
                        Isoutstanding,
                        CustName,
                        FromDate,
                        ToDate,
                        reference,
                        strDealerCode}, this.getAccountBalanceListOperationCompleted, userState);
        }
        
        private void OngetAccountBalanceListOperationCompleted(object arg) {
            if ((this.getAccountBalanceListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAccountBalanceListCompleted(this, new getAccountBalanceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShowHistory", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ShowHistory(int ID, int Type, string strDealerCode) {
            object[] results = this.Invoke("ShowHistory", new object[] {
                        ID,
                        Type,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ShowHistoryAsync(int ID, int Type, string strDealerCode) {
            this.ShowHistoryAsync(ID, Type, strDealerCode, null);
        }
        
        /// <remarks/>
        public void ShowHistoryAsync(int ID, int Type, string strDealerCode, object userState) {
            if ((this.ShowHistoryOperationCompleted == null)) {
                this.ShowHistoryOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShowHistoryOperationCompleted);
            }
            this.InvokeAsync("ShowHistory", new object[] {
                        ID,
                        Type,
                        strDealerCode}, this.ShowHistoryOperationCompleted, userState);
        }
        
        private void OnShowHistoryOperationCompleted(object arg) {
            if ((this.ShowHistoryCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ShowHistoryCompleted(this, new ShowHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShowHistoryForContra", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ShowHistoryForContra(int ID, int Type, string strDealerCode, System.DateTime ContraDate, int CustomerID) {
            object[] results = this.Invoke("ShowHistoryForContra", new object[] {
                        ID,
                        Type,
                        strDealerCode,
                        ContraDate,
                        CustomerID});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ShowHistoryForContraAsync(int ID, int Type, string strDealerCode, System.DateTime ContraDate, int CustomerID) {
            this.ShowHistoryForContraAsync(ID, Type, strDealerCode, ContraDate, CustomerID, null);
        }
        
        /// <remarks/>
        public void ShowHistoryForContraAsync(int ID, int Type, string strDealerCode, System.DateTime ContraDate, int CustomerID, object userState) {
            if ((this.ShowHistoryForContraOperationCompleted == null)) {
                this.ShowHistoryForContraOperationCompleted = new System.Threading.SendOrPostCallback(this.OnShowHistoryForContraOperationCompleted);
            }
            this.InvokeAsync("ShowHistoryForContra", new object[] {
                        ID,
                        Type,
                        strDealerCode,
                        ContraDate,
                        CustomerID}, this.ShowHistoryForContraOperationCompleted, userState);
        }
        
        private void OnShowHistoryForContraOperationCompleted(object arg) {
            if ((this.ShowHistoryForContraCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ShowHistoryForContraCompletedEvent(this, new ShowHistoryForContraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentReportList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentReportList(int SiteID, System.DateTime DateFrom, System.DateTime DateTo, int PaymentMethodID, string CustomerName, string strDealerCode) {
            object[] results = this.Invoke("PaymentReportList", new object[] {
                        SiteID,
                        DateFrom,
                        DateTo,
                        PaymentMethodID,
                        CustomerName,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PaymentReportListAsync(int SiteID, System.DateTime DateFrom, System.DateTime DateTo, int PaymentMethodID, string CustomerName, string strDealerCode) {
            this.PaymentReportListAsync(SiteID, DateFrom, DateTo, PaymentMethodID, CustomerName, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PaymentReportListAsync(int SiteID, System.DateTime DateFrom, System.DateTime DateTo, int PaymentMethodID, string CustomerName, string strDealerCode, object userState) {
            if ((this.PaymentReportListOperationCompleted == null)) {
                this.PaymentReportListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentReportListOperationCompleted);
            }
            this.InvokeAsync("PaymentReportList", new object[] {
                        SiteID,
                        DateFrom,
                        DateTo,
                        PaymentMethodID,
                        CustomerName,
                        strDealerCode}, this.PaymentReportListOperationCompleted, userState);
        }
        
        private void OnPaymentReportListOperationCompleted(object arg) {
            if ((this.PaymentReportListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentReportListCompletedEvent(this, new PaymentReportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentSaveWithCv2AvsCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool PaymentSaveWithCv2AvsCheck(System.Data.DataSet mdsPayments, System.Data.DataSet mdsInvoice, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkStationID, System.DateTime FromDate, System.DateTime ToDate, bool boolUnallocated, bool boolPLedger, bool boolSLedger, System.DateTime Now, [System.Xml.Serialization.XmlArrayItemAttribute("DataSet")] System.Data.DataSet[] arrDsCv2Avs, string strDealerCode) {
            object[] results = this.Invoke("PaymentSaveWithCv2AvsCheck", new object[] {
                        mdsPayments,
                        mdsInvoice,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        ShiftID,
                        WorkStationID,
                        FromDate,
                        ToDate,
                        boolUnallocated,
                        boolPLedger,
                        boolSLedger,
                        Now,
                        arrDsCv2Avs,
                        strDealerCode});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void PaymentSaveWithCv2AvsCheckAsync(System.Data.DataSet mdsPayments, System.Data.DataSet mdsInvoice, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkStationID, System.DateTime FromDate, System.DateTime ToDate, bool boolUnallocated, bool boolPLedger, bool boolSLedger, System.DateTime Now, System.Data.DataSet[] arrDsCv2Avs, string strDealerCode) {
            this.PaymentSaveWithCv2AvsCheckAsync(mdsPayments, mdsInvoice, SiteID, EmployeeID, CustomerID, ShiftID, WorkStationID, FromDate, ToDate, boolUnallocated, boolPLedger, boolSLedger, Now, arrDsCv2Avs, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PaymentSaveWithCv2AvsCheckAsync(System.Data.DataSet mdsPayments, System.Data.DataSet mdsInvoice, int SiteID, int EmployeeID, int CustomerID, int ShiftID, int WorkStationID, System.DateTime FromDate, System.DateTime ToDate, bool boolUnallocated, bool boolPLedger, bool boolSLedger, System.DateTime Now, System.Data.DataSet[] arrDsCv2Avs, string strDealerCode, object userState) {
            if ((this.PaymentSaveWithCv2AvsCheckOperationCompleted == null)) {
                this.PaymentSaveWithCv2AvsCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentSaveWithCv2AvsCheckOperationCompleted);
            }
            this.InvokeAsync("PaymentSaveWithCv2AvsCheck", new object[] {
                        mdsPayments,
                        mdsInvoice,
                        SiteID,
                        EmployeeID,
                        CustomerID,
                        ShiftID,
                        WorkStationID,
                        FromDate,
                        ToDate,
                        boolUnallocated,
                        boolPLedger,
                        boolSLedger,
                        Now,
                        arrDsCv2Avs,
                        strDealerCode}, this.PaymentSaveWithCv2AvsCheckOperationCompleted, userState);
        }
        
        private void OnPaymentSaveWithCv2AvsCheckOperationCompleted(object arg) {
            if ((this.PaymentSaveWithCv2AvsCheckCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentSaveWithCv2AvsCheckCompletedEvent(this, new PaymentSaveWithCv2AvsCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchVoucher", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SearchVoucher(string VoucherReference, bool bOnlyOustanding, string strDealerCode) {
            object[] results = this.Invoke("SearchVoucher", new object[] {
                        VoucherReference,
                        bOnlyOustanding,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SearchVoucherAsync(string VoucherReference, bool bOnlyOustanding, string strDealerCode) {
            this.SearchVoucherAsync(VoucherReference, bOnlyOustanding, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SearchVoucherAsync(string VoucherReference, bool bOnlyOustanding, string strDealerCode, object userState) {
            if ((this.SearchVoucherOperationCompleted == null)) {
                this.SearchVoucherOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSearchVoucherOperationCompleted);
            }
            this.InvokeAsync("SearchVoucher", new object[] {
                        VoucherReference,
                        bOnlyOustanding,
                        strDealerCode}, this.SearchVoucherOperationCompleted, userState);
        }
        
        private void OnSearchVoucherOperationCompleted(object arg) {
            if ((this.SearchVoucherCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SearchVoucherCompletedEvent(this, new SearchVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GiftVoucherSummaryReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GiftVoucherSummaryReport(System.DateTime dtStartDate, System.DateTime dtEndDate, int iSiteID, int iVoucherVal, int iGroupBy, string strDealerCode) {
            object[] results = this.Invoke("GiftVoucherSummaryReport", new object[] {
                        dtStartDate,
                        dtEndDate,
                        iSiteID,
                        iVoucherVal,
                        iGroupBy,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GiftVoucherSummaryReportAsync(System.DateTime dtStartDate, System.DateTime dtEndDate, int iSiteID, int iVoucherVal, int iGroupBy, string strDealerCode) {
            this.GiftVoucherSummaryReportAsync(dtStartDate, dtEndDate, iSiteID, iVoucherVal, iGroupBy, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GiftVoucherSummaryReportAsync(System.DateTime dtStartDate, System.DateTime dtEndDate, int iSiteID, int iVoucherVal, int iGroupBy, string strDealerCode, object userState) {
            if ((this.GiftVoucherSummaryReportOperationCompleted == null)) {
                this.GiftVoucherSummaryReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGiftVoucherSummaryReportOperationCompleted);
            }
            this.InvokeAsync("GiftVoucherSummaryReport", new object[] {
                        dtStartDate,
                        dtEndDate,
                        iSiteID,
                        iVoucherVal,
                        iGroupBy,
                        strDealerCode}, this.GiftVoucherSummaryReportOperationCompleted, userState);
        }
        
        private void OnGiftVoucherSummaryReportOperationCompleted(object arg) {
            if ((this.GiftVoucherSummaryReportCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GiftVoucherSummaryReportCompletedEvent(this, new GiftVoucherSummaryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GiftVoucherDetailReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GiftVoucherDetailReport(System.DateTime dtIssuedDateFrom, System.DateTime dtIssuedDateTo, System.DateTime dtRedeemedDateFrom, System.DateTime dtRedeemedDateTo, int iSiteID, int iVoucherVal, int iVoucherStatus, string strDealerCode) {
            object[] results = this.Invoke("GiftVoucherDetailReport", new object[] {
                        dtIssuedDateFrom,
                        dtIssuedDateTo,
                        dtRedeemedDateFrom,
                        dtRedeemedDateTo,
                        iSiteID,
                        iVoucherVal,
                        iVoucherStatus,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GiftVoucherDetailReportAsync(System.DateTime dtIssuedDateFrom, System.DateTime dtIssuedDateTo, System.DateTime dtRedeemedDateFrom, System.DateTime dtRedeemedDateTo, int iSiteID, int iVoucherVal, int iVoucherStatus, string strDealerCode) {
            this.GiftVoucherDetailReportAsync(dtIssuedDateFrom, dtIssuedDateTo, dtRedeemedDateFrom, dtRedeemedDateTo, iSiteID, iVoucherVal, iVoucherStatus, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GiftVoucherDetailReportAsync(System.DateTime dtIssuedDateFrom, System.DateTime dtIssuedDateTo, System.DateTime dtRedeemedDateFrom, System.DateTime dtRedeemedDateTo, int iSiteID, int iVoucherVal, int iVoucherStatus, string strDealerCode, object userState) {
            if ((this.GiftVoucherDetailReportOperationCompleted == null)) {
                this.GiftVoucherDetailReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGiftVoucherDetailReportOperationCompleted);
            }
            this.InvokeAsync("GiftVoucherDetailReport", new object[] {
                        dtIssuedDateFrom,
                        dtIssuedDateTo,
                        dtRedeemedDateFrom,
                        dtRedeemedDateTo,
                        iSiteID,
                        iVoucherVal,
                        iVoucherStatus,
                        strDealerCode}, this.GiftVoucherDetailReportOperationCompleted, userState);
        }
        
        private void OnGiftVoucherDetailReportOperationCompleted(object arg) {
            if ((this.GiftVoucherDetailReportCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GiftVoucherDetailReportCompletedEvent(this, new GiftVoucherDetailReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }


        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentAllocationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentAllocationList(int PaymentAllocationID, int AllocatedFromPaymentID, int AllocatedToInvoiceID, string strDealerCode) {
            object[] results = this.Invoke("PaymentAllocationList", new object[] {
                        PaymentAllocationID,
                        AllocatedFromPaymentID,
                        AllocatedToInvoiceID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void PaymentAllocationListAsync(int PaymentAllocationID, int AllocatedFromPaymentID, int AllocatedToInvoiceID, string strDealerCode) {
            this.PaymentAllocationListAsync(PaymentAllocationID, AllocatedFromPaymentID, AllocatedToInvoiceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void PaymentAllocationListAsync(int PaymentAllocationID, int AllocatedFromPaymentID, int AllocatedToInvoiceID, string strDealerCode, object userState) {
            if ((this.PaymentAllocationListOperationCompleted == null)) {
                this.PaymentAllocationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPaymentAllocationListOperationCompleted);
            }
            this.InvokeAsync("PaymentAllocationList", new object[] {
                        PaymentAllocationID,
                        AllocatedFromPaymentID,
                        AllocatedToInvoiceID,
                        strDealerCode}, this.PaymentAllocationListOperationCompleted, userState);
        }
        
        private void OnPaymentAllocationListOperationCompleted(object arg) {
            if ((this.PaymentAllocationListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PaymentAllocationListCompletedEvent(this, new PaymentAllocationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoiceList(int iInvoiceID, string strDealerCode) {
            object[] results = this.Invoke("InvoiceList", new object[] {
                        iInvoiceID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void InvoiceListAsync(int iInvoiceID, string strDealerCode) {
            this.InvoiceListAsync(iInvoiceID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void InvoiceListAsync(int iInvoiceID, string strDealerCode, object userState) {
            if ((this.InvoiceListOperationCompleted == null)) {
                this.InvoiceListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInvoiceListOperationCompleted);
            }
            this.InvokeAsync("InvoiceList", new object[] {
                        iInvoiceID,
                        strDealerCode}, this.InvoiceListOperationCompleted, userState);
        }
        
        private void OnInvoiceListOperationCompleted(object arg) {
            if ((this.InvoiceListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.InvoiceListCompletedEvent(this, new InvoiceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MarkInvoiceCompletedSaleOrders", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MarkInvoiceCompletedSaleOrders(int SaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("MarkInvoiceCompletedSaleOrders", new object[] {
                        SaleOrderID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void MarkInvoiceCompletedSaleOrdersAsync(int SaleOrderID, string strDealerCode) {
            this.MarkInvoiceCompletedSaleOrdersAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void MarkInvoiceCompletedSaleOrdersAsync(int SaleOrderID, string strDealerCode, object userState) {
            if ((this.MarkInvoiceCompletedSaleOrdersOperationCompleted == null)) {
                this.MarkInvoiceCompletedSaleOrdersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMarkInvoiceCompletedSaleOrdersOperationCompleted);
            }
            this.InvokeAsync("MarkInvoiceCompletedSaleOrders", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.MarkInvoiceCompletedSaleOrdersOperationCompleted, userState);
        }

    }

}
