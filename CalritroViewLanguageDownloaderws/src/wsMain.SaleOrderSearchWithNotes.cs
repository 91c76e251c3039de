#pragma warning disable 1591

namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Cached completion delegate for the SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag
        /// operation. It stays null until the first asynchronous call creates it, and that same
        /// instance then serves every later call on this proxy.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the Flag1 operation. Both Flag1Async overloads share it,
        /// because the shorter overload forwards to the longer one, which does the lazy creation.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1OperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the byte-returning fulfilment search with a single note.
        /// It is null until that operation is first started asynchronously.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteforSaleFulFillmentWithNoteOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the fulfilment search variant with the longer argument
        /// list, created lazily in the same way as the others.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteforSaleFulFillmentWithNotesOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the DataSet-returning returnable-only search with the
        /// shorter argument list.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelReturnableOnlyWithNoteOperationCompleted;
        
        /// <summary>
        /// Cached completion delegate for the returnable-only search with the longer argument list.
        /// Like the other five, it is only ever assigned once per proxy instance.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelReturnableOnlyWithNotesOperationCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompletedEventHandler SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1CompletedEventHandler SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Completed;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompletedEventHandler SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompletedEventHandler SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelReturnableOnlyWithNoteCompletedEventHandler SaleOrderSearchForChannelReturnableOnlyWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelReturnableOnlyWithNotesCompletedEventHandler SaleOrderSearchForChannelReturnableOnlyWithNotesCompleted;
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, bool binvoiceDtl, int SaleOrderType, string strDealerCode, object userState) {
            // The delegate is created only when the field is still null, so repeated asynchronous
            // calls reuse one delegate instead of allocating a new one each time.
            if ((this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagOperationCompleted == null)) {
                // The delegate targets the private completion method below. InvokeAsync runs it
                // through the synchronization context captured when the call started, so handlers
                // run on that context (for example a UI thread) when one is present.
                this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagOperationCompleted);
            }
            // The operation name selects the SOAP method metadata, and the array is serialized
            // positionally, so these 15 entries must keep that method's parameter order. This
            // overload sends bSaleSearchCall and no bAllTypes, unlike the Flag1 operation. The
            // call returns at once; the outcome arrives only through the Completed event, and
            // userState comes back in its arguments and is the key CancelAsync takes.
            this.InvokeAsync("SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        Note,
                        LoginUser,
                        bShowAll,
                        bSaleSearchCall,
                        binvoiceDtl,
                        SaleOrderType,
                        strDealerCode}, this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once the request ends, whether it succeeded, failed or was cancelled. arg is the
        /// completion object the base class built for this call.
        /// </summary>
        private void OnSaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagOperationCompleted(object arg) {
            // With no subscriber, the whole outcome, including any Error, is dropped without
            // notice.
            if ((this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompleted != null)) {
                // InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                // what the base class supplies for calls started above.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results holds the raw deserialized response values, passed along with Error,
                // Cancelled and UserState unchanged. Nothing is checked here, so a failed or
                // cancelled call still raises the event, with Error or Cancelled set.
                this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompleted(this, new SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerWithNotewith" +
            "InvoiceDtlFlag1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, bool bShowAll, bool binvoiceDtl, int SaleOrderType, string strDealerCode) {
            // Blocks until the response arrives. The name ends in 1 to match the MessageName
            // attribute above, which is how the base class finds this method's metadata. That is
            // why the argument list here (bAllTypes at position 9, no bSaleSearchCall) matches the
            // Flag1Async overloads rather than the Flag asynchronous method. A SOAP fault from the
            // service surfaces as a SoapException thrown from Invoke.
            object[] results = this.Invoke("SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        bAllTypes,
                        Note,
                        LoginUser,
                        bShowAll,
                        binvoiceDtl,
                        SaleOrderType,
                        strDealerCode});
            // Invoke returns the deserialized response values with the method's return value at
            // index 0. A null there passes through the cast unchanged, while a value of another
            // type would throw InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, bool bShowAll, bool binvoiceDtl, int SaleOrderType, string strDealerCode) {
            // Convenience overload that forwards every argument unchanged with a null userState.
            // Completed handlers then see a null UserState, so calls started this way cannot be
            // told apart by their state.
            this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Async(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, bAllTypes, Note, LoginUser, bShowAll, binvoiceDtl, SaleOrderType, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, bool bShowAll, bool binvoiceDtl, int SaleOrderType, string strDealerCode, object userState) {
            // Same lazy, create-once handling of the cached delegate as the other asynchronous
            // starters; without it, InvokeAsync would receive a null callback.
            if ((this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1OperationCompleted == null)) {
                // The delegate points at the Flag1 completion method, so the Flag1 Completed event
                // is raised, not the Flag one.
                this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1OperationCompleted);
            }
            // Uses the same operation name and the same 15-entry argument order as the synchronous
            // method above. The blocking and non-blocking paths therefore resolve to the same SOAP
            // metadata and send identical request bodies.
            this.InvokeAsync("SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        bAllTypes,
                        Note,
                        LoginUser,
                        bShowAll,
                        binvoiceDtl,
                        SaleOrderType,
                        strDealerCode}, this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion target for Flag1 calls, run through the synchronization context captured when
        /// InvokeAsync started.
        /// </summary>
        private void OnSaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1OperationCompleted(object arg) {
            // Skips all work when nobody listens; the response and any error are then lost.
            if ((this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Completed != null)) {
                // Reads Results, Error, Cancelled and UserState from the base completion object
                // passed in by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards the four values unchanged into the Flag1-specific argument type,
                // leaving all result handling to subscribers.
                this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1Completed(this, new SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteforSaleFulFi" +
            "llmentWithNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteforSaleFulFillmentWithNote(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, string Note, int LoginUser) {
            // The return attribute declares the response element as base64Binary, so the
            // XmlSerializer decodes its base64 text into a byte array. No meaning is given to
            // those bytes here. The 18 entries must stay in declaration order, with strDealerCode
            // before isSaleFulFillment and LoginUser last.
            object[] results = this.Invoke("SaleOrderSearchChannelByteforSaleFulFillmentWithNote", new object[] {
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
                        isSaleFulFillment,
                        Note,
                        LoginUser});
            // Index 0 holds the decoded bytes. A null element passes through the cast as null
            // rather than as an empty array.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteforSaleFulFillmentWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, string Note, int LoginUser) {
            // Forwards all 18 arguments with a null userState, so this call gives nothing that can
            // be passed to CancelAsync to target it.
            this.SaleOrderSearchChannelByteforSaleFulFillmentWithNoteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, strDealerCode, isSaleFulFillment, Note, LoginUser, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteforSaleFulFillmentWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, string Note, int LoginUser, object userState) {
            // Creates the completion delegate only on the first asynchronous fulfilment search;
            // later calls reuse the stored one.
            if ((this.SaleOrderSearchChannelByteforSaleFulFillmentWithNoteOperationCompleted == null)) {
                // Binds the delegate to the completion method that raises the WithNote Completed
                // event.
                this.SaleOrderSearchChannelByteforSaleFulFillmentWithNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteforSaleFulFillmentWithNoteOperationCompleted);
            }
            // Same operation name and the same 18-entry order as the synchronous fulfilment
            // search. The callback and userState travel alongside the arguments and are not
            // serialized.
            this.InvokeAsync("SaleOrderSearchChannelByteforSaleFulFillmentWithNote", new object[] {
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
                        isSaleFulFillment,
                        Note,
                        LoginUser}, this.SaleOrderSearchChannelByteforSaleFulFillmentWithNoteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion target for the fulfilment search with a single note.
        /// </summary>
        private void OnSaleOrderSearchChannelByteforSaleFulFillmentWithNoteOperationCompleted(object arg) {
            // A missing subscriber means the decoded bytes and any error go nowhere.
            if ((this.SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompleted != null)) {
                // Casts the callback argument back to the completion type InvokeAsync supplied.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The typed argument receives the raw Results array; extracting the byte array
                // from it is left to that type and its subscribers.
                this.SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompleted(this, new SaleOrderSearchChannelByteforSaleFulFillmentWithNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteforSaleFulFi" +
            "llmentWithNotes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteforSaleFulFillmentWithNotes(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, int SupplierRespondStatus, bool bStartWith) {
            // Sends 22 entries: the 18 of the single-note fulfilment search in the same order,
            // followed by bShowAll, bSaleSearchCall, SupplierRespondStatus and bStartWith.
            // Appending rather than inserting keeps the shared prefix aligned, but any reordering
            // would silently send values under the wrong element names.
            object[] results = this.Invoke("SaleOrderSearchChannelByteforSaleFulFillmentWithNotes", new object[] {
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
                        isSaleFulFillment,
                        Note,
                        LoginUser,
                        bShowAll,
                        bSaleSearchCall,
                        SupplierRespondStatus,
                        bStartWith});
            // Returns the base64-decoded bytes at index 0, or null when the response carries none.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteforSaleFulFillmentWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, int SupplierRespondStatus, bool bStartWith) {
            // Forwards all 22 arguments plus a null userState to the full overload below.
            this.SaleOrderSearchChannelByteforSaleFulFillmentWithNotesAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, strDealerCode, isSaleFulFillment, Note, LoginUser, bShowAll, bSaleSearchCall, SupplierRespondStatus, bStartWith, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteforSaleFulFillmentWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, bool isSaleFulFillment, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, int SupplierRespondStatus, bool bStartWith, object userState) {
            // Lazy, create-once delegate setup, as for the other operations.
            if ((this.SaleOrderSearchChannelByteforSaleFulFillmentWithNotesOperationCompleted == null)) {
                // Targets the completion method that raises the WithNotes fulfilment event.
                this.SaleOrderSearchChannelByteforSaleFulFillmentWithNotesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteforSaleFulFillmentWithNotesOperationCompleted);
            }
            // The argument order must match the synchronous method exactly, because both paths use
            // the same operation name and so the same parameter metadata.
            this.InvokeAsync("SaleOrderSearchChannelByteforSaleFulFillmentWithNotes", new object[] {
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
                        isSaleFulFillment,
                        Note,
                        LoginUser,
                        bShowAll,
                        bSaleSearchCall,
                        SupplierRespondStatus,
                        bStartWith}, this.SaleOrderSearchChannelByteforSaleFulFillmentWithNotesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion target for the 22-argument fulfilment search.
        /// </summary>
        private void OnSaleOrderSearchChannelByteforSaleFulFillmentWithNotesOperationCompleted(object arg) {
            // Raises nothing when no handler is attached.
            if ((this.SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompleted != null)) {
                // The cast relies on the base class passing its own completion type to this
                // callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error, Cancelled and UserState pass through as received, so handlers must check
                // them before reading any result.
                this.SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompleted(this, new SaleOrderSearchChannelByteforSaleFulFillmentWithNotesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelReturnableOnl" +
            "yWithNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelReturnableOnlyWithNote(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, string Note, int LoginUser, string strDealerCode) {
            // Returns a DataSet and sends 20 entries. ReturnableSalesOnly, bAllTypes and
            // bSaleRePrint sit between CustomerOrderReferenece and Note, and strDealerCode comes
            // last, unlike the byte-returning searches, where strDealerCode comes before the flag
            // that follows it. The argument order here is independent of theirs.
            object[] results = this.Invoke("SaleOrderSearchForChannelReturnableOnlyWithNote", new object[] {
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
                        Note,
                        LoginUser,
                        strDealerCode});
            // Index 0 is the deserialized DataSet; a null passes through the cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelReturnableOnlyWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, string Note, int LoginUser, string strDealerCode) {
            // Forwards the 20 arguments with a null userState.
            this.SaleOrderSearchForChannelReturnableOnlyWithNoteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, ReturnableSalesOnly, bAllTypes, bSaleRePrint, Note, LoginUser, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelReturnableOnlyWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, string Note, int LoginUser, string strDealerCode, object userState) {
            // Builds the completion delegate once, on the first asynchronous returnable-only
            // search.
            if ((this.SaleOrderSearchForChannelReturnableOnlyWithNoteOperationCompleted == null)) {
                // The delegate raises the returnable-only WithNote Completed event.
                this.SaleOrderSearchForChannelReturnableOnlyWithNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelReturnableOnlyWithNoteOperationCompleted);
            }
            // The same 20-entry order as the synchronous form keeps both paths serializing
            // identical requests.
            this.InvokeAsync("SaleOrderSearchForChannelReturnableOnlyWithNote", new object[] {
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
                        Note,
                        LoginUser,
                        strDealerCode}, this.SaleOrderSearchForChannelReturnableOnlyWithNoteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion target for the 20-argument returnable-only search.
        /// </summary>
        private void OnSaleOrderSearchForChannelReturnableOnlyWithNoteOperationCompleted(object arg) {
            // With no subscriber, the DataSet result and any fault are discarded.
            if ((this.SaleOrderSearchForChannelReturnableOnlyWithNoteCompleted != null)) {
                // Restores the base completion type that InvokeAsync passed as the callback
                // argument.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Hands all four completion values unchanged to the typed event argument.
                this.SaleOrderSearchForChannelReturnableOnlyWithNoteCompleted(this, new SaleOrderSearchForChannelReturnableOnlyWithNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelReturnableOnl" +
            "yWithNotes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelReturnableOnlyWithNotes(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, int iChannelID, bool bRetailReturn, bool bStartWith, string strDealerCode) {
            // Sends 25 entries. ChannelID at position 12 and iChannelID at position 22 both go out
            // as separate elements, so swapping them changes what the service receives without any
            // error on this side. bShowAll, bSaleSearchCall, iChannelID, bRetailReturn and
            // bStartWith come between LoginUser and the trailing strDealerCode.
            object[] results = this.Invoke("SaleOrderSearchForChannelReturnableOnlyWithNotes", new object[] {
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
                        Note,
                        LoginUser,
                        bShowAll,
                        bSaleSearchCall,
                        iChannelID,
                        bRetailReturn,
                        bStartWith,
                        strDealerCode});
            // Index 0 carries the DataSet result; a response of another type would raise
            // InvalidCastException here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelReturnableOnlyWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, int iChannelID, bool bRetailReturn, bool bStartWith, string strDealerCode) {
            // Forwards all 25 arguments plus a null userState.
            this.SaleOrderSearchForChannelReturnableOnlyWithNotesAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, ReturnableSalesOnly, bAllTypes, bSaleRePrint, Note, LoginUser, bShowAll, bSaleSearchCall, iChannelID, bRetailReturn, bStartWith, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelReturnableOnlyWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, bool ReturnableSalesOnly, bool bAllTypes, bool bSaleRePrint, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, int iChannelID, bool bRetailReturn, bool bStartWith, string strDealerCode, object userState) {
            // Same lazy initialisation of the cached callback field as the other asynchronous
            // starters.
            if ((this.SaleOrderSearchForChannelReturnableOnlyWithNotesOperationCompleted == null)) {
                // Points the callback at the completion method for the 25-argument returnable-only
                // search.
                this.SaleOrderSearchForChannelReturnableOnlyWithNotesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelReturnableOnlyWithNotesOperationCompleted);
            }
            // Mirrors the synchronous argument order so that both paths match the operation's
            // parameter metadata.
            this.InvokeAsync("SaleOrderSearchForChannelReturnableOnlyWithNotes", new object[] {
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
                        Note,
                        LoginUser,
                        bShowAll,
                        bSaleSearchCall,
                        iChannelID,
                        bRetailReturn,
                        bStartWith,
                        strDealerCode}, this.SaleOrderSearchForChannelReturnableOnlyWithNotesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion target for the 25-argument returnable-only search.
        /// </summary>
        private void OnSaleOrderSearchForChannelReturnableOnlyWithNotesOperationCompleted(object arg) {
            // Does nothing if the Completed event has no handlers.
            if ((this.SaleOrderSearchForChannelReturnableOnlyWithNotesCompleted != null)) {
                // Casts to the completion type supplied by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Raises the event even on failure or cancellation, with Error and Cancelled
                // copied through for handlers to inspect.
                this.SaleOrderSearchForChannelReturnableOnlyWithNotesCompleted(this, new SaleOrderSearchForChannelReturnableOnlyWithNotesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteWithNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteWithNote(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bStartWith, string strDealerCode) {
            // A byte-returning search with 18 entries and no fulfilment or returnable flags.
            // bStartWith and then strDealerCode follow LoginUser, which differs from the
            // fulfilment search's order even though both have 18 entries, so the two arrays cannot
            // be swapped.
            object[] results = this.Invoke("SaleOrderSearchChannelByteWithNote", new object[] {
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
                        bStartWith,
                        strDealerCode});
            // Returns the base64-decoded bytes from index 0, or null when the response element is
            // empty.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bStartWith, string strDealerCode) {
            // Forwards all 18 arguments with a null userState to the overload that also takes a
            // userState, which starts the asynchronous request.
            this.SaleOrderSearchChannelByteWithNoteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, bStartWith, strDealerCode, null);
        }
    }
}

#pragma warning restore 1591
