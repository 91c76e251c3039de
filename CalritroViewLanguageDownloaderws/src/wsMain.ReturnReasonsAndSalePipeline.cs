/*
 * Calls remote SOAP operations for sale returns, return and clawback reasons, sale pipeline
 * figures and several reports, through methods on a partial client proxy. Most operations follow
 * one pattern: a blocking method passes its arguments to Invoke in parameter order and casts the
 * first reply element, two Async overloads pass the same arguments to InvokeAsync with an optional
 * caller token, and a private callback turns the finished call into a typed Completed event. The
 * completion callback delegates are created the first time an async call runs and are then reused
 * by every later call on the same proxy instance. Blocking calls return a DataSet, a bool or an
 * untyped object, depending on the operation.
 */
namespace Calritro.View.Common.ws {
    #pragma warning disable 1591

    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts SaleReturnsSearchByte without blocking. The eighteen search arguments are packed
        /// in declaration order, and the method returns as soon as the request is queued. The
        /// outcome arrives later through OnSaleReturnsSearchByteOperationCompleted. userState is
        /// passed unchanged to the completed event's UserState, so a caller can tell overlapping
        /// searches apart or cancel one with CancelAsync and that same token.
        /// </summary>
        public void SaleReturnsSearchByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int RestrictedEmployeeID, bool bShowAll, bool bSalesearchCall, bool bRetailReturn, int iChannelID, bool bStartWith, string strDealerCode, object userState) {
            // The SendOrPostCallback is built on the first async search and stored in the field.
            // Later searches on this proxy reuse that delegate rather than creating a new one.
            if ((this.SaleReturnsSearchByteOperationCompleted == null)) {
                this.SaleReturnsSearchByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnsSearchByteOperationCompleted);
            }
            // InvokeAsync serializes this array by position against the operation's parameters, so
            // the element order must match the signature exactly. For example, swapping
            // dtStartDate and dtEndDate would still compile, because both are DateTime, but the
            // search range would be sent reversed.
            this.InvokeAsync("SaleReturnsSearchByte", new object[] {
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
                        RestrictedEmployeeID,
                        bShowAll,
                        bSalesearchCall,
                        bRetailReturn,
                        iChannelID,
                        bStartWith,
                        strDealerCode}, this.SaleReturnsSearchByteOperationCompleted, userState);
        }
        
        
        /// <summary>
        /// Runs when the asynchronous request ends, whether it succeeded, failed or was cancelled.
        /// InvokeAsync posts this callback through the synchronization context captured when the
        /// call started, so in a UI application the handlers run on the thread that began the
        /// search.
        /// </summary>
        private void OnSaleReturnsSearchByteOperationCompleted(object arg) {
            // If no handler is attached, the outcome is dropped, including any exception held in
            // invokeArgs.Error. A handler must be subscribed before the call finishes to see the
            // result.
            if ((this.SaleReturnsSearchByteCompleted != null)) {
                // InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast gives
                // access to the reply array, the error, the cancel flag and the caller's token.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Repackages those four values into the operation's own args type, with this proxy
                // as the sender. Results is still the raw reply array, and the returned value is
                // in its first slot.
                this.SaleReturnsSearchByteCompleted(this, new SaleReturnsSearchByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The attribute sets the SOAPAction header to the first string. With the Wrapped style,
        /// the arguments are nested inside an element named after the operation, in
        /// RequestNamespace. Literal use means values are sent as plain XML shaped by their types,
        /// with no SOAP encoding.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleExchangeTrackableItemList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SaleExchangeTrackableItemList(string strDealerCode) {
            // Invoke blocks the calling thread until the reply arrives or the proxy's Timeout
            // expires, and it raises server faults as SoapException. It finds the operation's
            // metadata by this name, so the string must stay identical to the method name.
            object[] results = Invoke("SaleExchangeTrackableItemList", new object[] {
                        strDealerCode});
            // The operation's return value is in results[0]. This reference cast yields the
            // deserialized DataSet, or null if that slot holds nothing.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Calls the full overload with a null token, so the completed event reports a null
        /// UserState.
        /// </summary>
        public void SaleExchangeTrackableItemListAsync(string strDealerCode) {
            this.SaleExchangeTrackableItemListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the completion callback on first use, then queues the single dealer-code
        /// argument and returns at once.
        /// </summary>
        public void SaleExchangeTrackableItemListAsync(string strDealerCode, object userState) {
            if ((this.SaleExchangeTrackableItemListOperationCompleted == null)) {
                this.SaleExchangeTrackableItemListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleExchangeTrackableItemListOperationCompleted);
            }
            this.InvokeAsync("SaleExchangeTrackableItemList", new object[] {
                        strDealerCode}, this.SaleExchangeTrackableItemListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleExchangeTrackableItemListCompleted with the reply, error and cancel state.
        /// When nobody is subscribed, nothing happens and any error is lost.
        /// </summary>
        private void OnSaleExchangeTrackableItemListOperationCompleted(object arg) {
            if ((this.SaleExchangeTrackableItemListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleExchangeTrackableItemListCompleted(this, new SaleExchangeTrackableItemListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends one detail id and the dealer code, and returns the DataSet from the server. Both
        /// values are passed through with no local checks, so a zero or negative id reaches the
        /// server unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleReturnSaleReturnNonTrackableCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SaleReturnSaleReturnNonTrackableCheck(int iSaleOrderDetailID, string strDealerCode) {
            // Invoke maps array slots to parameters by position, which is why the id comes before
            // the dealer code here.
            object[] results = Invoke("SaleReturnSaleReturnNonTrackableCheck", new object[] {
                        iSaleOrderDetailID,
                        strDealerCode});
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Calls the three-argument overload with a null token.
        /// </summary>
        public void SaleReturnSaleReturnNonTrackableCheckAsync(int iSaleOrderDetailID, string strDealerCode) {
            this.SaleReturnSaleReturnNonTrackableCheckAsync(iSaleOrderDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the completion callback if needed, then queues the request. The result is only
        /// available through SaleReturnSaleReturnNonTrackableCheckCompleted.
        /// </summary>
        public void SaleReturnSaleReturnNonTrackableCheckAsync(int iSaleOrderDetailID, string strDealerCode, object userState) {
            if ((this.SaleReturnSaleReturnNonTrackableCheckOperationCompleted == null)) {
                this.SaleReturnSaleReturnNonTrackableCheckOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleReturnSaleReturnNonTrackableCheckOperationCompleted);
            }
            this.InvokeAsync("SaleReturnSaleReturnNonTrackableCheck", new object[] {
                        iSaleOrderDetailID,
                        strDealerCode}, this.SaleReturnSaleReturnNonTrackableCheckOperationCompleted, userState);
        }
        
        /// <summary>
        /// Unpacks the finished call and forwards it. Nothing is rethrown here, so a failure is
        /// visible only as the Error value on the event arguments.
        /// </summary>
        private void OnSaleReturnSaleReturnNonTrackableCheckOperationCompleted(object arg) {
            if ((this.SaleReturnSaleReturnNonTrackableCheckCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleReturnSaleReturnNonTrackableCheckCompleted(this, new SaleReturnSaleReturnNonTrackableCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Uses the same document, literal and wrapped binding as the other operations here, under
        /// the shared request and response namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleAnalysisReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SaleAnalysisReport(System.DateTime DateFrom, System.DateTime DateTo, int intChannel, int intSite, int intEmployee, int intDepartment, int intCategory, bool bConReturn, int ReturnsOnly, int miLogedInEmployeeID, string strDealerCode) {
            // Eleven values are packed in declaration order. DateFrom and DateTo share a type, and
            // the channel, site, employee, department, category and ReturnsOnly values are all
            // int, so reordering them here would compile and silently change the report's filters.
            object[] results = Invoke("SaleAnalysisReport", new object[] {
                        DateFrom,
                        DateTo,
                        intChannel,
                        intSite,
                        intEmployee,
                        intDepartment,
                        intCategory,
                        bConReturn,
                        ReturnsOnly,
                        miLogedInEmployeeID,
                        strDealerCode});
            // Returns the report DataSet from the first reply slot, or null if the slot is empty.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Shortcut that passes a null userState.
        /// </summary>
        public void SaleAnalysisReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int intChannel, int intSite, int intEmployee, int intDepartment, int intCategory, bool bConReturn, int ReturnsOnly, int miLogedInEmployeeID, string strDealerCode) {
            this.SaleAnalysisReportAsync(DateFrom, DateTo, intChannel, intSite, intEmployee, intDepartment, intCategory, bConReturn, ReturnsOnly, miLogedInEmployeeID, strDealerCode, null);
        }

        /// <summary>
        /// Same sequence as the other async starters: create the callback once, then queue the
        /// eleven arguments together with the caller's token.
        /// </summary>
        public void SaleAnalysisReportAsync(System.DateTime DateFrom, System.DateTime DateTo, int intChannel, int intSite, int intEmployee, int intDepartment, int intCategory, bool bConReturn, int ReturnsOnly, int miLogedInEmployeeID, string strDealerCode, object userState) {
            if ((this.SaleAnalysisReportOperationCompleted == null)) {
                this.SaleAnalysisReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleAnalysisReportOperationCompleted);
            }
            // This array must list the arguments in the same order as the blocking
            // SaleAnalysisReport call, so both paths send an identical request.
            this.InvokeAsync("SaleAnalysisReport", new object[] {
                        DateFrom,
                        DateTo,
                        intChannel,
                        intSite,
                        intEmployee,
                        intDepartment,
                        intCategory,
                        bConReturn,
                        ReturnsOnly,
                        miLogedInEmployeeID,
                        strDealerCode}, this.SaleAnalysisReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the finished report call to SaleAnalysisReportCompleted when a handler is
        /// attached. Otherwise the reply and any error are discarded.
        /// </summary>
        private void OnSaleAnalysisReportOperationCompleted(object arg) {
            if ((this.SaleAnalysisReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleAnalysisReportCompleted(this, new SaleAnalysisReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends four separate text fields for one sale order in a single request. Note,
        /// InternalNote, DeliveryInstruction and OrderValidationNote are all strings, so their
        /// position in the array is the only thing that routes each text to its own field.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateSaleNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object UpdateSaleNote(int SaleOrderID, string Note, string InternalNote, string DeliveryInstruction, string OrderValidationNote, string strDealerCode) {
            object[] results = Invoke("UpdateSaleNote", new object[] {
                        SaleOrderID,
                        Note,
                        InternalNote,
                        DeliveryInstruction,
                        OrderValidationNote,
                        strDealerCode});
            // Unlike the other blocking calls here, the reply is returned uncast as object.
            // Callers must check its runtime type before using it.
            return results[0];
        }
        
        /// <summary>
        /// Passes a null token to the full overload.
        /// </summary>
        public void UpdateSaleNoteAsync(int SaleOrderID, string Note, string InternalNote, string DeliveryInstruction, string OrderValidationNote, string strDealerCode) {
            this.UpdateSaleNoteAsync(SaleOrderID, Note, InternalNote, DeliveryInstruction, OrderValidationNote, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback on first use, then queues the sale order id, the four texts and the
        /// dealer code, in signature order.
        /// </summary>
        public void UpdateSaleNoteAsync(int SaleOrderID, string Note, string InternalNote, string DeliveryInstruction, string OrderValidationNote, string strDealerCode, object userState) {
            if ((this.UpdateSaleNoteOperationCompleted == null)) {
                this.UpdateSaleNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUpdateSaleNoteOperationCompleted);
            }
            this.InvokeAsync("UpdateSaleNote", new object[] {
                        SaleOrderID,
                        Note,
                        InternalNote,
                        DeliveryInstruction,
                        OrderValidationNote,
                        strDealerCode}, this.UpdateSaleNoteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises UpdateSaleNoteCompleted only if someone has subscribed.
        /// </summary>
        private void OnUpdateSaleNoteOperationCompleted(object arg) {
            if ((this.UpdateSaleNoteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.UpdateSaleNoteCompleted(this, new UpdateSaleNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches return reasons for iReturnReasonID and the dealer code. The id is sent as given,
        /// so any filtering on it happens remotely.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnReasonList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ReturnReasonList(int iReturnReasonID, string strDealerCode) {
            object[] results = Invoke("ReturnReasonList", new object[] {
                        iReturnReasonID,
                        strDealerCode});
            // Casts the first reply slot to DataSet; an empty slot gives null.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Calls the token overload with null.
        /// </summary>
        public void ReturnReasonListAsync(int iReturnReasonID, string strDealerCode) {
            this.ReturnReasonListAsync(iReturnReasonID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback once, then queues the id and dealer code.
        /// </summary>
        public void ReturnReasonListAsync(int iReturnReasonID, string strDealerCode, object userState) {
            if ((this.ReturnReasonListOperationCompleted == null)) {
                this.ReturnReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnReasonListOperationCompleted);
            }
            this.InvokeAsync("ReturnReasonList", new object[] {
                        iReturnReasonID,
                        strDealerCode}, this.ReturnReasonListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the completed list call to ReturnReasonListCompleted, or drops it when no
        /// handler is attached.
        /// </summary>
        private void OnReturnReasonListOperationCompleted(object arg) {
            if ((this.ReturnReasonListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReturnReasonListCompleted(this, new ReturnReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Uploads a DataSet of changes and returns the server's bool answer. The whole DataSet is
        /// serialized into the request body, so its size sets the message size, and the call blocks
        /// until the server replies.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnReasonSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ReturnReasonSave(DataSet dsChanges, string strDealerCode) {
            object[] results = Invoke("ReturnReasonSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // The cast unboxes results[0], so that slot must hold a boxed bool. A null value there
            // throws NullReferenceException rather than reading as false.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Shortcut with a null userState.
        /// </summary>
        public void ReturnReasonSaveAsync(DataSet dsChanges, string strDealerCode) {
            this.ReturnReasonSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback on first use, then queues the changes and dealer code. The bool
        /// answer arrives only in ReturnReasonSaveCompleted.
        /// </summary>
        public void ReturnReasonSaveAsync(DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.ReturnReasonSaveOperationCompleted == null)) {
                this.ReturnReasonSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnReasonSaveOperationCompleted);
            }
            this.InvokeAsync("ReturnReasonSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ReturnReasonSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the finished save to its event. Without a subscriber, the bool result and any
        /// error are lost.
        /// </summary>
        private void OnReturnReasonSaveOperationCompleted(object arg) {
            if ((this.ReturnReasonSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReturnReasonSaveCompleted(this, new ReturnReasonSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Mirrors ReturnReasonList for clawback reasons: the id and dealer code go out by
        /// position, and a DataSet comes back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ClawbackReasonList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet ClawbackReasonList(int iClawbackReasonID, string strDealerCode) {
            object[] results = Invoke("ClawbackReasonList", new object[] {
                        iClawbackReasonID,
                        strDealerCode});
            // Reference cast of the first reply slot; null passes through as null.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Calls the token overload with null.
        /// </summary>
        public void ClawbackReasonListAsync(int iClawbackReasonID, string strDealerCode) {
            this.ClawbackReasonListAsync(iClawbackReasonID, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazy callback creation followed by queuing, as in the other async starters.
        /// </summary>
        public void ClawbackReasonListAsync(int iClawbackReasonID, string strDealerCode, object userState) {
            if ((this.ClawbackReasonListOperationCompleted == null)) {
                this.ClawbackReasonListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnClawbackReasonListOperationCompleted);
            }
            this.InvokeAsync("ClawbackReasonList", new object[] {
                        iClawbackReasonID,
                        strDealerCode}, this.ClawbackReasonListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ClawbackReasonListCompleted when it has subscribers.
        /// </summary>
        private void OnClawbackReasonListOperationCompleted(object arg) {
            if ((this.ClawbackReasonListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ClawbackReasonListCompleted(this, new ClawbackReasonListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Mirrors ReturnReasonSave: sends the whole changes DataSet and blocks until the server
        /// returns a bool.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ClawbackReasonSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ClawbackReasonSave(DataSet dsChanges, string strDealerCode) {
            object[] results = Invoke("ClawbackReasonSave", new object[] {
                        dsChanges,
                        strDealerCode});
            // Unboxes the first slot as bool; a missing value throws instead of giving false.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Passes null as the token.
        /// </summary>
        public void ClawbackReasonSaveAsync(DataSet dsChanges, string strDealerCode) {
            this.ClawbackReasonSaveAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback once, then queues the DataSet and dealer code for background
        /// sending.
        /// </summary>
        public void ClawbackReasonSaveAsync(DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.ClawbackReasonSaveOperationCompleted == null)) {
                this.ClawbackReasonSaveOperationCompleted = new System.Threading.SendOrPostCallback(this.OnClawbackReasonSaveOperationCompleted);
            }
            this.InvokeAsync("ClawbackReasonSave", new object[] {
                        dsChanges,
                        strDealerCode}, this.ClawbackReasonSaveOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the save outcome to ClawbackReasonSaveCompleted if anyone is listening.
        /// </summary>
        private void OnClawbackReasonSaveOperationCompleted(object arg) {
            if ((this.ClawbackReasonSaveCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ClawbackReasonSaveCompleted(this, new ClawbackReasonSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends five arguments, three of them bool: UseDealerPriceasCost, WithDetail and
        /// allownonStaffCommission. Because they share a type, swapping any two in the array would
        /// compile and still change the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SalePipeLineSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SalePipeLineSearch(int ChannelID, bool UseDealerPriceasCost, bool WithDetail, string DealerCode, bool allownonStaffCommission) {
            // The array order follows the signature, and Invoke relies on that order to fill the
            // matching request elements.
            object[] results = Invoke("SalePipeLineSearch", new object[] {
                        ChannelID,
                        UseDealerPriceasCost,
                        WithDetail,
                        DealerCode,
                        allownonStaffCommission});
            // Returns the pipeline DataSet from the first reply slot.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Shortcut with a null userState.
        /// </summary>
        public void SalePipeLineSearchAsync(int ChannelID, bool UseDealerPriceasCost, bool WithDetail, string DealerCode, bool allownonStaffCommission) {
            this.SalePipeLineSearchAsync(ChannelID, UseDealerPriceasCost, WithDetail, DealerCode, allownonStaffCommission, null);
        }
        
        /// <summary>
        /// Creates the callback on first use, then queues the five values in the same order as the
        /// blocking call.
        /// </summary>
        public void SalePipeLineSearchAsync(int ChannelID, bool UseDealerPriceasCost, bool WithDetail, string DealerCode, bool allownonStaffCommission, object userState) {
            if ((this.SalePipeLineSearchOperationCompleted == null)) {
                this.SalePipeLineSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSalePipeLineSearchOperationCompleted);
            }
            this.InvokeAsync("SalePipeLineSearch", new object[] {
                        ChannelID,
                        UseDealerPriceasCost,
                        WithDetail,
                        DealerCode,
                        allownonStaffCommission}, this.SalePipeLineSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SalePipeLineSearchCompleted with the reply, error, cancel flag and token.
        /// </summary>
        private void OnSalePipeLineSearchOperationCompleted(object arg) {
            if ((this.SalePipeLineSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SalePipeLineSearchCompleted(this, new SalePipeLineSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Adds DetailType and EmployeeID in front of the flags that SalePipeLineSearch also sends.
        /// DetailType is a plain int passed through unchecked, so the client does not restrict
        /// which values are sent.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SalePipeLineDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet SalePipeLineDetail(int DetailType, int ChannelID, int EmployeeID, bool UseDealerPriceasCost, string DealerCode, bool allownonStaffCommission) {
            // Six values in signature order: three ints, a bool, the dealer code and a final bool.
            object[] results = Invoke("SalePipeLineDetail", new object[] {
                        DetailType,
                        ChannelID,
                        EmployeeID,
                        UseDealerPriceasCost,
                        DealerCode,
                        allownonStaffCommission});
            // Returns the detail DataSet from results[0].
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as the caller token.
        /// </summary>
        public void SalePipeLineDetailAsync(int DetailType, int ChannelID, int EmployeeID, bool UseDealerPriceasCost, string DealerCode, bool allownonStaffCommission) {
            this.SalePipeLineDetailAsync(DetailType, ChannelID, EmployeeID, UseDealerPriceasCost, DealerCode, allownonStaffCommission, null);
        }
        
        /// <summary>
        /// Lazily builds the callback, then queues the six arguments.
        /// </summary>
        public void SalePipeLineDetailAsync(int DetailType, int ChannelID, int EmployeeID, bool UseDealerPriceasCost, string DealerCode, bool allownonStaffCommission, object userState) {
            if ((this.SalePipeLineDetailOperationCompleted == null)) {
                this.SalePipeLineDetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSalePipeLineDetailOperationCompleted);
            }
            this.InvokeAsync("SalePipeLineDetail", new object[] {
                        DetailType,
                        ChannelID,
                        EmployeeID,
                        UseDealerPriceasCost,
                        DealerCode,
                        allownonStaffCommission}, this.SalePipeLineDetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the detail result to SalePipeLineDetailCompleted, or discards it when no
        /// handler is attached.
        /// </summary>
        private void OnSalePipeLineDetailOperationCompleted(object arg) {
            if ((this.SalePipeLineDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SalePipeLineDetailCompleted(this, new SalePipeLineDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Requests a report for the FromDate to ToDate range, filtered by four int ids. SiteID,
        /// RegionID, HandsetID and TariffID are adjacent and share a type, so their order in the
        /// array is what keeps each filter correct.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TariffHandsetReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet TariffHandsetReport(System.DateTime FromDate, System.DateTime ToDate, int SiteID, int RegionID, int HandsetID, int TariffID, string strDealerCode) {
            // Seven values go out in signature order, with the dealer code last.
            object[] results = Invoke("TariffHandsetReport", new object[] {
                        FromDate,
                        ToDate,
                        SiteID,
                        RegionID,
                        HandsetID,
                        TariffID,
                        strDealerCode});
            // Returns the report DataSet, or null if the reply slot is empty.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Calls the token overload with null.
        /// </summary>
        public void TariffHandsetReportAsync(System.DateTime FromDate, System.DateTime ToDate, int SiteID, int RegionID, int HandsetID, int TariffID, string strDealerCode) {
            this.TariffHandsetReportAsync(FromDate, ToDate, SiteID, RegionID, HandsetID, TariffID, strDealerCode, null);
        }
        
        /// <summary>
        /// Creates the callback once, then queues the range, the four ids and the dealer code.
        /// </summary>
        public void TariffHandsetReportAsync(System.DateTime FromDate, System.DateTime ToDate, int SiteID, int RegionID, int HandsetID, int TariffID, string strDealerCode, object userState) {
            if ((this.TariffHandsetReportOperationCompleted == null)) {
                this.TariffHandsetReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTariffHandsetReportOperationCompleted);
            }
            this.InvokeAsync("TariffHandsetReport", new object[] {
                        FromDate,
                        ToDate,
                        SiteID,
                        RegionID,
                        HandsetID,
                        TariffID,
                        strDealerCode}, this.TariffHandsetReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises TariffHandsetReportCompleted only when subscribed.
        /// </summary>
        private void OnTariffHandsetReportOperationCompleted(object arg) {
            if ((this.TariffHandsetReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TariffHandsetReportCompleted(this, new TariffHandsetReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Asks the server to run GPCalculate for one channel, site, employee and sale date, and
        /// returns its bool result. The calling thread waits for the whole remote run.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPCalculate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool GPCalculate(int intChannelID, int intSiteID, int intEmployeeID, System.DateTime dtSaleDate, string strDealerCode) {
            object[] results = Invoke("GPCalculate", new object[] {
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        dtSaleDate,
                        strDealerCode});
            // Unboxes the reply as bool; a null first slot throws instead of reading as false.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Shortcut that passes a null token.
        /// </summary>
        public void GPCalculateAsync(int intChannelID, int intSiteID, int intEmployeeID, System.DateTime dtSaleDate, string strDealerCode) {
            this.GPCalculateAsync(intChannelID, intSiteID, intEmployeeID, dtSaleDate, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the callback on first use, then queues the five arguments so the calling thread
        /// is not blocked during the calculation.
        /// </summary>
        public void GPCalculateAsync(int intChannelID, int intSiteID, int intEmployeeID, System.DateTime dtSaleDate, string strDealerCode, object userState) {
            if ((this.GPCalculateOperationCompleted == null)) {
                this.GPCalculateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPCalculateOperationCompleted);
            }
            this.InvokeAsync("GPCalculate", new object[] {
                        intChannelID,
                        intSiteID,
                        intEmployeeID,
                        dtSaleDate,
                        strDealerCode}, this.GPCalculateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards the outcome to GPCalculateCompleted. With no subscriber, both the bool and any
        /// error are dropped.
        /// </summary>
        private void OnGPCalculateOperationCompleted(object arg) {
            if ((this.GPCalculateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GPCalculateCompleted(this, new GPCalculateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches a company-level DataSet for one date and channel. LoggingEmpID and strDealerCode
        /// are sent alongside, in that order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GPKeyIndicatorsForCompanyList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public DataSet GPKeyIndicatorsForCompanyList(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            // The four values are packed in declaration order; intChannelID and LoggingEmpID are
            // both int, so swapping them would compile but send each id in the other's slot.
            object[] results = Invoke("GPKeyIndicatorsForCompanyList", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode});
            // Returns the DataSet from the first reply slot.
            return ((DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes null as userState.
        /// </summary>
        public void GPKeyIndicatorsForCompanyListAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode) {
            this.GPKeyIndicatorsForCompanyListAsync(dtDateFor, intChannelID, LoggingEmpID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the request without blocking; the result arrives through
        /// GPKeyIndicatorsForCompanyListOperationCompleted.
        /// </summary>
        public void GPKeyIndicatorsForCompanyListAsync(System.DateTime dtDateFor, int intChannelID, int LoggingEmpID, string strDealerCode, object userState) {
            // Created on the first async call and reused for every later one on this proxy.
            if ((this.GPKeyIndicatorsForCompanyListOperationCompleted == null)) {
                this.GPKeyIndicatorsForCompanyListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGPKeyIndicatorsForCompanyListOperationCompleted);
            }
            // Same argument order as the blocking call, followed by the callback and the caller's
            // token.
            this.InvokeAsync("GPKeyIndicatorsForCompanyList", new object[] {
                        dtDateFor,
                        intChannelID,
                        LoggingEmpID,
                        strDealerCode}, this.GPKeyIndicatorsForCompanyListOperationCompleted, userState);
        }
    }
    #pragma warning restore 1591
}
