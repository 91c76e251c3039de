/*
 * Calls the remote wsMain SOAP service for despatch work: loading despatch, sale order and lookup
 * data, checking available quantity, locking orders, and handling courier tracking and delivery
 * status. Every operation has a blocking method that calls Invoke and unwraps the first result. It
 * also has an event-based pair: an Async starter that calls InvokeAsync with a lazily created
 * SendOrPostCallback, and a private handler that repackages InvokeCompletedEventArgs into that
 * operation's own args type and raises its Completed event. Five operations also send the
 * cCalritroAuthenticationValue member of this instance as a SOAP header. Every operation passes
 * strDealerCode as an ordinary body parameter.
 */
namespace Calritro.View.Common.ws {
    using System.Xml.Serialization;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Data;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts DespatchLoadData without blocking the caller. The outcome arrives only through
        /// DespatchLoadDataCompleted, which is raised later on the synchronization context that was
        /// current when this method ran (the UI thread, when started from a forms UI thread).
        /// userState is handed back unchanged as UserState so that overlapping calls can be told
        /// apart.
        /// </summary>
        public void DespatchLoadDataAsync(int iDespatchID, int iSaleID, string strDealerCode, object userState) {
            // The callback delegate is built on the first asynchronous call and kept in the field,
            // so every later call reuses the same instance instead of allocating a new one.
            if ((this.DespatchLoadDataOperationCompleted == null)) {
                this.DespatchLoadDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchLoadDataOperationCompleted);
            }
            // InvokeAsync looks up the proxy method named by this string for its SOAP metadata.
            // The name and the order of the values in the array must therefore match that method's
            // parameter list exactly; a mismatch puts values into the wrong message elements.
            this.InvokeAsync("DespatchLoadData", new object[] {
                        iDespatchID,
                        iSaleID,
                        strDealerCode}, this.DespatchLoadDataOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs once for each finished DespatchLoadData call, invoked by the base class through the
        /// callback stored above; arg is the InvokeCompletedEventArgs the base class built for that
        /// call.
        /// </summary>
        private void OnDespatchLoadDataOperationCompleted(object arg) {
            // With no subscriber, the response and any error it carries are dropped here without
            // being thrown, so a failed asynchronous call with no handler goes unnoticed.
            if ((this.DespatchLoadDataCompleted != null)) {
                // Results holds the deserialized return values with the return value first, Error
                // holds any fault or transport exception, and Cancelled is set after CancelAsync.
                // All four go straight into the typed args, so the subscriber sees exactly the
                // outcome the base class recorded.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchLoadDataCompleted(this, new DespatchLoadDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal in wrapped style: the request body is one element named after the
        /// operation with one child element per parameter, and the first string is sent as the
        /// SOAPAction value.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchLoadDataNew", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchLoadDataNew(int iDespatchID, int iSaleID, string strDealerCode) {
            // Invoke blocks the calling thread until the response arrives or the Timeout elapses.
            // A SOAP fault comes back as a SoapException and a network failure as a WebException,
            // and both propagate to the caller.
            object[] results = this.Invoke("DespatchLoadDataNew", new object[] {
                        iDespatchID,
                        iSaleID,
                        strDealerCode});
            // results[0] is the operation's return value. The DataSet cast lets a null response
            // through as null, so callers reading tables need to check for it first.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState, so DespatchLoadDataNewCompleted subscribers get null in
        /// UserState and cannot use it to tell concurrent calls apart.
        /// </summary>
        public void DespatchLoadDataNewAsync(int iDespatchID, int iSaleID, string strDealerCode) {
            this.DespatchLoadDataNewAsync(iDespatchID, iSaleID, strDealerCode, null);
        }
        
        /// <summary>
        /// Takes the same three inputs as DespatchLoadDataAsync but targets DespatchLoadDataNew
        /// with its own completion field and event, so both operations can be outstanding at once
        /// without their handlers receiving each other's results.
        /// </summary>
        public void DespatchLoadDataNewAsync(int iDespatchID, int iSaleID, string strDealerCode, object userState) {
            // This field is separate from the DespatchLoadData one; sharing a field between
            // operations would route completions to the wrong handler.
            if ((this.DespatchLoadDataNewOperationCompleted == null)) {
                this.DespatchLoadDataNewOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchLoadDataNewOperationCompleted);
            }
            this.InvokeAsync("DespatchLoadDataNew", new object[] {
                        iDespatchID,
                        iSaleID,
                        strDealerCode}, this.DespatchLoadDataNewOperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards completion only to DespatchLoadDataNewCompleted; subscribers of
        /// DespatchLoadDataCompleted never see these results.
        /// </summary>
        private void OnDespatchLoadDataNewOperationCompleted(object arg) {
            if ((this.DespatchLoadDataNewCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchLoadDataNewCompleted(this, new DespatchLoadDataNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// No SoapHeader attribute is applied here, so this request carries only SaleOrderID and
        /// strDealerCode in its body, whatever the authentication header member holds.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDataListForDespatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDataListForDespatch(int SaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("SaleOrderDataListForDespatch", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // The result comes back as a DataSet that the cast does not check for null, the same
            // as the other DataSet operations.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void SaleOrderDataListForDespatchAsync(int SaleOrderID, string strDealerCode) {
            this.SaleOrderDataListForDespatchAsync(SaleOrderID, strDealerCode, null);
        }
        
        /// <summary>
        /// SaleOrderID and strDealerCode are copied into the array at this point (an int by value,
        /// a string as an immutable reference), so changing the caller's variables afterwards does
        /// not alter the request.
        /// </summary>
        public void SaleOrderDataListForDespatchAsync(int SaleOrderID, string strDealerCode, object userState) {
            if ((this.SaleOrderDataListForDespatchOperationCompleted == null)) {
                this.SaleOrderDataListForDespatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDataListForDespatchOperationCompleted);
            }
            this.InvokeAsync("SaleOrderDataListForDespatch", new object[] {
                        SaleOrderID,
                        strDealerCode}, this.SaleOrderDataListForDespatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleOrderDataListForDespatchCompleted on the captured context. When the call was
        /// started from a forms UI thread, the handler can therefore update controls without
        /// marshalling.
        /// </summary>
        private void OnSaleOrderDataListForDespatchOperationCompleted(object arg) {
            if ((this.SaleOrderDataListForDespatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDataListForDespatchCompleted(this, new SaleOrderDataListForDespatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The header attribute makes the proxy read the cCalritroAuthenticationValue member of
        /// this instance while the request is being built and write it into the SOAP header, so the
        /// value it holds at the moment of each call is what the service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchLoadLookups", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DespatchLoadLookups(bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, string strDealerCode) {
            // dsSaleLocal is written with its schema and a diffgram, so its row states and
            // original values travel with the data. blInitial, sFilter and iStockSiteID are passed
            // through without any local check.
            object[] results = this.Invoke("DespatchLoadLookups", new object[] {
                        blInitial,
                        iSaleID,
                        dsSaleLocal,
                        sFilter,
                        iStockSiteID,
                        strDealerCode});
            // The return element is declared base64Binary, so the bytes arrive base64-encoded
            // inside the XML and are decoded back into this array. The proxy gives them no further
            // meaning, and decoding their content is left to the caller.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Null-userState overload of the asynchronous lookup call.
        /// </summary>
        public void DespatchLoadLookupsAsync(bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, string strDealerCode) {
            this.DespatchLoadLookupsAsync(blInitial, iSaleID, dsSaleLocal, sFilter, iStockSiteID, strDealerCode, null);
        }
        
        /// <summary>
        /// The array holds a reference to dsSaleLocal, not a copy of it, so the DataSet the caller
        /// passed is the same object the asynchronous call works with.
        /// </summary>
        public void DespatchLoadLookupsAsync(bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, string strDealerCode, object userState) {
            if ((this.DespatchLoadLookupsOperationCompleted == null)) {
                this.DespatchLoadLookupsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchLoadLookupsOperationCompleted);
            }
            // Uses the same six values in the same order as the blocking call, since both resolve
            // to the DespatchLoadLookups metadata, including its authentication header.
            this.InvokeAsync("DespatchLoadLookups", new object[] {
                        blInitial,
                        iSaleID,
                        dsSaleLocal,
                        sFilter,
                        iStockSiteID,
                        strDealerCode}, this.DespatchLoadLookupsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises DespatchLoadLookupsCompleted with the encoded byte array as the first element of
        /// invokeArgs.Results.
        /// </summary>
        private void OnDespatchLoadLookupsOperationCompleted(object arg) {
            if ((this.DespatchLoadLookupsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchLoadLookupsCompleted(this, new DespatchLoadLookupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The two literals form one constant string, so the action and operation name sent are the
        /// full unbroken name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchLoadLookupsInventoryListBySale" +
            "OrderIDGetNextReference", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public object[] DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReference(bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, int SiteID, int iFulfillmentSiteID, int WorkStationID, int ObjectTypeID, string strDealerCode) {
            // Ten values go in parameter order. iStockSiteID, SiteID and iFulfillmentSiteID are
            // three separate integers, and swapping any two of them still compiles and is sent
            // without complaint.
            object[] results = this.Invoke("DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReference", new object[] {
                        blInitial,
                        iSaleID,
                        dsSaleLocal,
                        sFilter,
                        iStockSiteID,
                        SiteID,
                        iFulfillmentSiteID,
                        WorkStationID,
                        ObjectTypeID,
                        strDealerCode});
            // The response is an array of untyped objects whose length and element types are set
            // by the service. The proxy does not check them, so callers cast each item themselves.
            return ((object[])(results[0]));
        }
        
        /// <summary>
        /// Null-userState overload; forwards all ten inputs unchanged.
        /// </summary>
        public void DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceAsync(bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, int SiteID, int iFulfillmentSiteID, int WorkStationID, int ObjectTypeID, string strDealerCode) {
            this.DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceAsync(blInitial, iSaleID, dsSaleLocal, sFilter, iStockSiteID, SiteID, iFulfillmentSiteID, WorkStationID, ObjectTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the same authenticated request without blocking, with its own dedicated
        /// completion field and event.
        /// </summary>
        public void DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceAsync(bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, int SiteID, int iFulfillmentSiteID, int WorkStationID, int ObjectTypeID, string strDealerCode, object userState) {
            if ((this.DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceOperationCompleted == null)) {
                this.DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceOperationCompleted);
            }
            // The array order must stay identical to the blocking method's parameter list, because
            // the metadata is found by this operation name.
            this.InvokeAsync("DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReference", new object[] {
                        blInitial,
                        iSaleID,
                        dsSaleLocal,
                        sFilter,
                        iStockSiteID,
                        SiteID,
                        iFulfillmentSiteID,
                        WorkStationID,
                        ObjectTypeID,
                        strDealerCode}, this.DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceOperationCompleted, userState);
        }
        
        /// <summary>
        /// Hands the untyped object array, as the first element of invokeArgs.Results, to
        /// DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceCompleted subscribers.
        /// </summary>
        private void OnDespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceOperationCompleted(object arg) {
            if ((this.DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceCompleted(this, new DespatchLoadLookupsInventoryListBySaleOrderIDGetNextReferenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Authenticated: the header is sent along with CustomerID, DeliveryMethodID, WorkStationID
        /// and strDealerCode.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListAllDeliveryMethodWithLabel" +
            "PrinterList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object[] CustomerListAllDeliveryMethodWithLabelPrinterList(int CustomerID, int DeliveryMethodID, int WorkStationID, string strDealerCode) {
            object[] results = this.Invoke("CustomerListAllDeliveryMethodWithLabelPrinterList", new object[] {
                        CustomerID,
                        DeliveryMethodID,
                        WorkStationID,
                        strDealerCode});
            // As with the inventory lookup, the result is an untyped object array whose contents
            // the proxy passes on without checking.
            return ((object[])(results[0]));
        }
        
        /// <summary>
        /// Null-userState overload of the delivery-method lookup.
        /// </summary>
        public void CustomerListAllDeliveryMethodWithLabelPrinterListAsync(int CustomerID, int DeliveryMethodID, int WorkStationID, string strDealerCode) {
            this.CustomerListAllDeliveryMethodWithLabelPrinterListAsync(CustomerID, DeliveryMethodID, WorkStationID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the completion callback is created once and reused across calls.
        /// </summary>
        public void CustomerListAllDeliveryMethodWithLabelPrinterListAsync(int CustomerID, int DeliveryMethodID, int WorkStationID, string strDealerCode, object userState) {
            if ((this.CustomerListAllDeliveryMethodWithLabelPrinterListOperationCompleted == null)) {
                this.CustomerListAllDeliveryMethodWithLabelPrinterListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListAllDeliveryMethodWithLabelPrinterListOperationCompleted);
            }
            this.InvokeAsync("CustomerListAllDeliveryMethodWithLabelPrinterList", new object[] {
                        CustomerID,
                        DeliveryMethodID,
                        WorkStationID,
                        strDealerCode}, this.CustomerListAllDeliveryMethodWithLabelPrinterListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerListAllDeliveryMethodWithLabelPrinterListCompleted; any fault is exposed
        /// through the args rather than thrown.
        /// </summary>
        private void OnCustomerListAllDeliveryMethodWithLabelPrinterListOperationCompleted(object arg) {
            if ((this.CustomerListAllDeliveryMethodWithLabelPrinterListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListAllDeliveryMethodWithLabelPrinterListCompleted(this, new CustomerListAllDeliveryMethodWithLabelPrinterListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only the dealer code and workstation, with strDealerCode first here; the array
        /// below keeps that same order.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDespatchLookupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleDespatchLookupList(string strDealerCode, int WorkStationID) {
            object[] results = this.Invoke("SaleDespatchLookupList", new object[] {
                        strDealerCode,
                        WorkStationID});
            // Base64-decoded bytes from the service, returned as received.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// Null-userState overload of the lookup-list call.
        /// </summary>
        public void SaleDespatchLookupListAsync(string strDealerCode, int WorkStationID) {
            this.SaleDespatchLookupListAsync(strDealerCode, WorkStationID, null);
        }
        
        /// <summary>
        /// Starts the authenticated lookup-list request without blocking; strDealerCode again comes
        /// first in the array.
        /// </summary>
        public void SaleDespatchLookupListAsync(string strDealerCode, int WorkStationID, object userState) {
            if ((this.SaleDespatchLookupListOperationCompleted == null)) {
                this.SaleDespatchLookupListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleDespatchLookupListOperationCompleted);
            }
            this.InvokeAsync("SaleDespatchLookupList", new object[] {
                        strDealerCode,
                        WorkStationID}, this.SaleDespatchLookupListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleDespatchLookupListCompleted with the decoded bytes in invokeArgs.Results.
        /// </summary>
        private void OnSaleDespatchLookupListOperationCompleted(object arg) {
            if ((this.SaleDespatchLookupListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleDespatchLookupListCompleted(this, new SaleDespatchLookupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The parameter order differs from DespatchLoadLookups: strDealerCode and WorkStationID
        /// come first and iDespatchID comes last, so calls adapted from that method must reorder
        /// their arguments.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDespatchLookupLoadDataNewLoadLook" +
            "ups", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleDespatchLookupLoadDataNewLoadLookups(string strDealerCode, int WorkStationID, bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, int iDespatchID) {
            // The eight values follow that reordered signature exactly; placing strDealerCode last
            // here would send it in the wrong element.
            object[] results = this.Invoke("SaleDespatchLookupLoadDataNewLoadLookups", new object[] {
                        strDealerCode,
                        WorkStationID,
                        blInitial,
                        iSaleID,
                        dsSaleLocal,
                        sFilter,
                        iStockSiteID,
                        iDespatchID});
            // Returns the decoded byte array as one combined response.
            return ((byte[])(results[0]));
        }
        
        public void SaleDespatchLookupLoadDataNewLoadLookupsAsync(string strDealerCode, int WorkStationID, bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, int iDespatchID) {
            // Forwards with a null userState, keeping the reordered argument list.
            this.SaleDespatchLookupLoadDataNewLoadLookupsAsync(strDealerCode, WorkStationID, blInitial, iSaleID, dsSaleLocal, sFilter, iStockSiteID, iDespatchID, null);
        }
        
        public void SaleDespatchLookupLoadDataNewLoadLookupsAsync(string strDealerCode, int WorkStationID, bool blInitial, int iSaleID, System.Data.DataSet dsSaleLocal, string sFilter, int iStockSiteID, int iDespatchID, object userState) {
            if ((this.SaleDespatchLookupLoadDataNewLoadLookupsOperationCompleted == null)) {
                this.SaleDespatchLookupLoadDataNewLoadLookupsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleDespatchLookupLoadDataNewLoadLookupsOperationCompleted);
            }
            // Same eight values in the same order as the blocking call, with dsSaleLocal passed by
            // reference.
            this.InvokeAsync("SaleDespatchLookupLoadDataNewLoadLookups", new object[] {
                        strDealerCode,
                        WorkStationID,
                        blInitial,
                        iSaleID,
                        dsSaleLocal,
                        sFilter,
                        iStockSiteID,
                        iDespatchID}, this.SaleDespatchLookupLoadDataNewLoadLookupsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleDespatchLookupLoadDataNewLoadLookupsCompleted; with no subscriber the bytes
        /// are discarded.
        /// </summary>
        private void OnSaleDespatchLookupLoadDataNewLoadLookupsOperationCompleted(object arg) {
            if ((this.SaleDespatchLookupLoadDataNewLoadLookupsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleDespatchLookupLoadDataNewLoadLookupsCompleted(this, new SaleDespatchLookupLoadDataNewLoadLookupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unauthenticated; returns one integer for the given SaleOrderDetailID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDespatchGetAvailableQty", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int SaleDespatchGetAvailableQty(int SaleOrderDetailID, string strDealerCode) {
            object[] results = this.Invoke("SaleDespatchGetAvailableQty", new object[] {
                        SaleOrderDetailID,
                        strDealerCode});
            // Unboxing to int requires the boxed result to be an int; the cast does not convert
            // other numeric types.
            return ((int)(results[0]));
        }
        
        public void SaleDespatchGetAvailableQtyAsync(int SaleOrderDetailID, string strDealerCode) {
            this.SaleDespatchGetAvailableQtyAsync(SaleOrderDetailID, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form of the quantity check; the integer arrives later through
        /// SaleDespatchGetAvailableQtyCompleted.
        /// </summary>
        public void SaleDespatchGetAvailableQtyAsync(int SaleOrderDetailID, string strDealerCode, object userState) {
            if ((this.SaleDespatchGetAvailableQtyOperationCompleted == null)) {
                this.SaleDespatchGetAvailableQtyOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleDespatchGetAvailableQtyOperationCompleted);
            }
            this.InvokeAsync("SaleDespatchGetAvailableQty", new object[] {
                        SaleOrderDetailID,
                        strDealerCode}, this.SaleDespatchGetAvailableQtyOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleDespatchGetAvailableQtyCompleted; a fault shows up in Error instead of a
        /// quantity.
        /// </summary>
        private void OnSaleDespatchGetAvailableQtyOperationCompleted(object arg) {
            if ((this.SaleDespatchGetAvailableQtyCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleDespatchGetAvailableQtyCompleted(this, new SaleDespatchGetAvailableQtyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unauthenticated. One operation both locks and releases, depending on IsLockOrReleale.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LockSaleOrderForDespatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string LockSaleOrderForDespatch(int SaleOrderID, int EmployeeID, bool IsLockOrReleale, string Description, string strDealerCode) {
            // IsLockOrReleale and Description are sent exactly as given; nothing here validates
            // them or tracks whether the order is currently locked.
            object[] results = this.Invoke("LockSaleOrderForDespatch", new object[] {
                        SaleOrderID,
                        EmployeeID,
                        IsLockOrReleale,
                        Description,
                        strDealerCode});
            // The string reply is returned as is, including null.
            return ((string)(results[0]));
        }
        
        public void LockSaleOrderForDespatchAsync(int SaleOrderID, int EmployeeID, bool IsLockOrReleale, string Description, string strDealerCode) {
            this.LockSaleOrderForDespatchAsync(SaleOrderID, EmployeeID, IsLockOrReleale, Description, strDealerCode, null);
        }
        
        /// <summary>
        /// Starting this asynchronously means the lock or release may not have happened yet when
        /// the method returns; wait for LockSaleOrderForDespatchCompleted before relying on it.
        /// </summary>
        public void LockSaleOrderForDespatchAsync(int SaleOrderID, int EmployeeID, bool IsLockOrReleale, string Description, string strDealerCode, object userState) {
            if ((this.LockSaleOrderForDespatchOperationCompleted == null)) {
                this.LockSaleOrderForDespatchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLockSaleOrderForDespatchOperationCompleted);
            }
            this.InvokeAsync("LockSaleOrderForDespatch", new object[] {
                        SaleOrderID,
                        EmployeeID,
                        IsLockOrReleale,
                        Description,
                        strDealerCode}, this.LockSaleOrderForDespatchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises LockSaleOrderForDespatchCompleted with the reply string in invokeArgs.Results.
        /// </summary>
        private void OnLockSaleOrderForDespatchOperationCompleted(object arg) {
            if ((this.LockSaleOrderForDespatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LockSaleOrderForDespatchCompleted(this, new LockSaleOrderForDespatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unauthenticated search over a date range.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CouriorTrackingNumbrsExportSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CouriorTrackingNumbrsExportSearch(System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode) {
            // DateFrom and DateTo are written as xsd dateTime values, and the DateTimeKind of each
            // one decides whether a time-zone offset is included, which can shift the range the
            // service applies. No check here ensures DateFrom precedes DateTo.
            object[] results = this.Invoke("CouriorTrackingNumbrsExportSearch", new object[] {
                        DateFrom,
                        DateTo,
                        strDealerCode});
            // Returns the DataSet the service built for the range, or null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CouriorTrackingNumbrsExportSearchAsync(System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode) {
            this.CouriorTrackingNumbrsExportSearchAsync(DateFrom, DateTo, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form of the search; the DateTime values are copied into the array when the
        /// call starts.
        /// </summary>
        public void CouriorTrackingNumbrsExportSearchAsync(System.DateTime DateFrom, System.DateTime DateTo, string strDealerCode, object userState) {
            if ((this.CouriorTrackingNumbrsExportSearchOperationCompleted == null)) {
                this.CouriorTrackingNumbrsExportSearchOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCouriorTrackingNumbrsExportSearchOperationCompleted);
            }
            this.InvokeAsync("CouriorTrackingNumbrsExportSearch", new object[] {
                        DateFrom,
                        DateTo,
                        strDealerCode}, this.CouriorTrackingNumbrsExportSearchOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CouriorTrackingNumbrsExportSearchCompleted with the DataSet in
        /// invokeArgs.Results.
        /// </summary>
        private void OnCouriorTrackingNumbrsExportSearchOperationCompleted(object arg) {
            if ((this.CouriorTrackingNumbrsExportSearchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CouriorTrackingNumbrsExportSearchCompleted(this, new CouriorTrackingNumbrsExportSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unauthenticated update that sends a whole DataSet of changes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerDeliveryStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CustomerDeliveryStatusUpdate(System.Data.DataSet dsChanges, string strDealerCode) {
            // dsChanges is serialized with its diffgram, so each row's state reaches the service.
            // A DataSet on which AcceptChanges has already run sends every row as unchanged.
            object[] results = this.Invoke("CustomerDeliveryStatusUpdate", new object[] {
                        dsChanges,
                        strDealerCode});
            // Boolean reply from the service, unboxed directly.
            return ((bool)(results[0]));
        }
        
        public void CustomerDeliveryStatusUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode) {
            this.CustomerDeliveryStatusUpdateAsync(dsChanges, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form of the update; the array holds a reference to dsChanges rather than a
        /// copy.
        /// </summary>
        public void CustomerDeliveryStatusUpdateAsync(System.Data.DataSet dsChanges, string strDealerCode, object userState) {
            if ((this.CustomerDeliveryStatusUpdateOperationCompleted == null)) {
                this.CustomerDeliveryStatusUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerDeliveryStatusUpdateOperationCompleted);
            }
            this.InvokeAsync("CustomerDeliveryStatusUpdate", new object[] {
                        dsChanges,
                        strDealerCode}, this.CustomerDeliveryStatusUpdateOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerDeliveryStatusUpdateCompleted; subscribers must check Error before
        /// trusting the boolean.
        /// </summary>
        private void OnCustomerDeliveryStatusUpdateOperationCompleted(object arg) {
            if ((this.CustomerDeliveryStatusUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerDeliveryStatusUpdateCompleted(this, new CustomerDeliveryStatusUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unauthenticated; sends a list of tracking numbers and gets encoded bytes back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackItemsList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] TrackItemsList(string[] TrackableNumbers, string strDealerCode) {
            // TrackableNumbers is written as a sequence of string elements in array order.
            object[] results = this.Invoke("TrackItemsList", new object[] {
                        TrackableNumbers,
                        strDealerCode});
            // Base64-decoded bytes, with interpretation left to the caller.
            return ((byte[])(results[0]));
        }
        
        public void TrackItemsListAsync(string[] TrackableNumbers, string strDealerCode) {
            this.TrackItemsListAsync(TrackableNumbers, strDealerCode, null);
        }
        
        /// <summary>
        /// Non-blocking form; the array holds a reference to TrackableNumbers, not a copy.
        /// </summary>
        public void TrackItemsListAsync(string[] TrackableNumbers, string strDealerCode, object userState) {
            if ((this.TrackItemsListOperationCompleted == null)) {
                this.TrackItemsListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnTrackItemsListOperationCompleted);
            }
            this.InvokeAsync("TrackItemsList", new object[] {
                        TrackableNumbers,
                        strDealerCode}, this.TrackItemsListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs on the captured context when the tracking request finishes, cancels or fails.
        /// </summary>
        private void OnTrackItemsListOperationCompleted(object arg) {
            if ((this.TrackItemsListCompleted != null)) {
                // The same Results, Error, Cancelled and UserState values go into
                // TrackItemsListCompletedEventArgs for TrackItemsListCompleted subscribers.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.TrackItemsListCompleted(this, new TrackItemsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
