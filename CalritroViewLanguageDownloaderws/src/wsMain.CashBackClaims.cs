/*
 * Exposes twelve cash-back and voucher operations of a remote SOAP service as methods on this
 * client proxy, each in a blocking form and an event-based asynchronous form. A blocking call
 * packs its arguments into an object array in signature order, sends it through the base class
 * Invoke, and casts the first element of the reply to the declared return type. An asynchronous
 * call creates one SendOrPostCallback per operation on first use and starts InvokeAsync with it.
 * When the reply arrives, that callback wraps the raw InvokeCompletedEventArgs into an
 * operation-specific args object and raises the matching Completed event, but only if a handler is
 * attached. Every operation sends a dealer-code string as its last argument, and the only state
 * kept between calls is the per-operation callback fields and event subscriptions on this
 * instance.
 */
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.Data;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackReport(int SiteID, int EmployeeID, int NetWorkID, int Status, int ConnectionTypeID, System.DateTime FromDate, System.DateTime ToDate, int ReportType, System.DateTime ClaimDate, int ChannelID, string strDealerCode) {
            // Invoke finds this method's SOAP attributes by the name passed in, so the string must
            // stay identical to the method name. The array is matched to the parameters by
            // position, eleven here, and each value is written as a child element named after its
            // parameter inside the wrapped request. The thread blocks until the reply is read, and
            // a SOAP fault or transport failure surfaces as an exception rather than as a return
            // value.
            object[] results = this.Invoke("CashBackReport", new object[] {
                        SiteID,
                        EmployeeID,
                        NetWorkID,
                        Status,
                        ConnectionTypeID,
                        FromDate,
                        ToDate,
                        ReportType,
                        ClaimDate,
                        ChannelID,
                        strDealerCode});
            // Results holds the deserialized reply in order: the return value first, then any ref
            // or out values. Index 0 is therefore the DataSet the service built for this report.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackReportAsync(int SiteID, int EmployeeID, int NetWorkID, int Status, int ConnectionTypeID, System.DateTime FromDate, System.DateTime ToDate, int ReportType, System.DateTime ClaimDate, int ChannelID, string strDealerCode) {
            // Forwards with a null user state, so the Completed handler sees UserState as null and
            // cannot tell this call apart from other pending calls started the same way.
            this.CashBackReportAsync(SiteID, EmployeeID, NetWorkID, Status, ConnectionTypeID, FromDate, ToDate, ReportType, ClaimDate, ChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackReportAsync(int SiteID, int EmployeeID, int NetWorkID, int Status, int ConnectionTypeID, System.DateTime FromDate, System.DateTime ToDate, int ReportType, System.DateTime ClaimDate, int ChannelID, string strDealerCode, object userState) {
            // The callback is built on first use and stored in a field, so later calls on this
            // proxy reuse one delegate instead of allocating a new one each time.
            if ((this.CashBackReportOperationCompleted == null)) {
                // The base class runs this delegate once the reply, error or cancellation is
                // known. It is posted through the synchronization context captured when the call
                // began, so a caller on a UI thread gets its event back on that thread.
                this.CashBackReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackReportOperationCompleted);
            }
            // Returns at once. The same operation name and positional array as the blocking call
            // go out, and userState is carried along untouched so it comes back in the event
            // arguments. A non-null userState is also the key that CancelAsync on this proxy
            // accepts to cancel this one call.
            this.InvokeAsync("CashBackReport", new object[] {
                        SiteID,
                        EmployeeID,
                        NetWorkID,
                        Status,
                        ConnectionTypeID,
                        FromDate,
                        ToDate,
                        ReportType,
                        ClaimDate,
                        ChannelID,
                        strDealerCode}, this.CashBackReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called once per asynchronous CashBackReport call, for success, failure and cancellation
        /// alike, because the base class reports all three outcomes through the same callback.
        /// </summary>
        private void OnCashBackReportOperationCompleted(object arg) {
            // With no handler attached at this moment, both the result and any error are dropped.
            // A handler subscribed after the call started but before it finished still receives
            // the outcome, because the check happens here rather than at start.
            if ((this.CashBackReportCompleted != null)) {
                // The base class passes an InvokeCompletedEventArgs to this callback, which
                // carries the raw Results array, the Error, the Cancelled flag and the caller's
                // UserState.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the whole raw array rather than a DataSet, so reading
                // index 0 is left to that class. The proxy itself is passed as the sender.
                this.CashBackReportCompleted(this, new CashBackReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackVoucherSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackVoucherSearch(string PhoneNumber, string Name, string PostCode, string IMEI, bool Active, System.DateTime FromDate, System.DateTime ToDate, int PaymentStatus, string strDealerCode) {
            // Nine values go out in signature order. Swapping two strings here, for example Name
            // and PostCode, would still compile and serialize, but each value would travel under
            // the other's element name, so the array must mirror the signature exactly.
            object[] results = this.Invoke("CashBackVoucherSearch", new object[] {
                        PhoneNumber,
                        Name,
                        PostCode,
                        IMEI,
                        Active,
                        FromDate,
                        ToDate,
                        PaymentStatus,
                        strDealerCode});
            // This operation has no ref or out parameters, so the reply holds only the DataSet at
            // index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackVoucherSearchAsync(string PhoneNumber, string Name, string PostCode, string IMEI, bool Active, System.DateTime FromDate, System.DateTime ToDate, int PaymentStatus, string strDealerCode) {
            // Same nine search arguments, plus a null user state.
            this.CashBackVoucherSearchAsync(PhoneNumber, Name, PostCode, IMEI, Active, FromDate, ToDate, PaymentStatus, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackVoucherSearchAsync(string PhoneNumber, string Name, string PostCode, string IMEI, bool Active, System.DateTime FromDate, System.DateTime ToDate, int PaymentStatus, string strDealerCode, object userState) {
            // Each operation has its own callback field, so creating the search callback leaves
            // the callbacks of the other operations untouched.
            if ((this.CashBackVoucherSearchOperationCompleted == null)) {
                this.CashBackVoucherSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackVoucherSearchOperationCompleted);
            }
            // Active is a bool and PaymentStatus an int, so both are always sent with a value,
            // even when the caller has no filter in mind for them.
            this.InvokeAsync("CashBackVoucherSearch", new object[] {
                        PhoneNumber,
                        Name,
                        PostCode,
                        IMEI,
                        Active,
                        FromDate,
                        ToDate,
                        PaymentStatus,
                        strDealerCode}, this.CashBackVoucherSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous CashBackVoucherSearch call.
        /// </summary>
        private void OnCashBackVoucherSearchOperationCompleted(object arg) {
            if ((this.CashBackVoucherSearchCompleted != null)) {
                // Error is non-null when the call failed, so a handler should check it and
                // Cancelled before using the result, because the typed args are built from Results
                // in every case.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raised on the thread chosen by the captured synchronization context, not
                // necessarily the thread that received the HTTP reply.
                this.CashBackVoucherSearchCompleted(this, new CashBackVoucherSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackClaimBySaleOrderVoucherSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackClaimBySaleOrderVoucherSearch(string SaleOrderReference, string Name, string PostCode, int ChannelID, System.DateTime CashBackDueDate, int PaymentStatusID, string VoucherReference, System.DateTime CashBackDueDateFrom, System.DateTime CashBackDueDateTo, string strDealerCode) {
            // Ten values go out. CashBackDueDate, CashBackDueDateFrom and CashBackDueDateTo are
            // separate DateTime elements, and DateTime is a value type, so a caller that filters
            // only by range must still supply some value for the single due date.
            object[] results = this.Invoke("CashBackClaimBySaleOrderVoucherSearch", new object[] {
                        SaleOrderReference,
                        Name,
                        PostCode,
                        ChannelID,
                        CashBackDueDate,
                        PaymentStatusID,
                        VoucherReference,
                        CashBackDueDateFrom,
                        CashBackDueDateTo,
                        strDealerCode});
            // The single result at index 0 is cast to DataSet, the declared return type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackClaimBySaleOrderVoucherSearchAsync(string SaleOrderReference, string Name, string PostCode, int ChannelID, System.DateTime CashBackDueDate, int PaymentStatusID, string VoucherReference, System.DateTime CashBackDueDateFrom, System.DateTime CashBackDueDateTo, string strDealerCode) {
            // Ten search arguments, forwarded with a null user state.
            this.CashBackClaimBySaleOrderVoucherSearchAsync(SaleOrderReference, Name, PostCode, ChannelID, CashBackDueDate, PaymentStatusID, VoucherReference, CashBackDueDateFrom, CashBackDueDateTo, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackClaimBySaleOrderVoucherSearchAsync(string SaleOrderReference, string Name, string PostCode, int ChannelID, System.DateTime CashBackDueDate, int PaymentStatusID, string VoucherReference, System.DateTime CashBackDueDateFrom, System.DateTime CashBackDueDateTo, string strDealerCode, object userState) {
            // The callback is created once for the sale-order voucher search and reused by later
            // calls.
            if ((this.CashBackClaimBySaleOrderVoucherSearchOperationCompleted == null)) {
                this.CashBackClaimBySaleOrderVoucherSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackClaimBySaleOrderVoucherSearchOperationCompleted);
            }
            // The argument order matches the blocking overload, so both forms send an identical
            // request body for the same inputs.
            this.InvokeAsync("CashBackClaimBySaleOrderVoucherSearch", new object[] {
                        SaleOrderReference,
                        Name,
                        PostCode,
                        ChannelID,
                        CashBackDueDate,
                        PaymentStatusID,
                        VoucherReference,
                        CashBackDueDateFrom,
                        CashBackDueDateTo,
                        strDealerCode}, this.CashBackClaimBySaleOrderVoucherSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous sale-order voucher search.
        /// </summary>
        private void OnCashBackClaimBySaleOrderVoucherSearchOperationCompleted(object arg) {
            if ((this.CashBackClaimBySaleOrderVoucherSearchCompleted != null)) {
                // The cast assumes the base class is the only caller of this method, which holds
                // because it is private and is reached only through the stored delegate.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are passed in the order the typed args
                // constructor takes them.
                this.CashBackClaimBySaleOrderVoucherSearchCompleted(this, new CashBackClaimBySaleOrderVoucherSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackVoucherRpt", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackVoucherRpt(int SaleOrderID, string strDealerCode) {
            // Only two values are sent: the integer sale order id and the dealer code.
            object[] results = this.Invoke("CashBackVoucherRpt", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // The DataSet at index 0 is whatever the service returned for this sale order.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackVoucherRptAsync(int SaleOrderID, string strDealerCode) {
            // Forwards the two arguments with a null user state.
            this.CashBackVoucherRptAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackVoucherRptAsync(int SaleOrderID, string strDealerCode, object userState) {
            // Lazily creates the callback for the voucher report.
            if ((this.CashBackVoucherRptOperationCompleted == null)) {
                this.CashBackVoucherRptOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackVoucherRptOperationCompleted);
            }
            // Two positional arguments plus the shared callback and the caller's state.
            this.InvokeAsync("CashBackVoucherRpt", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.CashBackVoucherRptOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous voucher report call.
        /// </summary>
        private void OnCashBackVoucherRptOperationCompleted(object arg) {
            if ((this.CashBackVoucherRptCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Handlers attached to CashBackVoucherRptCompleted run here one after another, in
                // the order they were added, because a multicast event invokes its list in
                // sequence.
                this.CashBackVoucherRptCompleted(this, new CashBackVoucherRptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackClaimInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackClaimInfo(string CashBackVoucherRefference, System.DateTime CurrentDate, string strDealerCode) {
            // CurrentDate is supplied by the caller, so the date the service works with is
            // whatever the client sends; this proxy reads no clock of its own.
            object[] results = this.Invoke("CashBackClaimInfo", new object[] {
                        CashBackVoucherRefference,
                        CurrentDate,
                        strDealerCode});
            // The reply's only value, at index 0, is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackClaimInfoAsync(string CashBackVoucherRefference, System.DateTime CurrentDate, string strDealerCode) {
            // Three arguments, with a null user state.
            this.CashBackClaimInfoAsync(CashBackVoucherRefference, CurrentDate, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackClaimInfoAsync(string CashBackVoucherRefference, System.DateTime CurrentDate, string strDealerCode, object userState) {
            // Lazily creates the callback for the claim-info lookup.
            if ((this.CashBackClaimInfoOperationCompleted == null)) {
                this.CashBackClaimInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackClaimInfoOperationCompleted);
            }
            // The voucher reference string goes first, then the date and the dealer code, in
            // signature order.
            this.InvokeAsync("CashBackClaimInfo", new object[] {
                        CashBackVoucherRefference,
                        CurrentDate,
                        strDealerCode}, this.CashBackClaimInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous claim-info lookup.
        /// </summary>
        private void OnCashBackClaimInfoOperationCompleted(object arg) {
            if ((this.CashBackClaimInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds CashBackClaimInfoCompletedEventArgs from the raw reply and raises the
                // event with this proxy as sender.
                this.CashBackClaimInfoCompleted(this, new CashBackClaimInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackClaimBySaleOrderInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackClaimBySaleOrderInfo(string SaleOrderRefference, string strDealerCode) {
            // Sends the sale order reference string and the dealer code, two values in signature
            // order.
            object[] results = this.Invoke("CashBackClaimBySaleOrderInfo", new object[] {
                        SaleOrderRefference,
                        strDealerCode});
            // Index 0 of the reply holds the DataSet for that sale order.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackClaimBySaleOrderInfoAsync(string SaleOrderRefference, string strDealerCode) {
            // Two arguments, with a null user state.
            this.CashBackClaimBySaleOrderInfoAsync(SaleOrderRefference, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackClaimBySaleOrderInfoAsync(string SaleOrderRefference, string strDealerCode, object userState) {
            // Lazily creates the callback for the sale-order claim lookup.
            if ((this.CashBackClaimBySaleOrderInfoOperationCompleted == null)) {
                this.CashBackClaimBySaleOrderInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackClaimBySaleOrderInfoOperationCompleted);
            }
            // Starts the request without blocking. The reply comes back only through the Completed
            // event.
            this.InvokeAsync("CashBackClaimBySaleOrderInfo", new object[] {
                        SaleOrderRefference,
                        strDealerCode}, this.CashBackClaimBySaleOrderInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous sale-order claim lookup.
        /// </summary>
        private void OnCashBackClaimBySaleOrderInfoOperationCompleted(object arg) {
            if ((this.CashBackClaimBySaleOrderInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw reply in the sale-order-specific args type before raising the
                // event.
                this.CashBackClaimBySaleOrderInfoCompleted(this, new CashBackClaimBySaleOrderInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VoucherInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VoucherInfo(string CashBackVoucherRefference, string strDealerCode) {
            // Sends the same voucher reference parameter name as CashBackClaimInfo, but without a
            // date, so the request carries two elements instead of three.
            object[] results = this.Invoke("VoucherInfo", new object[] {
                        CashBackVoucherRefference,
                        strDealerCode});
            // The DataSet at index 0 is returned to the caller unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void VoucherInfoAsync(string CashBackVoucherRefference, string strDealerCode) {
            // Two arguments, with a null user state.
            this.VoucherInfoAsync(CashBackVoucherRefference, strDealerCode, null);
        }
        
        /// <remarks/>
        public void VoucherInfoAsync(string CashBackVoucherRefference, string strDealerCode, object userState) {
            // Lazily creates the callback for the voucher lookup.
            if ((this.VoucherInfoOperationCompleted == null)) {
                this.VoucherInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnVoucherInfoOperationCompleted);
            }
            // Two positional arguments plus the callback and state.
            this.InvokeAsync("VoucherInfo", new object[] {
                        CashBackVoucherRefference,
                        strDealerCode}, this.VoucherInfoOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous voucher lookup.
        /// </summary>
        private void OnVoucherInfoOperationCompleted(object arg) {
            if ((this.VoucherInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises VoucherInfoCompleted with typed args built from the raw result.
                this.VoucherInfoCompleted(this, new VoucherInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackClaimSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CashBackClaimSave(System.Data.DataSet dsCashBack, decimal TotalPayment, int EmployeeID, int SiteID, int WorkStationID, int ShiftID, int CurrencyID, string Comment, bool bByCheque, string ChequeNo, bool bUseCashBackBank, string strDealerCode) {
            // Twelve values go out. The DataSet is serialized whole, with its schema, alongside
            // scalar payment details such as the decimal total, cheque flag and cheque number.
            // Because the array is positional, bByCheque and bUseCashBackBank, both bools, would
            // silently trade meanings if their order here drifted from the signature.
            object[] results = this.Invoke("CashBackClaimSave", new object[] {
                        dsCashBack,
                        TotalPayment,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        ShiftID,
                        CurrencyID,
                        Comment,
                        bByCheque,
                        ChequeNo,
                        bUseCashBackBank,
                        strDealerCode});
            // Unlike the lookups, this operation returns a bool, so index 0 is unboxed to bool
            // rather than cast to DataSet.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackClaimSaveAsync(System.Data.DataSet dsCashBack, decimal TotalPayment, int EmployeeID, int SiteID, int WorkStationID, int ShiftID, int CurrencyID, string Comment, bool bByCheque, string ChequeNo, bool bUseCashBackBank, string strDealerCode) {
            // Twelve arguments, with a null user state.
            this.CashBackClaimSaveAsync(dsCashBack, TotalPayment, EmployeeID, SiteID, WorkStationID, ShiftID, CurrencyID, Comment, bByCheque, ChequeNo, bUseCashBackBank, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackClaimSaveAsync(System.Data.DataSet dsCashBack, decimal TotalPayment, int EmployeeID, int SiteID, int WorkStationID, int ShiftID, int CurrencyID, string Comment, bool bByCheque, string ChequeNo, bool bUseCashBackBank, string strDealerCode, object userState) {
            // Lazily creates the callback for the claim save.
            if ((this.CashBackClaimSaveOperationCompleted == null)) {
                this.CashBackClaimSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackClaimSaveOperationCompleted);
            }
            // The same twelve values as the blocking save, in the same order. The boolean outcome
            // is available only through the event args once the call completes.
            this.InvokeAsync("CashBackClaimSave", new object[] {
                        dsCashBack,
                        TotalPayment,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        ShiftID,
                        CurrencyID,
                        Comment,
                        bByCheque,
                        ChequeNo,
                        bUseCashBackBank,
                        strDealerCode}, this.CashBackClaimSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous claim save.
        /// </summary>
        private void OnCashBackClaimSaveOperationCompleted(object arg) {
            if ((this.CashBackClaimSaveCompleted != null)) {
                // Error is set here when the save call failed, and it reaches handlers only
                // through the event args raised below.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed args receive the raw array whose index 0 holds the boxed bool outcome.
                this.CashBackClaimSaveCompleted(this, new CashBackClaimSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackClaimBySaleOrderSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CashBackClaimBySaleOrderSave(System.Data.DataSet dsCashBack, decimal TotalPayment, int EmployeeID, int SiteID, int WorkStationID, int ShiftID, int CurrencyID, string Comment, System.Data.DataSet dsAllocation, ref int iInvoiceID, System.Data.DataSet dsDisplay, bool bDirectPayment, string strDealerCode) {
            // Thirteen values go out, including three DataSets. iInvoiceID is sent as its current
            // value because it is a ref parameter, so the service both reads it and may return a
            // new one.
            object[] results = this.Invoke("CashBackClaimBySaleOrderSave", new object[] {
                        dsCashBack,
                        TotalPayment,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        ShiftID,
                        CurrencyID,
                        Comment,
                        dsAllocation,
                        iInvoiceID,
                        dsDisplay,
                        bDirectPayment,
                        strDealerCode});
            // Ref and out values follow the return value in Results, so index 1 carries the
            // invoice id sent back by the service. For a reply of true with an invoice id of 57,
            // Results is {true, 57}, and the caller's variable becomes 57 while the method returns
            // true. If Invoke throws, this line is never reached and the caller's variable keeps
            // its old value.
            iInvoiceID = ((int)(results[1]));
            // The boolean outcome stays at index 0 even though a ref value is present.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackClaimBySaleOrderSaveAsync(System.Data.DataSet dsCashBack, decimal TotalPayment, int EmployeeID, int SiteID, int WorkStationID, int ShiftID, int CurrencyID, string Comment, System.Data.DataSet dsAllocation, int iInvoiceID, System.Data.DataSet dsDisplay, bool bDirectPayment, string strDealerCode) {
            // In the asynchronous form iInvoiceID is taken by value, so the caller's variable is
            // never updated. The new id arrives only inside the event's Results.
            this.CashBackClaimBySaleOrderSaveAsync(dsCashBack, TotalPayment, EmployeeID, SiteID, WorkStationID, ShiftID, CurrencyID, Comment, dsAllocation, iInvoiceID, dsDisplay, bDirectPayment, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackClaimBySaleOrderSaveAsync(System.Data.DataSet dsCashBack, decimal TotalPayment, int EmployeeID, int SiteID, int WorkStationID, int ShiftID, int CurrencyID, string Comment, System.Data.DataSet dsAllocation, int iInvoiceID, System.Data.DataSet dsDisplay, bool bDirectPayment, string strDealerCode, object userState) {
            // Lazily creates the callback for the sale-order save.
            if ((this.CashBackClaimBySaleOrderSaveOperationCompleted == null)) {
                this.CashBackClaimBySaleOrderSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackClaimBySaleOrderSaveOperationCompleted);
            }
            // Sends the same thirteen values as the blocking form, with iInvoiceID passed as a
            // plain input.
            this.InvokeAsync("CashBackClaimBySaleOrderSave", new object[] {
                        dsCashBack,
                        TotalPayment,
                        EmployeeID,
                        SiteID,
                        WorkStationID,
                        ShiftID,
                        CurrencyID,
                        Comment,
                        dsAllocation,
                        iInvoiceID,
                        dsDisplay,
                        bDirectPayment,
                        strDealerCode}, this.CashBackClaimBySaleOrderSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous sale-order save.
        /// </summary>
        private void OnCashBackClaimBySaleOrderSaveOperationCompleted(object arg) {
            if ((this.CashBackClaimBySaleOrderSaveCompleted != null)) {
                // Results here has two entries on success: the bool at index 0 and the returned
                // invoice id at index 1.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The whole array is passed on, so the typed args can expose both the outcome and
                // the updated invoice id.
                this.CashBackClaimBySaleOrderSaveCompleted(this, new CashBackClaimBySaleOrderSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackOnStop", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CashBackOnStop(int iConnectionComponentID, bool bOnStop, System.DateTime UpdatedDate, int UpdatedEmployeeID, System.Data.DataSet dsHistoryChanges, string strDealerCode) {
            // Six values go out. UpdatedDate and UpdatedEmployeeID come from the caller, and
            // dsHistoryChanges travels as a serialized DataSet next to the on-stop flag.
            object[] results = this.Invoke("CashBackOnStop", new object[] {
                        iConnectionComponentID,
                        bOnStop,
                        UpdatedDate,
                        UpdatedEmployeeID,
                        dsHistoryChanges,
                        strDealerCode});
            // Index 0 is unboxed to the bool the service returned for this update.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackOnStopAsync(int iConnectionComponentID, bool bOnStop, System.DateTime UpdatedDate, int UpdatedEmployeeID, System.Data.DataSet dsHistoryChanges, string strDealerCode) {
            // Six arguments, with a null user state.
            this.CashBackOnStopAsync(iConnectionComponentID, bOnStop, UpdatedDate, UpdatedEmployeeID, dsHistoryChanges, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackOnStopAsync(int iConnectionComponentID, bool bOnStop, System.DateTime UpdatedDate, int UpdatedEmployeeID, System.Data.DataSet dsHistoryChanges, string strDealerCode, object userState) {
            // Lazily creates the callback for the on-stop update.
            if ((this.CashBackOnStopOperationCompleted == null)) {
                this.CashBackOnStopOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackOnStopOperationCompleted);
            }
            // The same six values as the blocking form, in signature order.
            this.InvokeAsync("CashBackOnStop", new object[] {
                        iConnectionComponentID,
                        bOnStop,
                        UpdatedDate,
                        UpdatedEmployeeID,
                        dsHistoryChanges,
                        strDealerCode}, this.CashBackOnStopOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous on-stop update.
        /// </summary>
        private void OnCashBackOnStopOperationCompleted(object arg) {
            if ((this.CashBackOnStopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CashBackOnStopCompleted, whose args wrap the raw array holding the bool
                // result.
                this.CashBackOnStopCompleted(this, new CashBackOnStopCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackStopHistoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackStopHistoryList(int iConnectionComponentID, string strDealerCode) {
            // Sends the same connection component id that CashBackOnStop takes, plus the dealer
            // code.
            object[] results = this.Invoke("CashBackStopHistoryList", new object[] {
                        iConnectionComponentID,
                        strDealerCode});
            // The history rows come back as the DataSet at index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackStopHistoryListAsync(int iConnectionComponentID, string strDealerCode) {
            // Two arguments, with a null user state.
            this.CashBackStopHistoryListAsync(iConnectionComponentID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackStopHistoryListAsync(int iConnectionComponentID, string strDealerCode, object userState) {
            // Lazily creates the callback for the stop-history list.
            if ((this.CashBackStopHistoryListOperationCompleted == null)) {
                this.CashBackStopHistoryListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackStopHistoryListOperationCompleted);
            }
            // Two positional arguments plus the callback and state.
            this.InvokeAsync("CashBackStopHistoryList", new object[] {
                        iConnectionComponentID,
                        strDealerCode}, this.CashBackStopHistoryListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous stop-history request.
        /// </summary>
        private void OnCashBackStopHistoryListOperationCompleted(object arg) {
            if ((this.CashBackStopHistoryListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the raw reply in the history-list args type and raises the event.
                this.CashBackStopHistoryListCompleted(this, new CashBackStopHistoryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CashBackExportLoadLookups", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CashBackExportLoadLookups(string strDealerCode) {
            // The dealer code is the only argument, so the request body holds a single element.
            object[] results = this.Invoke("CashBackExportLoadLookups", new object[] {
                        strDealerCode});
            // The DataSet at index 0 is returned as the service built it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void CashBackExportLoadLookupsAsync(string strDealerCode) {
            // Forwards the dealer code with a null user state.
            this.CashBackExportLoadLookupsAsync(strDealerCode, null);
        }
        
        /// <remarks/>
        public void CashBackExportLoadLookupsAsync(string strDealerCode, object userState) {
            // Lazily creates the callback for the export lookups.
            if ((this.CashBackExportLoadLookupsOperationCompleted == null)) {
                this.CashBackExportLoadLookupsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCashBackExportLoadLookupsOperationCompleted);
            }
            // A one-element array plus the callback and the caller's state.
            this.InvokeAsync("CashBackExportLoadLookups", new object[] {
                        strDealerCode}, this.CashBackExportLoadLookupsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the outcome of one asynchronous export-lookup request.
        /// </summary>
        private void OnCashBackExportLoadLookupsOperationCompleted(object arg) {
            if ((this.CashBackExportLoadLookupsCompleted != null)) {
                // The same cast as every other completion method here, relying on the base class
                // to supply InvokeCompletedEventArgs.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises CashBackExportLoadLookupsCompleted with this proxy as sender and typed
                // args built from the raw result.
                this.CashBackExportLoadLookupsCompleted(this, new CashBackExportLoadLookupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
