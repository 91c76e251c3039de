/*
 * Client-side SOAP calls to the wsMain service covering staff commission lists and saves, GP
 * reports, sale order commission calculation, user sign-in and import field lookups, with a dealer
 * code passed on every call. Blocking methods call Invoke and cast elements of the returned object
 * array. Each Async pair has a short overload that forwards a null userState to the long one. The
 * long overload creates a SendOrPostCallback on first use, keeps it in a per-operation field and
 * hands it to InvokeAsync. When the call ends, that callback runs an On...Completed method, which
 * wraps the InvokeCompletedEventArgs in an operation-specific args object and raises the matching
 * event if one is subscribed.
 */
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
        /// <remarks/>
        public void ProductStaffCommissionSaveAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // The completion delegate is built only on the first async save and then kept in the
            // field, so later calls reuse the same delegate instead of allocating one per call.
            if ((this.ProductStaffCommissionSaveOperationCompleted == null)) {
                this.ProductStaffCommissionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductStaffCommissionSaveOperationCompleted);
            }
            // InvokeAsync returns at once. The array must follow the web method's parameter order,
            // because values are matched to parameters by position; swapping the two entries would
            // send each value under the other's name. userState comes back unchanged in the
            // completion arguments.
            this.InvokeAsync("ProductStaffCommissionSave", new object[] {
                        dsSource,
                        strDealerCode}, this.ProductStaffCommissionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the asynchronous save finishes, on the synchronization context captured when
        /// InvokeAsync was called; arg is supplied by the protocol base class.
        /// </summary>
        private void OnProductStaffCommissionSaveOperationCompleted(object arg) {
            // If no handler is subscribed, the outcome, including any error, is discarded here
            // without being thrown.
            if ((this.ProductStaffCommissionSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results holds the same object array a blocking call would get, with the returned
                // DataSet at index 0. Error is set when the call failed, so failures reach callers
                // only through these event args.
                this.ProductStaffCommissionSaveCompletedEvent(this, new ProductStaffCommissionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffStaffCommissionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffStaffCommissionList(int HandsetTariffStaffCommissionID, int HandsetID, int TariffID, System.DateTime EffectiveDateAsAt, bool bShowHistory, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives. The member named in
            // SoapHeaderAttribute is sent as a SOAP header with the request, and a SOAP fault
            // returned by the server is raised here as an exception.
            object[] results = this.Invoke("HandsetTariffStaffCommissionList", new object[] {
                        HandsetTariffStaffCommissionID,
                        HandsetID,
                        TariffID,
                        EffectiveDateAsAt,
                        bShowHistory,
                        strDealerCode});
            // Index 0 is the web method's return value; a null element casts to a null DataSet
            // rather than throwing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffStaffCommissionListAsync(int HandsetTariffStaffCommissionID, int HandsetID, int TariffID, System.DateTime EffectiveDateAsAt, bool bShowHistory, string strDealerCode) {
            // Passes a null userState, so handlers of the completion event get no token to tell
            // overlapping list requests apart.
            this.HandsetTariffStaffCommissionListAsync(HandsetTariffStaffCommissionID, HandsetID, TariffID, EffectiveDateAsAt, bShowHistory, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffStaffCommissionListAsync(int HandsetTariffStaffCommissionID, int HandsetID, int TariffID, System.DateTime EffectiveDateAsAt, bool bShowHistory, string strDealerCode, object userState) {
            // Lazily creates the shared callback once; every later
            // HandsetTariffStaffCommissionList async call reuses it.
            if ((this.HandsetTariffStaffCommissionListOperationCompleted == null)) {
                this.HandsetTariffStaffCommissionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffStaffCommissionListOperationCompleted);
            }
            // The six values follow the signature order: the commission ID, handset ID, tariff ID,
            // as-at date, history flag and then the dealer code.
            this.InvokeAsync("HandsetTariffStaffCommissionList", new object[] {
                        HandsetTariffStaffCommissionID,
                        HandsetID,
                        TariffID,
                        EffectiveDateAsAt,
                        bShowHistory,
                        strDealerCode}, this.HandsetTariffStaffCommissionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Invoked through the stored callback once the list request completes or fails.
        /// </summary>
        private void OnHandsetTariffStaffCommissionListOperationCompleted(object arg) {
            // No subscriber means the fetched DataSet and any error are dropped.
            if ((this.HandsetTariffStaffCommissionListCompletedEvent != null)) {
                // The protocol base class passes InvokeCompletedEventArgs as arg, so this cast
                // matches what InvokeAsync produces.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards all four values, so a handler can check Error and Cancelled before
                // touching the result at Results[0].
                this.HandsetTariffStaffCommissionListCompletedEvent(this, new HandsetTariffStaffCommissionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffStaffCommissionDetailLis" +
            "t", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffStaffCommissionDetailList(int HandsetProductCategoryID, int TariffProductCategoryID, System.DateTime EffectedDate, bool bShowHistory, bool bActiveProductsOnly, string strDealerCode) {
            // Order matters: the two product category IDs, EffectedDate, bShowHistory,
            // bActiveProductsOnly, then strDealerCode, matching the request parameters by
            // position.
            object[] results = this.Invoke("HandsetTariffStaffCommissionDetailList", new object[] {
                        HandsetProductCategoryID,
                        TariffProductCategoryID,
                        EffectedDate,
                        bShowHistory,
                        bActiveProductsOnly,
                        strDealerCode});
            // Returns whatever DataSet the response carried, or null if the element was null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffStaffCommissionDetailListAsync(int HandsetProductCategoryID, int TariffProductCategoryID, System.DateTime EffectedDate, bool bShowHistory, bool bActiveProductsOnly, string strDealerCode) {
            // Convenience overload; completion events from calls made through it carry a null
            // UserState.
            this.HandsetTariffStaffCommissionDetailListAsync(HandsetProductCategoryID, TariffProductCategoryID, EffectedDate, bShowHistory, bActiveProductsOnly, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffStaffCommissionDetailListAsync(int HandsetProductCategoryID, int TariffProductCategoryID, System.DateTime EffectedDate, bool bShowHistory, bool bActiveProductsOnly, string strDealerCode, object userState) {
            // Creates the completion callback on first use so repeated detail list requests share
            // one delegate.
            if ((this.HandsetTariffStaffCommissionDetailListOperationCompleted == null)) {
                this.HandsetTariffStaffCommissionDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffStaffCommissionDetailListOperationCompleted);
            }
            // The callback stored above is what routes the result to
            // OnHandsetTariffStaffCommissionDetailListOperationCompleted.
            this.InvokeAsync("HandsetTariffStaffCommissionDetailList", new object[] {
                        HandsetProductCategoryID,
                        TariffProductCategoryID,
                        EffectedDate,
                        bShowHistory,
                        bActiveProductsOnly,
                        strDealerCode}, this.HandsetTariffStaffCommissionDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Translates the base class completion arguments into the detail list's own event args
        /// type.
        /// </summary>
        private void OnHandsetTariffStaffCommissionDetailListOperationCompleted(object arg) {
            // Without subscribers nothing observes the outcome, including a failed call.
            if ((this.HandsetTariffStaffCommissionDetailListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // UserState is the object the caller passed to the long overload, or null if the
                // short overload was used.
                this.HandsetTariffStaffCommissionDetailListCompletedEvent(this, new HandsetTariffStaffCommissionDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffStaffCommissionSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet HandsetTariffStaffCommissionSave(System.Data.DataSet dsSource, string strDealerCode) {
            // dsSource is serialized into the request but not replaced, since it is not a ref
            // parameter; the server's reply is deserialized into a separate DataSet.
            object[] results = this.Invoke("HandsetTariffStaffCommissionSave", new object[] {
                        dsSource,
                        strDealerCode});
            // The caller receives that separate DataSet; any keys or values the server filled in
            // appear only there, not in dsSource.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void HandsetTariffStaffCommissionSaveAsync(System.Data.DataSet dsSource, string strDealerCode) {
            // Supplies a null userState to the full overload.
            this.HandsetTariffStaffCommissionSaveAsync(dsSource, strDealerCode, null);
        }
        
        /// <remarks/>
        public void HandsetTariffStaffCommissionSaveAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // The delegate field is filled only when empty, so the first async save decides which
            // handler every later save uses.
            if ((this.HandsetTariffStaffCommissionSaveOperationCompleted == null)) {
                this.HandsetTariffStaffCommissionSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHandsetTariffStaffCommissionSaveOperationCompleted);
            }
            // dsSource is sent with the dealer code; the returned DataSet arrives through the
            // completion event.
            this.InvokeAsync("HandsetTariffStaffCommissionSave", new object[] {
                        dsSource,
                        strDealerCode}, this.HandsetTariffStaffCommissionSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs after the asynchronous save; errors from the server arrive here in Error instead of
        /// being thrown.
        /// </summary>
        private void OnHandsetTariffStaffCommissionSaveOperationCompleted(object arg) {
            // Skips raising when nothing is subscribed.
            if ((this.HandsetTariffStaffCommissionSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the results, error, cancel flag and user state for the save's completion
                // event.
                this.HandsetTariffStaffCommissionSaveCompletedEvent(this, new HandsetTariffStaffCommissionSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StaffCommissionDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StaffCommissionDetailList(int StaffCommissionDetailID, int SaleOrderID, int InvoiceID, int ConnectionID, int InvoiceDetailID, int ConnectionComponentID, System.DateTime SaleDateFrom, System.DateTime SaleDateTo, System.DateTime InvoiceDateFrom, System.DateTime InvoiceDateTo, string strDealerCode) {
            // Eleven values in signature order. For example, SaleDateFrom is at index 6,
            // InvoiceDateTo at index 9 and strDealerCode at index 10, and the server receives them
            // by those positions.
            object[] results = this.Invoke("StaffCommissionDetailList", new object[] {
                        StaffCommissionDetailID,
                        SaleOrderID,
                        InvoiceID,
                        ConnectionID,
                        InvoiceDetailID,
                        ConnectionComponentID,
                        SaleDateFrom,
                        SaleDateTo,
                        InvoiceDateFrom,
                        InvoiceDateTo,
                        strDealerCode});
            // The list comes back as the first and only result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StaffCommissionDetailListAsync(int StaffCommissionDetailID, int SaleOrderID, int InvoiceID, int ConnectionID, int InvoiceDetailID, int ConnectionComponentID, System.DateTime SaleDateFrom, System.DateTime SaleDateTo, System.DateTime InvoiceDateFrom, System.DateTime InvoiceDateTo, string strDealerCode) {
            // Short form with no userState; the full overload does the work.
            this.StaffCommissionDetailListAsync(StaffCommissionDetailID, SaleOrderID, InvoiceID, ConnectionID, InvoiceDetailID, ConnectionComponentID, SaleDateFrom, SaleDateTo, InvoiceDateFrom, InvoiceDateTo, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StaffCommissionDetailListAsync(int StaffCommissionDetailID, int SaleOrderID, int InvoiceID, int ConnectionID, int InvoiceDetailID, int ConnectionComponentID, System.DateTime SaleDateFrom, System.DateTime SaleDateTo, System.DateTime InvoiceDateFrom, System.DateTime InvoiceDateTo, string strDealerCode, object userState) {
            // Callback created once, on the first detail list async call.
            if ((this.StaffCommissionDetailListOperationCompleted == null)) {
                this.StaffCommissionDetailListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStaffCommissionDetailListOperationCompleted);
            }
            // Same eleven-value order as the blocking call; a mismatch would misassign dates and
            // IDs on the server side.
            this.InvokeAsync("StaffCommissionDetailList", new object[] {
                        StaffCommissionDetailID,
                        SaleOrderID,
                        InvoiceID,
                        ConnectionID,
                        InvoiceDetailID,
                        ConnectionComponentID,
                        SaleDateFrom,
                        SaleDateTo,
                        InvoiceDateFrom,
                        InvoiceDateTo,
                        strDealerCode}, this.StaffCommissionDetailListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the detail list; Results[0] holds the DataSet when Error is null.
        /// </summary>
        private void OnStaffCommissionDetailListOperationCompleted(object arg) {
            // Unsubscribed completions are silently discarded.
            if ((this.StaffCommissionDetailListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The args object carries Results, Error, Cancelled and UserState from the base
                // class.
                this.StaffCommissionDetailListCompletedEvent(this, new StaffCommissionDetailListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StaffCommissionDetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StaffCommissionDetailSave(System.Data.DataSet dsSource, string strDealerCode) {
            // Sends the DataSet and dealer code and blocks until the server replies.
            object[] results = this.Invoke("StaffCommissionDetailSave", new object[] {
                        dsSource,
                        strDealerCode});
            // The returned DataSet is a new object built from the response, not dsSource.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StaffCommissionDetailSaveAsync(System.Data.DataSet dsSource, string strDealerCode) {
            // Forwards with a null userState.
            this.StaffCommissionDetailSaveAsync(dsSource, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StaffCommissionDetailSaveAsync(System.Data.DataSet dsSource, string strDealerCode, object userState) {
            // Sets up the reusable completion callback on first use.
            if ((this.StaffCommissionDetailSaveOperationCompleted == null)) {
                this.StaffCommissionDetailSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStaffCommissionDetailSaveOperationCompleted);
            }
            // Queues the save; control returns before the server has replied.
            this.InvokeAsync("StaffCommissionDetailSave", new object[] {
                        dsSource,
                        strDealerCode}, this.StaffCommissionDetailSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised path for the detail save; runs on the context captured at InvokeAsync time.
        /// </summary>
        private void OnStaffCommissionDetailSaveOperationCompleted(object arg) {
            // If nobody listens, a failed save goes unnoticed.
            if ((this.StaffCommissionDetailSaveCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the outcome to subscribers in the save's own event args type.
                this.StaffCommissionDetailSaveCompletedEvent(this, new StaffCommissionDetailSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StaffCommissionGPBreakDownReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StaffCommissionGPBreakDownReport(System.DateTime dtFromDate, System.DateTime dtToDate, int iViewMode, int iEmployeeID, int iLogedInEmployeeID, int iProductID, string strDealerCode) {
            // Seven values: the date range first, then iViewMode, iEmployeeID, iLogedInEmployeeID
            // and iProductID, with the dealer code last.
            object[] results = this.Invoke("StaffCommissionGPBreakDownReport", new object[] {
                        dtFromDate,
                        dtToDate,
                        iViewMode,
                        iEmployeeID,
                        iLogedInEmployeeID,
                        iProductID,
                        strDealerCode});
            // The report DataSet is the single returned element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void StaffCommissionGPBreakDownReportAsync(System.DateTime dtFromDate, System.DateTime dtToDate, int iViewMode, int iEmployeeID, int iLogedInEmployeeID, int iProductID, string strDealerCode) {
            // Null userState is passed on; the full overload performs the call.
            this.StaffCommissionGPBreakDownReportAsync(dtFromDate, dtToDate, iViewMode, iEmployeeID, iLogedInEmployeeID, iProductID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void StaffCommissionGPBreakDownReportAsync(System.DateTime dtFromDate, System.DateTime dtToDate, int iViewMode, int iEmployeeID, int iLogedInEmployeeID, int iProductID, string strDealerCode, object userState) {
            // The callback field is filled on the first report request and reused afterwards.
            if ((this.StaffCommissionGPBreakDownReportOperationCompleted == null)) {
                this.StaffCommissionGPBreakDownReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStaffCommissionGPBreakDownReportOperationCompleted);
            }
            // Arguments mirror the blocking call's order so the server binds each value to the
            // right parameter.
            this.InvokeAsync("StaffCommissionGPBreakDownReport", new object[] {
                        dtFromDate,
                        dtToDate,
                        iViewMode,
                        iEmployeeID,
                        iLogedInEmployeeID,
                        iProductID,
                        strDealerCode}, this.StaffCommissionGPBreakDownReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the report request.
        /// </summary>
        private void OnStaffCommissionGPBreakDownReportOperationCompleted(object arg) {
            // Nothing is raised when no handler is attached.
            if ((this.StaffCommissionGPBreakDownReportCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers read the report from Results[0] after checking Error and Cancelled.
                this.StaffCommissionGPBreakDownReportCompletedEvent(this, new StaffCommissionGPBreakDownReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CalculateSaleOrderStaffCommission", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public decimal CalculateSaleOrderStaffCommission(ref System.Data.DataTable dtSaleOrderDetail, ref System.Data.DataTable dtConnectionComponent, System.DateTime SaleDate, bool bUpdateDataTable, string strDealerCode) {
            // No SoapHeaderAttribute is applied here, so no cCalritroAuthenticationValue header is
            // attached. Both tables are sent as ref parameters, so the server returns them in the
            // response along with the commission.
            object[] results = this.Invoke("CalculateSaleOrderStaffCommission", new object[] {
                        dtSaleOrderDetail,
                        dtConnectionComponent,
                        SaleDate,
                        bUpdateDataTable,
                        strDealerCode});
            // Invoke lists ref values after the return value in parameter order, so results is
            // {commission, sale order detail table, connection component table}. For example, a
            // reply of 12.50 with both tables gives results[0] = 12.50m, and the caller's two
            // variables now point to the newly deserialized tables.
            dtSaleOrderDetail = ((System.Data.DataTable)(results[1]));
            // The second ref value sits at index 2 because index 1 belongs to dtSaleOrderDetail.
            dtConnectionComponent = ((System.Data.DataTable)(results[2]));
            // Unboxing to decimal throws if results[0] is null, unlike the DataSet casts in the
            // other methods.
            return ((decimal)(results[0]));
        }
        
        /// <remarks/>
        public void CalculateSaleOrderStaffCommissionAsync(System.Data.DataTable dtSaleOrderDetail, System.Data.DataTable dtConnectionComponent, System.DateTime SaleDate, bool bUpdateDataTable, string strDealerCode) {
            // The async form takes the tables by value, so the caller's variables are never
            // reassigned by it.
            this.CalculateSaleOrderStaffCommissionAsync(dtSaleOrderDetail, dtConnectionComponent, SaleDate, bUpdateDataTable, strDealerCode, null);
        }
        
        /// <remarks/>
        public void CalculateSaleOrderStaffCommissionAsync(System.Data.DataTable dtSaleOrderDetail, System.Data.DataTable dtConnectionComponent, System.DateTime SaleDate, bool bUpdateDataTable, string strDealerCode, object userState) {
            // Creates the completion callback on first use and keeps it for later calculations.
            if ((this.CalculateSaleOrderStaffCommissionOperationCompleted == null)) {
                this.CalculateSaleOrderStaffCommissionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCalculateSaleOrderStaffCommissionOperationCompleted);
            }
            // The updated tables come back only inside the completion event's Results, at indices
            // 1 and 2, with the commission at index 0.
            this.InvokeAsync("CalculateSaleOrderStaffCommission", new object[] {
                        dtSaleOrderDetail,
                        dtConnectionComponent,
                        SaleDate,
                        bUpdateDataTable,
                        strDealerCode}, this.CalculateSaleOrderStaffCommissionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion path for the commission calculation.
        /// </summary>
        private void OnCalculateSaleOrderStaffCommissionOperationCompleted(object arg) {
            // If nobody is subscribed, the computed commission and any returned tables are lost.
            if ((this.CalculateSaleOrderStaffCommissionCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results keeps the full three-element array, so handlers can recover both tables
                // as well as the decimal.
                this.CalculateSaleOrderStaffCommissionCompletedEvent(this, new CalculateSaleOrderStaffCommissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UserAuthenticate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UserAuthenticate(string UserName, string Password, string strDealerCode) {
            // Sent without a SoapHeaderAttribute, so no cCalritroAuthenticationValue header goes
            // with it; the user name, password and dealer code are ordinary request parameters.
            object[] results = this.Invoke("UserAuthenticate", new object[] {
                        UserName,
                        Password,
                        strDealerCode});
            // Unboxing to bool throws if the response element is null.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        public void UserAuthenticateAsync(string UserName, string Password, string strDealerCode) {
            // Forwards with a null userState.
            this.UserAuthenticateAsync(UserName, Password, strDealerCode, null);
        }
        
        /// <remarks/>
        public void UserAuthenticateAsync(string UserName, string Password, string strDealerCode, object userState) {
            // Builds the sign-in completion callback only once.
            if ((this.UserAuthenticateOperationCompleted == null)) {
                this.UserAuthenticateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUserAuthenticateOperationCompleted);
            }
            // Three values in signature order: user name, password, dealer code.
            this.InvokeAsync("UserAuthenticate", new object[] {
                        UserName,
                        Password,
                        strDealerCode}, this.UserAuthenticateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when the async sign-in completes or fails.
        /// </summary>
        private void OnUserAuthenticateOperationCompleted(object arg) {
            // Without a subscriber, the true or false outcome is discarded.
            if ((this.UserAuthenticateCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Subscribers get the result at Results[0] unless Error or Cancelled is set.
                this.UserAuthenticateCompletedEvent(this, new UserAuthenticateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPbyTariffCategoryReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GPbyTariffCategoryReport(System.DateTime dtFromDate, System.DateTime dtToDate, int iChannelID, int iNetworkID, int iSiteID, int iGroupBy, string strDealerCode) {
            // Seven values: the date range, iChannelID, iNetworkID, iSiteID, iGroupBy and the
            // dealer code, bound by position.
            object[] results = this.Invoke("GPbyTariffCategoryReport", new object[] {
                        dtFromDate,
                        dtToDate,
                        iChannelID,
                        iNetworkID,
                        iSiteID,
                        iGroupBy,
                        strDealerCode});
            // The report is the first and only element of the response.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void GPbyTariffCategoryReportAsync(System.DateTime dtFromDate, System.DateTime dtToDate, int iChannelID, int iNetworkID, int iSiteID, int iGroupBy, string strDealerCode) {
            // Null userState forwarded to the full overload.
            this.GPbyTariffCategoryReportAsync(dtFromDate, dtToDate, iChannelID, iNetworkID, iSiteID, iGroupBy, strDealerCode, null);
        }
        
        /// <remarks/>
        public void GPbyTariffCategoryReportAsync(System.DateTime dtFromDate, System.DateTime dtToDate, int iChannelID, int iNetworkID, int iSiteID, int iGroupBy, string strDealerCode, object userState) {
            // Completion callback created lazily and shared by later report calls.
            if ((this.GPbyTariffCategoryReportOperationCompleted == null)) {
                this.GPbyTariffCategoryReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPbyTariffCategoryReportOperationCompleted);
            }
            // Queues the report request using the same argument order as the blocking form.
            this.InvokeAsync("GPbyTariffCategoryReport", new object[] {
                        dtFromDate,
                        dtToDate,
                        iChannelID,
                        iNetworkID,
                        iSiteID,
                        iGroupBy,
                        strDealerCode}, this.GPbyTariffCategoryReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the GP report.
        /// </summary>
        private void OnGPbyTariffCategoryReportOperationCompleted(object arg) {
            // Skips raising the event when there are no listeners.
            if ((this.GPbyTariffCategoryReportCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Repackages the base class values into the report's own event args.
                this.GPbyTariffCategoryReportCompletedEvent(this, new GPbyTariffCategoryReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportFieldList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ImportFieldList(int datatype, string dealerCode) {
            // No SoapHeaderAttribute is applied here, so no cCalritroAuthenticationValue header is
            // sent. Only the datatype code and dealer code go to the server.
            object[] results = this.Invoke("ImportFieldList", new object[] {
                        datatype,
                        dealerCode});
            // Returns the field list DataSet from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ImportFieldListAsync(int datatype, string dealerCode) {
            // Short overload; the completion event will carry a null UserState.
            this.ImportFieldListAsync(datatype, dealerCode, null);
        }
        
        /// <remarks/>
        public void ImportFieldListAsync(int datatype, string dealerCode, object userState) {
            // Lazily sets the callback once for all later field list requests.
            if ((this.ImportFieldListOperationCompleted == null)) {
                this.ImportFieldListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportFieldListOperationCompleted);
            }
            // Starts the request and returns immediately; the result arrives through
            // ImportFieldListCompletedEvent.
            this.InvokeAsync("ImportFieldList", new object[] {
                        datatype,
                        dealerCode}, this.ImportFieldListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the field list request.
        /// </summary>
        private void OnImportFieldListOperationCompleted(object arg) {
            // No listener means the fetched field list is dropped.
            if ((this.ImportFieldListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes along Results, Error, Cancelled and UserState unchanged.
                this.ImportFieldListCompletedEvent(this, new ImportFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportFieldConfigurationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ImportFieldConfigurationList(int datatype, string dealerCode) {
            // Sent without the authentication header, with the same two arguments as
            // ImportFieldList.
            object[] results = this.Invoke("ImportFieldConfigurationList", new object[] {
                        datatype,
                        dealerCode});
            // The configuration list is the first result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ImportFieldConfigurationListAsync(int datatype, string dealerCode) {
            // Forwards with a null userState.
            this.ImportFieldConfigurationListAsync(datatype, dealerCode, null);
        }
        
        /// <remarks/>
        public void ImportFieldConfigurationListAsync(int datatype, string dealerCode, object userState) {
            if ((this.ImportFieldConfigurationListOperationCompleted == null)) {
                // Callback for configuration list completions, created only if the field is still
                // empty.
                this.ImportFieldConfigurationListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportFieldConfigurationListOperationCompleted);
            }
            // Queues the request; the outcome arrives through the stored callback.
            this.InvokeAsync("ImportFieldConfigurationList", new object[] {
                        datatype,
                        dealerCode}, this.ImportFieldConfigurationListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the configuration list.
        /// </summary>
        private void OnImportFieldConfigurationListOperationCompleted(object arg) {
            // Nothing is raised when no handler is attached.
            if ((this.ImportFieldConfigurationListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the outcome in the configuration list's own event args.
                this.ImportFieldConfigurationListCompletedEvent(this, new ImportFieldConfigurationListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportFieldMappingGet", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ImportFieldMappingGet(int configID, string dealerCode) {
            // configID selects which mapping to fetch; no authentication header is attached,
            // because this method carries no SoapHeaderAttribute.
            object[] results = this.Invoke("ImportFieldMappingGet", new object[] {
                        configID,
                        dealerCode});
            // Returns the mapping DataSet from index 0.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void ImportFieldMappingGetAsync(int configID, string dealerCode) {
            // Null userState, so handlers cannot tell which of several overlapping mapping
            // requests completed.
            this.ImportFieldMappingGetAsync(configID, dealerCode, null);
        }
        
        /// <remarks/>
        public void ImportFieldMappingGetAsync(int configID, string dealerCode, object userState) {
            // The callback is created on the first mapping request and routes completions to
            // OnImportFieldMappingGetOperationCompleted.
            if ((this.ImportFieldMappingGetOperationCompleted == null)) {
                this.ImportFieldMappingGetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnImportFieldMappingGetOperationCompleted);
            }
            // Starts the mapping request and returns at once; configID and dealerCode are sent in
            // that order.
            this.InvokeAsync("ImportFieldMappingGet", new object[] {
                        configID,
                        dealerCode}, this.ImportFieldMappingGetOperationCompleted, userState);
        }
    }
}
