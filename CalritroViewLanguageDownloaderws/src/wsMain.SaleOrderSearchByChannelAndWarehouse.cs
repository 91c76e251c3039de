/*
 * Gives callers typed entry points to a set of remote sale-order search operations, each sent as a
 * SOAP request through the SoapHttpClientProtocol base class. Each synchronous method packs its
 * arguments, in signature order, into an object array, hands it to Invoke under the operation's
 * name, and casts the first returned element to either a DataSet or a byte array decoded from
 * base64. Each short asynchronous overload forwards a null user state to the full overload, which
 * creates and caches a per-operation SendOrPostCallback on first use and then starts InvokeAsync.
 * When the call ends, the matching private handler unpacks the InvokeCompletedEventArgs and raises
 * that operation's public Completed event with the results, error, cancellation flag and user
 * state. The cached callback fields are the only state this part of the class keeps; each is
 * written once and reused by every later asynchronous call of the same operation.
 */
namespace Calritro.View.Common.ws {
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion delegate for the AllTypes search. It stays null until the first asynchronous
        /// call of that operation creates it, and later calls reuse the same instance, so its
        /// handler is bound once per proxy object.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelWithNoteforAllTypesOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for SaleOrderSearchForChannelWithNoteforAllType, which takes
        /// four more search arguments than the AllTypes variant above. It is filled in only when
        /// its full async overload first runs.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelWithNoteforAllTypeOperationCompleted;
        
        /// <summary>
        /// Cached delegate for the returnable-only search; it routes completion to the handler that
        /// raises SaleOrderSearchForChannelReturnableOnlyCompleted.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelReturnableOnlyOperationCompleted;
        
        /// <summary>
        /// Cached delegate for the channel search whose result arrives as a base64-decoded byte
        /// array rather than a DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteOperationCompleted;
        
        /// <summary>
        /// Cached delegate for the byte-returning channel search that also carries the
        /// isSaleFulFillment flag as its last argument.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteforSaleFulFillmentOperationCompleted;
        
        /// <summary>
        /// Cached delegate for the four-argument warehouse-status search that returns a DataSet.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchByWarehouseStatusOperationCompleted;
        
        /// <summary>
        /// Cached delegate for the four-argument warehouse-status search that returns bytes.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchByWarehouseStatusByteOperationCompleted;
        
        /// <summary>
        /// Cached delegate for the seven-argument warehouse-status overload, whose message name
        /// carries the 1 suffix that keeps it apart from the four-argument byte search.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchByWarehouseStatusByte1OperationCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNoteforAllTypesCompletedEventHandler SaleOrderSearchForChannelWithNoteforAllTypesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNoteforAllTypeCompletedEventHandler SaleOrderSearchForChannelWithNoteforAllTypeCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelReturnableOnlyCompletedEventHandler SaleOrderSearchForChannelReturnableOnlyCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteCompletedEventHandler SaleOrderSearchChannelByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteforSaleFulFillmentCompletedEventHandler SaleOrderSearchChannelByteforSaleFulFillmentCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByWarehouseStatusCompletedEventHandler SaleOrderSearchByWarehouseStatusCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByWarehouseStatusByteCompletedEventHandler SaleOrderSearchByWarehouseStatusByteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchByWarehouseStatusByte1CompletedEventHandler SaleOrderSearchByWarehouseStatusByte1Completed;
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNoteforAllTypesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bStartWith, string strDealerCode, object userState) {
            // The delegate is built on first use only. Keeping it in a field means repeated calls
            // allocate no new callback and all of them share the single handler for this
            // operation.
            if ((this.SaleOrderSearchForChannelWithNoteforAllTypesOperationCompleted == null)) {
                this.SaleOrderSearchForChannelWithNoteforAllTypesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelWithNoteforAllTypesOperationCompleted);
            }
            // Twenty values are sent in signature order. The serializer pairs array slots with the
            // operation's parameters by position, so reordering this array without reordering the
            // parameters would send values under the wrong element names. userState comes back
            // unchanged in the completed event, which lets a caller with several pending calls
            // tell them apart, and it is also the key CancelAsync uses to find the call.
            this.InvokeAsync("SaleOrderSearchForChannelWithNoteforAllTypes", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        Note,
                        LoginUser,
                        AllTypes,
                        bWithInvoiceDetails,
                        bStartWith,
                        strDealerCode}, this.SaleOrderSearchForChannelWithNoteforAllTypesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when InvokeAsync finishes, whether the call succeeded, failed or was cancelled; arg
        /// is the InvokeCompletedEventArgs the base class built for this call, so the cast below
        /// holds for any call started through the overload above.
        /// </summary>
        private void OnSaleOrderSearchForChannelWithNoteforAllTypesOperationCompleted(object arg) {
            // With no subscriber the outcome is dropped silently, so a caller must attach to the
            // Completed event before starting the call to see any result or error.
            if ((this.SaleOrderSearchForChannelWithNoteforAllTypesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation's own
                // event-args type; a failed call therefore does not throw here but shows up in
                // Error for the subscriber to inspect.
                this.SaleOrderSearchForChannelWithNoteforAllTypesCompleted(this, new SaleOrderSearchForChannelWithNoteforAllTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelWithNoteforA" +
            "llType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelWithNoteforAllType(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bSaleSearchCall, bool bShowAll, int SupplierResponseStatus, int SaleOrderType, bool bStartWith, string strDealerCode) {
            // Invoke blocks until the response arrives. The string names the operation described
            // by the SoapDocumentMethod attribute above, and the 24 values must stay in signature
            // order, since the wrapped literal style turns each slot into the child element named
            // after the matching parameter.
            object[] results = this.Invoke("SaleOrderSearchForChannelWithNoteforAllType", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        Note,
                        LoginUser,
                        AllTypes,
                        bWithInvoiceDetails,
                        bSaleSearchCall,
                        bShowAll,
                        SupplierResponseStatus,
                        SaleOrderType,
                        bStartWith,
                        strDealerCode});
            // With one return value the response yields a one-element array; the cast passes a
            // null through unchanged if the service returns no DataSet. A SOAP fault surfaces as
            // an exception from Invoke, so this line runs only after a successful reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNoteforAllTypeAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bSaleSearchCall, bool bShowAll, int SupplierResponseStatus, int SaleOrderType, bool bStartWith, string strDealerCode) {
            // Convenience overload that passes null as userState, so the completed event reports
            // null and this call cannot be told apart from other null-state calls of the same
            // operation.
            this.SaleOrderSearchForChannelWithNoteforAllTypeAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, AllTypes, bWithInvoiceDetails, bSaleSearchCall, bShowAll, SupplierResponseStatus, SaleOrderType, bStartWith, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNoteforAllTypeAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bSaleSearchCall, bool bShowAll, int SupplierResponseStatus, int SaleOrderType, bool bStartWith, string strDealerCode, object userState) {
            // Same lazy set-up as the other operations: the callback is built once and then reused
            // by every later asynchronous call.
            if ((this.SaleOrderSearchForChannelWithNoteforAllTypeOperationCompleted == null)) {
                this.SaleOrderSearchForChannelWithNoteforAllTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelWithNoteforAllTypeOperationCompleted);
            }
            // Sends the same 24 values as the synchronous method, in the same order; the two lists
            // must change together, or the synchronous and asynchronous paths would send different
            // requests for the same inputs.
            this.InvokeAsync("SaleOrderSearchForChannelWithNoteforAllType", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        Note,
                        LoginUser,
                        AllTypes,
                        bWithInvoiceDetails,
                        bSaleSearchCall,
                        bShowAll,
                        SupplierResponseStatus,
                        SaleOrderType,
                        bStartWith,
                        strDealerCode}, this.SaleOrderSearchForChannelWithNoteforAllTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the AllType search, reached through the callback cached in its
        /// field.
        /// </summary>
        private void OnSaleOrderSearchForChannelWithNoteforAllTypeOperationCompleted(object arg) {
            // No subscriber means no work; the finished call's data is simply discarded.
            if ((this.SaleOrderSearchForChannelWithNoteforAllTypeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results is passed whole; on success its first element holds the DataSet, while
                // on failure Error carries the exception instead of one being thrown on this
                // thread.
                this.SaleOrderSearchForChannelWithNoteforAllTypeCompleted(this, new SaleOrderSearchForChannelWithNoteforAllTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelReturnableO" +
            "nly", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelReturnableOnly(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, bool bWithDespatchIDsForReprint, bool bWithInvoiceIDsForReprint, string strDealerCode) {
            // Twenty values: the fourteen common search criteria, then ReturnableSalesOnly,
            // bAllTypes, the three reprint flags and the dealer code. For example, a call with
            // ReturnableSalesOnly true and bSaleRePrint false puts true in slot 15 and false in
            // slot 17, counting from 1.
            object[] results = this.Invoke("SaleOrderSearchForChannelReturnableOnly", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        ReturnableSalesOnly,
                        bAllTypes,
                        bSaleRePrint,
                        bWithDespatchIDsForReprint,
                        bWithInvoiceIDsForReprint,
                        strDealerCode});
            // Cast of the single returned element; a null result passes through, so callers need
            // to check before reading tables from it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelReturnableOnlyAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, bool bWithDespatchIDsForReprint, bool bWithInvoiceIDsForReprint, string strDealerCode) {
            // Forwards with a null userState, leaving the twenty search values in the order of the
            // full overload.
            this.SaleOrderSearchForChannelReturnableOnlyAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, ReturnableSalesOnly, bAllTypes, bSaleRePrint, bWithDespatchIDsForReprint, bWithInvoiceIDsForReprint, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelReturnableOnlyAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, bool bWithDespatchIDsForReprint, bool bWithInvoiceIDsForReprint, string strDealerCode, object userState) {
            // Creates the callback only on the first asynchronous returnable-only call; afterwards
            // the cached delegate is reused.
            if ((this.SaleOrderSearchForChannelReturnableOnlyOperationCompleted == null)) {
                this.SaleOrderSearchForChannelReturnableOnlyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelReturnableOnlyOperationCompleted);
            }
            // The array mirrors the synchronous call above value for value, so both paths reach
            // the service with identical requests.
            this.InvokeAsync("SaleOrderSearchForChannelReturnableOnly", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        ReturnableSalesOnly,
                        bAllTypes,
                        bSaleRePrint,
                        bWithDespatchIDsForReprint,
                        bWithInvoiceIDsForReprint,
                        strDealerCode}, this.SaleOrderSearchForChannelReturnableOnlyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Called once per finished returnable-only request, including cancelled and failed ones.
        /// </summary>
        private void OnSaleOrderSearchForChannelReturnableOnlyOperationCompleted(object arg) {
            // Skipped entirely when nothing is subscribed to
            // SaleOrderSearchForChannelReturnableOnlyCompleted.
            if ((this.SaleOrderSearchForChannelReturnableOnlyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards results, error, cancellation and the caller's userState without
                // inspecting any of them.
                this.SaleOrderSearchForChannelReturnableOnlyCompleted(this, new SaleOrderSearchForChannelReturnableOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByte(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode) {
            // Fifteen values: the fourteen common criteria followed by strDealerCode. The return
            // attribute types the response element as base64Binary, so the serializer decodes it
            // into a byte array before Invoke returns.
            object[] results = this.Invoke("SaleOrderSearchChannelByte", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        strDealerCode});
            // Returns the decoded bytes as received; this method does not unpack them, and what
            // they encode is left to the caller.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode) {
            // Null userState forward for the byte channel search.
            this.SaleOrderSearchChannelByteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, object userState) {
            // Lazy creation of the byte channel search callback, shared by all later asynchronous
            // calls of it.
            if ((this.SaleOrderSearchChannelByteOperationCompleted == null)) {
                this.SaleOrderSearchChannelByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteOperationCompleted);
            }
            // Same fifteen values as the synchronous byte search, in the same order.
            this.InvokeAsync("SaleOrderSearchChannelByte", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        strDealerCode}, this.SaleOrderSearchChannelByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the byte channel search; it runs for success, error and
        /// cancellation alike.
        /// </summary>
        private void OnSaleOrderSearchChannelByteOperationCompleted(object arg) {
            // Raising nothing without a subscriber means an unobserved call leaves no trace.
            if ((this.SaleOrderSearchChannelByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The byte array, if any, stays inside Results; this handler passes it on without
                // reading it.
                this.SaleOrderSearchChannelByteCompleted(this, new SaleOrderSearchChannelByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteforSaleFul" +
            "Fillment", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteforSaleFulFillment(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment) {
            // The same fifteen values as SaleOrderSearchChannelByte plus isSaleFulFillment as the
            // sixteenth, so the two operations share their common criteria while the flag stays
            // last.
            object[] results = this.Invoke("SaleOrderSearchChannelByteforSaleFulFillment", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        strDealerCode,
                        isSaleFulFillment});
            // Decoded base64 result returned as is; a null reply stays null after the cast.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteforSaleFulFillmentAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment) {
            // Forwards all sixteen values with a null userState.
            this.SaleOrderSearchChannelByteforSaleFulFillmentAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, strDealerCode, isSaleFulFillment, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteforSaleFulFillmentAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, object userState) {
            // Builds the fulfillment callback on first use only.
            if ((this.SaleOrderSearchChannelByteforSaleFulFillmentOperationCompleted == null)) {
                this.SaleOrderSearchChannelByteforSaleFulFillmentOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteforSaleFulFillmentOperationCompleted);
            }
            // The flag is again the sixteenth slot, matching the synchronous method.
            this.InvokeAsync("SaleOrderSearchChannelByteforSaleFulFillment", new object[] {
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
                        ChannelID,
                        CustomerCode,
                        CustomerOrderReferenece,
                        strDealerCode,
                        isSaleFulFillment}, this.SaleOrderSearchChannelByteforSaleFulFillmentOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the fulfillment byte search.
        /// </summary>
        private void OnSaleOrderSearchChannelByteforSaleFulFillmentOperationCompleted(object arg) {
            // Does nothing when no handler is attached to the fulfillment Completed event.
            if ((this.SaleOrderSearchChannelByteforSaleFulFillmentCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands the base-class results, error, cancellation flag and userState to the
                // fulfillment-specific event args.
                this.SaleOrderSearchChannelByteforSaleFulFillmentCompleted(this, new SaleOrderSearchChannelByteforSaleFulFillmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchByWarehouseStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchByWarehouseStatus(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            // Only four values: warehouse status, stock site, logged-in employee and dealer code.
            // For example, calling with 3, 12, 45 and "D1" sends the array {3, 12, 45, "D1"}, and
            // the wrapped request holds four child elements in that order.
            object[] results = this.Invoke("SaleOrderSearchByWarehouseStatus", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode});
            // The first and only element of the response array is cast to DataSet; null passes
            // through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchByWarehouseStatusAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            // Null userState forward for the DataSet warehouse-status search.
            this.SaleOrderSearchByWarehouseStatusAsync(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchByWarehouseStatusAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, object userState) {
            // Lazy callback creation, reused by later asynchronous warehouse-status calls.
            if ((this.SaleOrderSearchByWarehouseStatusOperationCompleted == null)) {
                this.SaleOrderSearchByWarehouseStatusOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchByWarehouseStatusOperationCompleted);
            }
            // Same four values and order as the synchronous warehouse-status search.
            this.InvokeAsync("SaleOrderSearchByWarehouseStatus", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode}, this.SaleOrderSearchByWarehouseStatusOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the DataSet warehouse-status search.
        /// </summary>
        private void OnSaleOrderSearchByWarehouseStatusOperationCompleted(object arg) {
            // Without a subscriber the finished result is discarded.
            if ((this.SaleOrderSearchByWarehouseStatusCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Copies the outcome into the warehouse-status event args for the subscriber.
                this.SaleOrderSearchByWarehouseStatusCompleted(this, new SaleOrderSearchByWarehouseStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchByWarehouseStatusByt" +
            "e", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchByWarehouseStatusByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            // Same four inputs as SaleOrderSearchByWarehouseStatus, but the result is base64 text
            // decoded into bytes instead of a DataSet.
            object[] results = this.Invoke("SaleOrderSearchByWarehouseStatusByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode});
            // Returns the decoded bytes unchanged.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchByWarehouseStatusByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode) {
            // Null userState forward for the four-argument byte warehouse search.
            this.SaleOrderSearchByWarehouseStatusByteAsync(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchByWarehouseStatusByteAsync(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, object userState) {
            // Creates the four-argument byte callback once; the seven-argument overload has its
            // own field and handler.
            if ((this.SaleOrderSearchByWarehouseStatusByteOperationCompleted == null)) {
                this.SaleOrderSearchByWarehouseStatusByteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchByWarehouseStatusByteOperationCompleted);
            }
            // Uses the plain operation name, so this path reaches the four-argument operation, not
            // the WithCodes one.
            this.InvokeAsync("SaleOrderSearchByWarehouseStatusByte", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode}, this.SaleOrderSearchByWarehouseStatusByteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the four-argument byte warehouse search.
        /// </summary>
        private void OnSaleOrderSearchByWarehouseStatusByteOperationCompleted(object arg) {
            // Skipped when nothing listens on SaleOrderSearchByWarehouseStatusByteCompleted.
            if ((this.SaleOrderSearchByWarehouseStatusByteCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Passes the results and status through unchanged.
                this.SaleOrderSearchByWarehouseStatusByteCompleted(this, new SaleOrderSearchByWarehouseStatusByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchByWarehouseStatusWit" +
            "hCodesByte", RequestElementName="SaleOrderSearchByWarehouseStatusWithCodesByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchByWarehouseStatusWithCodesByteResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchByWarehouseStatusWithCodesByteResult", DataType="base64Binary")]
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchByWarehouseStatusByte1")]
        public byte[] SaleOrderSearchByWarehouseStatusByte(
                    int iWarehouseStatus, 
                    int iStockSiteID, 
                    int LogedInEmployeeID, 
                    string strDealerCode, 
                    string strProductBarcode, 
                    int iSearchType, 
                    int iDisplayRecords) {
            // This overload shares its C# name with the four-argument byte search, so Invoke is
            // given the MessageName SaleOrderSearchByWarehouseStatusByte1 from the WebMethod
            // attribute to select this method's metadata. On the wire the SOAP action and the
            // request and response elements use the WithCodesByte names set in the attribute. The
            // seven values follow the signature: the four warehouse inputs, then barcode, search
            // type and display records.
            object[] results = this.Invoke("SaleOrderSearchByWarehouseStatusByte1", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        iSearchType,
                        iDisplayRecords});
            // The returned array is the decoded content of the
            // SaleOrderSearchByWarehouseStatusWithCodesByteResult element.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchByWarehouseStatusByte1Async(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, int iSearchType, int iDisplayRecords) {
            // Forwards with a null userState; the seven values keep the order of the synchronous
            // overload.
            this.SaleOrderSearchByWarehouseStatusByte1Async(iWarehouseStatus, iStockSiteID, LogedInEmployeeID, strDealerCode, strProductBarcode, iSearchType, iDisplayRecords, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchByWarehouseStatusByte1Async(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, int iSearchType, int iDisplayRecords, object userState) {
            // This overload keeps its own callback field, so its completions are raised on the
            // Byte1 event and never on the four-argument byte event.
            if ((this.SaleOrderSearchByWarehouseStatusByte1OperationCompleted == null)) {
                this.SaleOrderSearchByWarehouseStatusByte1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchByWarehouseStatusByte1OperationCompleted);
            }
            // Passes the MessageName rather than the C# method name, so the base class resolves
            // the seven-argument operation instead of the four-argument one.
            this.InvokeAsync("SaleOrderSearchByWarehouseStatusByte1", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        iSearchType,
                        iDisplayRecords}, this.SaleOrderSearchByWarehouseStatusByte1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the seven-argument warehouse-status byte search.
        /// </summary>
        private void OnSaleOrderSearchByWarehouseStatusByte1OperationCompleted(object arg) {
            // Nothing is raised when no handler is attached to
            // SaleOrderSearchByWarehouseStatusByte1Completed.
            if ((this.SaleOrderSearchByWarehouseStatusByte1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Wraps the base-class outcome in the Byte1 event args, leaving the byte result
                // inside Results for the subscriber.
                this.SaleOrderSearchByWarehouseStatusByte1Completed(this, new SaleOrderSearchByWarehouseStatusByte1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
