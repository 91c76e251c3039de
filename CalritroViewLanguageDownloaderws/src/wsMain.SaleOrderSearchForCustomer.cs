namespace Calritro.View.Common.ws {
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback ReturnSaleOrderSearchByteRetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomer1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForChannelOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerWithNoteOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerWithNotesOperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerWithNote1OperationCompleted;
        
        private System.Threading.SendOrPostCallback SaleOrderSearchForCustomerWithNotes1OperationCompleted;
        
        #if false // repeated: built from wsMain.SaleOrderSearchEvents.cs
        /// <remarks/>
        public event ReturnSaleOrderSearchByteRetailCompletedEventHandler ReturnSaleOrderSearchByteRetailCompleted;

        /// <remarks/>
        public event SaleOrderSearchForCustomerCompletedEventHandler SaleOrderSearchForCustomerCompleted;

        /// <remarks/>
        public event SaleOrderSearchForCustomer1CompletedEventHandler SaleOrderSearchForCustomer1Completed;

        /// <remarks/>
        public event SaleOrderSearchForChannelCompletedEventHandler SaleOrderSearchForChannelCompleted;

        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNoteCompletedEventHandler SaleOrderSearchForCustomerWithNoteCompleted;
        #endif

        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotesCompletedEventHandler SaleOrderSearchForCustomerWithNotesCompleted;

        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNote1CompletedEventHandler SaleOrderSearchForCustomerWithNote1Completed;

        /// <remarks/>
        public event SaleOrderSearchForCustomerWithNotes1CompletedEventHandler SaleOrderSearchForCustomerWithNotes1Completed;

        /// <remarks/>
        public void ReturnSaleOrderSearchByteRetailAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, bool bOnlyReturnable, bool bReturnsOnly, bool bAllTypes, string strDealerCode, object userState) {
            // The callback delegate is created on first use and then reused for every later async
            // call of this operation. That spares a fresh allocation per call. Resetting the field
            // to null is harmless, because the next call simply recreates it.
            if ((this.ReturnSaleOrderSearchByteRetailOperationCompleted == null)) {
                // The base class posts this delegate to the synchronization context captured when
                // the call starts. Calls made from a UI thread therefore complete on that thread.
                this.ReturnSaleOrderSearchByteRetailOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReturnSaleOrderSearchByteRetailOperationCompleted);
            }
            // The arguments go out by position against the parameters of the method whose name is
            // given, not by their names here. Reordering this array without reordering that
            // method's signature sends values under the wrong elements, with no error raised.
            this.InvokeAsync("ReturnSaleOrderSearchByteRetail", new object[] {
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
                        strDealerCode}, this.ReturnSaleOrderSearchByteRetailOperationCompleted, userState);
        }
        
        /// <summary>
        /// This runs on the posted context once the call ends, whether it succeeded, failed or was
        /// cancelled. If nobody has subscribed, the result and any error are dropped silently, with
        /// no exception reaching the caller.
        /// </summary>
        private void OnReturnSaleOrderSearchByteRetailOperationCompleted(object arg) {
            if ((this.ReturnSaleOrderSearchByteRetailCompletedEvent != null)) {
                // The base class always hands InvokeCompletedEventArgs to these callbacks, so the
                // cast holds for every callback registered through InvokeAsync.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied into the operation's own
                // event args, so handlers see the userState they passed in. Check Error and
                // Cancelled before reading the result.
                this.ReturnSaleOrderSearchByteRetailCompletedEvent(this, new ReturnSaleOrderSearchByteRetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForCustomer(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string strDealerCode) {
            // The string passed to Invoke must match this method's name or its MessageName,
            // because the base class finds the SOAP action and element names through the
            // attributes on the method it locates. Renaming the string without renaming the method
            // breaks the call at run time, not at compile time.
            object[] results = this.Invoke("SaleOrderSearchForCustomer", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        strDealerCode});
            // A wrapped literal response puts the return value first in the results array. The
            // cast assumes the service returned a DataSet. A null result yields null rather than
            // an empty DataSet, so callers must check before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string strDealerCode) {
            // This overload passes a null userState, which lets several calls run at once but
            // leaves the completion handler unable to tell them apart.
            this.SaleOrderSearchForCustomerAsync(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string strDealerCode, object userState) {
            // The completion callback is built lazily on the first async call, in the same way for
            // every operation.
            if ((this.SaleOrderSearchForCustomerOperationCompleted == null)) {
                this.SaleOrderSearchForCustomerOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerOperationCompleted);
            }
            this.InvokeAsync("SaleOrderSearchForCustomer", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        strDealerCode}, this.SaleOrderSearchForCustomerOperationCompleted, userState);
        }
        
        /// <summary>
        /// If no handler is attached when the call completes, the DataSet is discarded. Subscribe
        /// before starting the call, because a handler attached afterwards may miss the result.
        /// </summary>
        private void OnSaleOrderSearchForCustomerOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForCustomerCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForCustomerCompletedEvent(this, new SaleOrderSearchForCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForCustomer1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerRetail", RequestElementName="SaleOrderSearchForCustomerRetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForCustomerRetailResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForCustomerRetailResult")]
        public System.Data.DataSet SaleOrderSearchForCustomer(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string strDealerCode) {
            // The string is "SaleOrderSearchForCustomer1", the MessageName on this overload, not
            // the C# name. Two overloads share the C# name SaleOrderSearchForCustomer, and the
            // MessageName is what tells them apart. On the wire this call is sent as the
            // SaleOrderSearchForCustomerRetail element, so the "1" suffix never reaches the
            // service.
            object[] results = this.Invoke("SaleOrderSearchForCustomer1", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        bAllTypes,
                        strDealerCode});
            // The response element is SaleOrderSearchForCustomerRetailResponse and the result
            // element is SaleOrderSearchForCustomerRetailResult. Those names come from the
            // attributes, not from this method's name.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomer1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string strDealerCode) {
            // The userState is null here, so concurrent calls can only be told apart by their
            // order of completion, which is not guaranteed.
            this.SaleOrderSearchForCustomer1Async(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, bAllTypes, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomer1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string strDealerCode, object userState) {
            // The delegate is allocated once per proxy instance and shared by all
            // SaleOrderSearchForCustomer1 calls.
            if ((this.SaleOrderSearchForCustomer1OperationCompleted == null)) {
                this.SaleOrderSearchForCustomer1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomer1OperationCompleted);
            }
            // The name must stay "SaleOrderSearchForCustomer1" to match the overload's
            // MessageName. The plain name would send the nine-argument request with ten values.
            this.InvokeAsync("SaleOrderSearchForCustomer1", new object[] {
                        CustomerID,
                        SiteID,
                        OrderStatusID,
                        StartDate,
                        EndDate,
                        ProductCode,
                        EmployeeID,
                        ChannelID,
                        bAllTypes,
                        strDealerCode}, this.SaleOrderSearchForCustomer1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion for the ten-argument overload raises its own event, separate from
        /// SaleOrderSearchForCustomerCompleted. Subscribers to one event never hear about the other
        /// operation.
        /// </summary>
        private void OnSaleOrderSearchForCustomer1OperationCompleted(object arg) {
            if ((this.SaleOrderSearchForCustomer1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForCustomer1CompletedEvent(this, new SaleOrderSearchForCustomer1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForChannel", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForChannel(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode) {
            // Positional order matters here too. The string and int arguments lie side by side, so
            // swapping two strings, or two ints, still serializes without complaint and searches
            // on the wrong fields.
            object[] results = this.Invoke("SaleOrderSearchForChannel", new object[] {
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
            // The result is the first element of the response array. A null response gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode) {
            // With a null userState, overlapping channel searches cannot be matched to the call
            // that started them.
            this.SaleOrderSearchForChannelAsync(sSaleOrderRef, sInvoiceRef, iSiteID, iOrderStatusID, dtStartDate, dtEndDate, sProductCode, sPostCode, sCustomerName, iEmployeeID, Mobile, ChannelID, CustomerCode, CustomerOrderReferenece, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForChannelAsync(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int ChannelID, string CustomerCode, string CustomerOrderReferenece, string strDealerCode, object userState) {
            // The delegate is created lazily and reused across every channel search.
            if ((this.SaleOrderSearchForChannelOperationCompleted == null)) {
                this.SaleOrderSearchForChannelOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForChannelOperationCompleted);
            }
            // The fifteen values must keep the sync method's parameter order, because InvokeAsync
            // looks up that method by name.
            this.InvokeAsync("SaleOrderSearchForChannel", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchForChannelOperationCompleted, userState);
        }
        
        /// <summary>
        /// Without a subscriber the completed search, including any fault, is lost.
        /// </summary>
        private void OnSaleOrderSearchForChannelOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForChannelCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForChannelCompletedEvent(this, new SaleOrderSearchForChannelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerRetailWithNote" +
            "", RequestElementName="SaleOrderSearchForCustomerRetailWithNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForCustomerRetailWithNoteResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForCustomerRetailWithNoteResult")]
        public System.Data.DataSet SaleOrderSearchForCustomerWithNote(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, string strDealerCode) {
            // This overload has no MessageName, so its own name is used for the lookup. Its SOAP
            // action and elements point to the "Retail" variant of the WithNote operation. The
            // other overload, which uses the "1" MessageName, points to the non-Retail operation.
            object[] results = this.Invoke("SaleOrderSearchForCustomerWithNote", new object[] {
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
                        strDealerCode});
            // The DataSet is unwrapped from the first response slot. Null passes straight through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNoteAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, string strDealerCode) {
            // The userState is null, so distinct requests are not told apart in the completion
            // event.
            this.SaleOrderSearchForCustomerWithNoteAsync(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, bAllTypes, Note, LoginUser, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNoteAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, string strDealerCode, object userState) {
            // The callback is built once per proxy.
            if ((this.SaleOrderSearchForCustomerWithNoteOperationCompleted == null)) {
                this.SaleOrderSearchForCustomerWithNoteOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerWithNoteOperationCompleted);
            }
            // The name resolves to the bAllTypes overload, which is the Retail WithNote operation,
            // not the "1" variant.
            this.InvokeAsync("SaleOrderSearchForCustomerWithNote", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchForCustomerWithNoteOperationCompleted, userState);
        }
        
        /// <summary>
        /// The event is raised only if handlers exist; otherwise the outcome is dropped.
        /// </summary>
        private void OnSaleOrderSearchForCustomerWithNoteOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForCustomerWithNoteCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForCustomerWithNoteCompletedEvent(this, new SaleOrderSearchForCustomerWithNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerRetailWithNote" +
            "s", RequestElementName="SaleOrderSearchForCustomerRetailWithNotes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForCustomerRetailWithNotesResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForCustomerRetailWithNotesResult")]
        public System.Data.DataSet SaleOrderSearchForCustomerWithNotes(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, bool bShowAll, string strDealerCode) {
            // bShowAll sits between LoginUser and strDealerCode. Its position must match the
            // parameter list, or the two bools and their neighbours land on the wrong elements.
            object[] results = this.Invoke("SaleOrderSearchForCustomerWithNotes", new object[] {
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
                        strDealerCode});
            // The first result slot holds the DataSet, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotesAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, bool bShowAll, string strDealerCode) {
            // The userState is null, so overlapping calls are not told apart.
            this.SaleOrderSearchForCustomerWithNotesAsync(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, bAllTypes, Note, LoginUser, bShowAll, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotesAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, bool bAllTypes, string Note, int LoginUser, bool bShowAll, string strDealerCode, object userState) {
            // The callback is created lazily and shared.
            if ((this.SaleOrderSearchForCustomerWithNotesOperationCompleted == null)) {
                this.SaleOrderSearchForCustomerWithNotesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerWithNotesOperationCompleted);
            }
            // The thirteen values follow the Retail WithNotes signature, with bAllTypes before
            // Note.
            this.InvokeAsync("SaleOrderSearchForCustomerWithNotes", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchForCustomerWithNotesOperationCompleted, userState);
        }
        
        /// <summary>
        /// With no handler attached, both the result and any error go unobserved.
        /// </summary>
        private void OnSaleOrderSearchForCustomerWithNotesOperationCompleted(object arg) {
            if ((this.SaleOrderSearchForCustomerWithNotesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForCustomerWithNotesCompleted(this, new SaleOrderSearchForCustomerWithNotesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForCustomerWithNote1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerWithNote" +
            "", RequestElementName="SaleOrderSearchForCustomerWithNote", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForCustomerWithNoteResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForCustomerWithNoteResult")]
        public System.Data.DataSet SaleOrderSearchForCustomerWithNote(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, string strDealerCode) {
            // "SaleOrderSearchForCustomerWithNote1" picks the overload that takes no bAllTypes
            // argument. Its SOAP action is the plain SaleOrderSearchForCustomerWithNote operation,
            // not the Retail one. The "1" name and the wire name differ, just as they do for
            // SaleOrderSearchForCustomer1.
            object[] results = this.Invoke("SaleOrderSearchForCustomerWithNote1", new object[] {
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
                        strDealerCode});
            // The result comes from the first slot and may be null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNote1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, string strDealerCode) {
            // The userState is null here.
            this.SaleOrderSearchForCustomerWithNote1Async(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, Note, LoginUser, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNote1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, string strDealerCode, object userState) {
            // The callback is created once and reused.
            if ((this.SaleOrderSearchForCustomerWithNote1OperationCompleted == null)) {
                this.SaleOrderSearchForCustomerWithNote1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerWithNote1OperationCompleted);
            }
            // The suffixed name routes to the overload without bAllTypes, and the array holds
            // eleven values to match it.
            this.InvokeAsync("SaleOrderSearchForCustomerWithNote1", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchForCustomerWithNote1OperationCompleted, userState);
        }
        
        /// <summary>
        /// This event is distinct from SaleOrderSearchForCustomerWithNoteCompleted, so subscribe to
        /// the one that matches the method called.
        /// </summary>
        private void OnSaleOrderSearchForCustomerWithNote1OperationCompleted(object arg) {
            if ((this.SaleOrderSearchForCustomerWithNote1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForCustomerWithNote1Completed(this, new SaleOrderSearchForCustomerWithNote1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForCustomerWithNotes1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerWithNote" +
            "s", RequestElementName="SaleOrderSearchForCustomerWithNotes", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForCustomerWithNotesResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForCustomerWithNotesResult")]
        public System.Data.DataSet SaleOrderSearchForCustomerWithNotes(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode) {
            // "SaleOrderSearchForCustomerWithNotes1" selects the overload that adds
            // bSaleSearchCall and drops bAllTypes. On the wire it maps to
            // SaleOrderSearchForCustomerWithNotes, while the overload without the suffix maps to
            // the RetailWithNotes operation.
            object[] results = this.Invoke("SaleOrderSearchForCustomerWithNotes1", new object[] {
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
                        strDealerCode});
            // The first result slot is cast to DataSet, and null passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotes1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode) {
            // The userState is null, so overlapping calls are indistinguishable.
            this.SaleOrderSearchForCustomerWithNotes1Async(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, Note, LoginUser, bShowAll, bSaleSearchCall, strDealerCode, null);
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotes1Async(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, string strDealerCode, object userState) {
            // The delegate is allocated lazily and reused.
            if ((this.SaleOrderSearchForCustomerWithNotes1OperationCompleted == null)) {
                this.SaleOrderSearchForCustomerWithNotes1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderSearchForCustomerWithNotes1OperationCompleted);
            }
            // The suffixed name keeps this request on the overload that takes bSaleSearchCall.
            this.InvokeAsync("SaleOrderSearchForCustomerWithNotes1", new object[] {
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
                        strDealerCode}, this.SaleOrderSearchForCustomerWithNotes1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Results are dropped when no handler is attached.
        /// </summary>
        private void OnSaleOrderSearchForCustomerWithNotes1OperationCompleted(object arg) {
            if ((this.SaleOrderSearchForCustomerWithNotes1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderSearchForCustomerWithNotes1Completed(this, new SaleOrderSearchForCustomerWithNotes1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForCustomerWithNotewith" +
            "InvoiceDtlFlag", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, bool binvoiceDtl, int SaleOrderType, string strDealerCode) {
            // This method has no MessageName and no overload, so its C# name doubles as the lookup
            // key. The SOAP action, split across two string literals in the attribute, joins into
            // a single name that matches this method.
            object[] results = this.Invoke("SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag", new object[] {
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
                        strDealerCode});
            // The DataSet is taken from the first result slot, and a null response yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        public void SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagAsync(int CustomerID, int SiteID, int OrderStatusID, System.DateTime StartDate, System.DateTime EndDate, string ProductCode, int EmployeeID, int ChannelID, string Note, int LoginUser, bool bShowAll, bool bSaleSearchCall, bool binvoiceDtl, int SaleOrderType, string strDealerCode) {
            // This forwards with a null userState to the overload that takes one. Completion is
            // reported through that overload's callback, never through a return value here.
            this.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlagAsync(CustomerID, SiteID, OrderStatusID, StartDate, EndDate, ProductCode, EmployeeID, ChannelID, Note, LoginUser, bShowAll, bSaleSearchCall, binvoiceDtl, SaleOrderType, strDealerCode, null);
        }
    }
}
