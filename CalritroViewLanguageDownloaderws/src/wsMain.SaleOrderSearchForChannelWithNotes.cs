/*
 * Client-side SOAP calls for a family of sale-order search operations that share one core set of
 * filters: order and invoice references, site, status, date range, product, postcode, customer,
 * employee, mobile, channel, customer code and order reference, note, login user and dealer code,
 * plus flags that differ per operation. Each blocking method packs its arguments into an object
 * array, sends it through the inherited Invoke, and casts the first result to either a
 * base64-decoded byte array or a DataSet. The Async methods send the same array through
 * InvokeAsync with a SendOrPostCallback cached in a private field. That callback wraps the
 * library's InvokeCompletedEventArgs in the operation's own event arguments and raises the
 * matching public event. Overloads without userState forward with a null state, so results reach a
 * caller only through an event handler that is attached before the call completes.
 */
namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Completion callback for SaleOrderSearchChannelByteWithNote. It stays null until the
        /// first Async call creates it and is then reused by every later call of that operation.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteWithNoteOperationCompleted;
        
        /// <summary>
        /// Completion callback for SaleOrderSearchChannelByteWithNotes, created lazily by its Async
        /// overload and shared across calls.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteWithNotesOperationCompleted;
        
        /// <summary>
        /// Completion callback for SaleOrderSearchChannelByteWithNoteforAllTypes. It is null until
        /// its Async overload first runs.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteWithNoteforAllTypesOperationCompleted;
        
        /// <summary>
        /// Completion callback for SaleOrderSearchChannelByteWithNoteforAllType (singular), which
        /// is a separate operation from the plural one above.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted;
        
        /// <summary>
        /// Completion callback for SaleOrderSearchForChannelWithNote, the DataSet-returning
        /// counterpart of the byte search.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelWithNoteOperationCompleted;
        
        /// <summary>
        /// Completion callback for SaleOrderSearchForChannelWithNotes, created on first
        /// asynchronous use.
        /// </summary>
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelWithNotesOperationCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNoteCompletedEventHandler SaleOrderSearchChannelByteWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNotesCompletedEventHandler SaleOrderSearchChannelByteWithNotesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNoteforAllTypesCompletedEventHandler SaleOrderSearchChannelByteWithNoteforAllTypesCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchChannelByteWithNoteforAllTypeCompletedEventHandler SaleOrderSearchChannelByteWithNoteforAllTypeCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNoteCompletedEventHandler SaleOrderSearchForChannelWithNoteCompleted;
        
        /// <remarks/>
        public event SaleOrderSearchForChannelWithNotesCompletedEventHandler SaleOrderSearchForChannelWithNotesCompleted;

        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bStartWith, string strDealerCode, object userState) {
            // The delegate is built once and cached, so repeated calls hand the same callback
            // instance to InvokeAsync instead of allocating a new one each time.
            if ((this.SaleOrderSearchChannelByteWithNoteOperationCompleted == null)) {
                // The callback is bound to this proxy instance, so completions raise the events of
                // the proxy that started the call.
                this.SaleOrderSearchChannelByteWithNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteWithNoteOperationCompleted);
            }
            // InvokeAsync looks the operation up by this name, so the string must equal the name
            // of a SOAP method on this class. The array is serialized by position against that
            // method's parameters, so these 18 values must keep its order. A non-null userState
            // must be unique among calls still pending on this proxy; null can be reused.
            this.InvokeAsync("SaleOrderSearchChannelByteWithNote", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchChannelByteWithNoteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the library's completion argument once the response, fault or cancellation is
        /// known.
        /// </summary>
        private void OnSaleOrderSearchChannelByteWithNoteOperationCompleted(object arg) {
            // This runs on the synchronization context captured when InvokeAsync started, such as
            // a UI thread. If nothing is subscribed, the outcome, including any Error, is not
            // passed on.
            if ((this.SaleOrderSearchChannelByteWithNoteCompleted != null)) {
                // InvokeAsync always supplies InvokeCompletedEventArgs to its callback, so this
                // cast holds for callbacks it queues.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied as they are. A failed or
                // cancelled call surfaces here through Error or Cancelled rather than as an
                // exception from the Async method.
                this.SaleOrderSearchChannelByteWithNoteCompleted(this, new SaleOrderSearchChannelByteWithNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteWithNotes" +
            "", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteWithNotes(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode) {
            // This blocks the calling thread until the response arrives, and a SOAP fault or
            // transport failure is thrown from here. The 19 values are mapped to this method's
            // parameters by position, so bShowAll and bSaleSearchCall must stay between LoginUser
            // and strDealerCode.
            object[] results = this.Invoke("SaleOrderSearchChannelByteWithNotes", new object[] {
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
                        bShowAll,
                        bSaleSearchCall,
                        strDealerCode});
            // With the wrapped parameter style, the return value is at index 0 of results. The
            // base64Binary return attribute makes the serializer decode the response element into
            // this byte array.
            return ((byte[])(results[0]));
        }

        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode) {
            // Forwards with a null userState. Several such calls can then be pending at once, but
            // the completion handler cannot tell them apart.
            this.SaleOrderSearchChannelByteWithNotesAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, bShowAll, bSaleSearchCall, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode, object userState) {
            // Lazily creates the shared completion delegate on the first asynchronous call of this
            // operation.
            if ((this.SaleOrderSearchChannelByteWithNotesOperationCompleted == null)) {
                // The field keeps the delegate so the null check above skips creation on later
                // calls.
                this.SaleOrderSearchChannelByteWithNotesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteWithNotesOperationCompleted);
            }
            // This sends the same 19 positional values as the blocking
            // SaleOrderSearchChannelByteWithNotes. The name string selects that method's SOAP
            // action and parameter layout, so any change to one must be mirrored in the other.
            this.InvokeAsync("SaleOrderSearchChannelByteWithNotes", new object[] {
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
                        bShowAll,
                        bSaleSearchCall,
                        strDealerCode}, this.SaleOrderSearchChannelByteWithNotesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the generic completion into the operation-specific event for the Notes byte
        /// search.
        /// </summary>
        private void OnSaleOrderSearchChannelByteWithNotesOperationCompleted(object arg) {
            // Without a handler the call still completes, but its byte array and any error are
            // unobserved.
            if ((this.SaleOrderSearchChannelByteWithNotesCompleted != null)) {
                // The argument object comes from InvokeAsync, which passes
                // InvokeCompletedEventArgs.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The Results array is passed whole. The byte array sits at index 0, mirroring the
                // blocking method's results[0].
                this.SaleOrderSearchChannelByteWithNotesCompleted(this, new SaleOrderSearchChannelByteWithNotesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteWithNoteforAllTy" +
            "pes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteWithNoteforAllTypes(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bStartWith, string strDealerCode) {
            // Twenty values are sent in declared order: the 16 shared filters, then AllTypes,
            // bWithInvoiceDetails, bStartWith and strDealerCode. Swapping two flags of the same
            // type would compile but send them under each other's element names.
            object[] results = this.Invoke("SaleOrderSearchChannelByteWithNoteforAllTypes", new object[] {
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
                        strDealerCode});
            // Index 0 holds the decoded base64 payload. If the service returns no element, the
            // cast yields null rather than an empty array.
            return ((byte[])(results[0]));
        }

        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNoteforAllTypesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bStartWith, string strDealerCode) {
            // Null-state overload. Only one pending call per distinct non-null state is allowed,
            // while null imposes no such limit.
            this.SaleOrderSearchChannelByteWithNoteforAllTypesAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, AllTypes, bWithInvoiceDetails, bStartWith, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNoteforAllTypesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bStartWith, string strDealerCode, object userState) {
            // Builds the completion callback on first use for the plural forAllTypes operation.
            if ((this.SaleOrderSearchChannelByteWithNoteforAllTypesOperationCompleted == null)) {
                // The delegate targets the plural handler; the singular forAllType operation has
                // its own field and handler.
                this.SaleOrderSearchChannelByteWithNoteforAllTypesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteWithNoteforAllTypesOperationCompleted);
            }
            // This posts the request without blocking. The response later comes back through the
            // cached callback on the captured synchronization context, with userState carried
            // through unchanged.
            this.InvokeAsync("SaleOrderSearchChannelByteWithNoteforAllTypes", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchChannelByteWithNoteforAllTypesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Maps the completion of the plural forAllTypes byte search onto its public event.
        /// </summary>
        private void OnSaleOrderSearchChannelByteWithNoteforAllTypesOperationCompleted(object arg) {
            // If no subscriber is attached when the response lands, nothing further happens.
            if ((this.SaleOrderSearchChannelByteWithNoteforAllTypesCompleted != null)) {
                // The cast is valid because InvokeAsync is what queues this callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are forwarded so subscribers can check them before reading a
                // result.
                this.SaleOrderSearchChannelByteWithNoteforAllTypesCompleted(this, new SaleOrderSearchChannelByteWithNoteforAllTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchChannelByteWithNoteforAllTy" +
            "pe", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderSearchChannelByteWithNoteforAllType(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bSaleSearchCall, bool bShowAll, int SupplierResponseStatus, int SaleOrderType, bool bStartWith, string strDealerCode) {
            // This is the widest call, 24 values. After the 16 shared filters come AllTypes,
            // bWithInvoiceDetails, bSaleSearchCall, bShowAll, SupplierResponseStatus,
            // SaleOrderType, bStartWith and strDealerCode, in that exact order. Two int filters
            // sit next to each other, so a swap would go undetected at compile time.
            object[] results = this.Invoke("SaleOrderSearchChannelByteWithNoteforAllType", new object[] {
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
            // Same extraction as the other byte searches: the return value is the first and only
            // entry in results.
            return ((byte[])(results[0]));
        }

        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNoteforAllTypeAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bSaleSearchCall, bool bShowAll, int SupplierResponseStatus, int SaleOrderType, bool bStartWith, string strDealerCode) {
            // Forwards all 24 filters unchanged and adds a null userState.
            this.SaleOrderSearchChannelByteWithNoteforAllTypeAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, AllTypes, bWithInvoiceDetails, bSaleSearchCall, bShowAll, SupplierResponseStatus, SaleOrderType, bStartWith, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchChannelByteWithNoteforAllTypeAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bSaleSearchCall, bool bShowAll, int SupplierResponseStatus, int SaleOrderType, bool bStartWith, string strDealerCode, object userState) {
            // First call of the singular forAllType operation creates its dedicated callback.
            if ((this.SaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted == null)) {
                // The delegate points to
                // OnSaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted, which keeps
                // completions apart from the plural operation.
                this.SaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted);
            }
            // The order matches the blocking SaleOrderSearchChannelByteWithNoteforAllType, because
            // InvokeAsync serializes these values against that method's parameter list by
            // position.
            this.InvokeAsync("SaleOrderSearchChannelByteWithNoteforAllType", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the singular forAllType operation.
        /// </summary>
        private void OnSaleOrderSearchChannelByteWithNoteforAllTypeOperationCompleted(object arg) {
            // The event field is read at completion time, so handlers added after the call started
            // but before it finished still receive the result.
            if ((this.SaleOrderSearchChannelByteWithNoteforAllTypeCompleted != null)) {
                // The completion argument from InvokeAsync has this concrete type.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The operation-specific args wrap the untouched Results array along with the
                // error, cancellation flag and caller state.
                this.SaleOrderSearchChannelByteWithNoteforAllTypeCompleted(this, new SaleOrderSearchChannelByteWithNoteforAllTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelWithNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelWithNote(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bStartWith, string strDealerCode) {
            // Eighteen values in declared order, the same set as the ByteWithNote call. Only the
            // return handling differs: this operation yields a DataSet.
            object[] results = this.Invoke("SaleOrderSearchForChannelWithNote", new object[] {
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
            // The response body is deserialized into a DataSet and the cast is the only
            // conversion. A missing result element passes through as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bStartWith, string strDealerCode) {
            // Null-state forwarding overload for the DataSet search with a single note filter.
            this.SaleOrderSearchForChannelWithNoteAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, bStartWith, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNoteAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bStartWith, string strDealerCode, object userState) {
            // Creates the completion delegate once for this operation and then keeps it in the
            // field.
            if ((this.SaleOrderSearchForChannelWithNoteOperationCompleted == null)) {
                // Bound to OnSaleOrderSearchForChannelWithNoteOperationCompleted below.
                this.SaleOrderSearchForChannelWithNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelWithNoteOperationCompleted);
            }
            // This sends the same positional array as the blocking call. The name string must
            // match the method carrying the SOAP action for this operation.
            this.InvokeAsync("SaleOrderSearchForChannelWithNote", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchForChannelWithNoteOperationCompleted, userState);
        }
        
        /// <summary>
        /// Turns the library completion into the SaleOrderSearchForChannelWithNote event.
        /// </summary>
        private void OnSaleOrderSearchForChannelWithNoteOperationCompleted(object arg) {
            // With no subscriber, the returned DataSet is discarded.
            if ((this.SaleOrderSearchForChannelWithNoteCompleted != null)) {
                // The argument is InvokeCompletedEventArgs supplied by InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The DataSet arrives inside Results at index 0, wrapped with the error,
                // cancellation flag and user state.
                this.SaleOrderSearchForChannelWithNoteCompleted(this, new SaleOrderSearchForChannelWithNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelWithNotes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelWithNotes(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode) {
            // Nineteen values, the same layout as the Notes byte search, with bShowAll and
            // bSaleSearchCall after LoginUser. The call blocks, and faults surface as exceptions
            // here.
            object[] results = this.Invoke("SaleOrderSearchForChannelWithNotes", new object[] {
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
                        bShowAll,
                        bSaleSearchCall,
                        strDealerCode});
            // The first entry of the wrapped response is the DataSet return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode) {
            // Adds a null userState and delegates to the full overload.
            this.SaleOrderSearchForChannelWithNotesAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, bShowAll, bSaleSearchCall, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNotesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode, object userState) {
            // Callback creation happens only when the field is still null, that is, on this
            // operation's first asynchronous call.
            if ((this.SaleOrderSearchForChannelWithNotesOperationCompleted == null)) {
                // Binds OnSaleOrderSearchForChannelWithNotesOperationCompleted as the completion
                // target.
                this.SaleOrderSearchForChannelWithNotesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelWithNotesOperationCompleted);
            }
            // This is the same 19-value positional array as the blocking
            // SaleOrderSearchForChannelWithNotes, posted without waiting for the reply.
            this.InvokeAsync("SaleOrderSearchForChannelWithNotes", new object[] {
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
                        bShowAll,
                        bSaleSearchCall,
                        strDealerCode}, this.SaleOrderSearchForChannelWithNotesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion handler for the asynchronous Notes DataSet search.
        /// </summary>
        private void OnSaleOrderSearchForChannelWithNotesOperationCompleted(object arg) {
            // Raised only when a subscriber exists; otherwise the result and any error are not
            // surfaced.
            if ((this.SaleOrderSearchForChannelWithNotesCompleted != null)) {
                // InvokeAsync passes this exact type to its callback.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Forwards Results, Error, Cancelled and UserState into the operation's own event
                // arguments.
                this.SaleOrderSearchForChannelWithNotesCompleted(this, new SaleOrderSearchForChannelWithNotesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannelWithNoteforAllT" +
            "ypes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannelWithNoteforAllTypes(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bStartWith, string strDealerCode) {
            // Twenty values, the same layout as the plural forAllTypes byte search: 16 shared
            // filters, then AllTypes, bWithInvoiceDetails, bStartWith and strDealerCode.
            object[] results = this.Invoke("SaleOrderSearchForChannelWithNoteforAllTypes", new object[] {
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
                        strDealerCode});
            // The DataSet is read from index 0 of the wrapped results.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelWithNoteforAllTypesAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string Note, int LoginUser, bool AllTypes, bool bWithInvoiceDetails, bool bStartWith, string strDealerCode) {
            // Forwards every filter plus a null userState to the overload that takes one, so
            // completion can only be observed through its event.
            this.SaleOrderSearchForChannelWithNoteforAllTypesAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, Note, LoginUser, AllTypes, bWithInvoiceDetails, bStartWith, strDealerCode, null);
        }
    }
}
