/*
 * Exposes remote SOAP operations for sale orders, pick lists, contra details, commission names,
 * element types, product categories and self-bill commission statements as methods on one client
 * proxy. Most operations come as a blocking method that calls Invoke and casts the first returned
 * value, plus Async overloads that call InvokeAsync with a completion delegate cached in a field.
 * When a reply arrives, the matching On...OperationCompleted handler repacks the library's
 * InvokeCompletedEventArgs into an operation-specific event args object and raises the
 * ...Completed event. A caller must subscribe to that event before starting the async call, or the
 * reply is dropped.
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
        /// Starts SaleOrderCancelList without blocking. The values go into the object array in
        /// parameter order, because the SOAP serializer maps array slots to the operation's
        /// parameters by position; swapping fromdate and Todate here would send each date under the
        /// other's name. userState travels with the call, comes back in the completed event args,
        /// and is the value CancelAsync takes to cancel this call.
        /// </summary>
        public void SaleOrderCancelListAsync(int SupplierID, int opt, System.DateTime fromdate, System.DateTime Todate, string Ref, string strDealerCode, object userState) {
            // The delegate is built only on the first async call and then kept in the field, so
            // every later call reuses it instead of allocating a new one.
            if ((this.SaleOrderCancelListOperationCompleted == null)) {
                this.SaleOrderCancelListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderCancelListOperationCompleted);
            }
            // InvokeAsync returns at once. The library later calls the cached delegate through the
            // synchronization context that was current when the call began, so on a UI thread the
            // completion handler and the event run on that thread.
            this.InvokeAsync("SaleOrderCancelList", new object[] {
                        SupplierID,
                        opt,
                        fromdate,
                        Todate,
                        Ref,
                        strDealerCode}, this.SaleOrderCancelListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Receives the boxed completion arguments. If nothing is subscribed to
        /// SaleOrderCancelListCompleted, the results, any error and the cancelled flag are
        /// discarded without notice.
        /// </summary>
        private void OnSaleOrderCancelListOperationCompleted(object arg) {
            if ((this.SaleOrderCancelListCompleted != null)) {
                // InvokeAsync hands this callback an InvokeCompletedEventArgs. Results holds the
                // decoded return values, Error holds any exception raised by the call, and
                // Cancelled tells whether CancelAsync stopped it.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // sender is this proxy instance, so one handler attached to several proxies can
                // tell which one finished.
                this.SaleOrderCancelListCompleted(this, new SaleOrderCancelListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// With literal use and wrapped style, the two strings become child elements of a single
        /// request element named after the operation, in the namespace given here. The response is
        /// read from the matching response namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleBasePickListPrintAllow", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleBasePickListPrintAllow(string channelName, string strDealerCode) {
            // Invoke blocks the calling thread until the reply has been received and parsed. A
            // SOAP fault returned by the server surfaces here as a SoapException, not as a return
            // value.
            object[] results = this.Invoke("SaleBasePickListPrintAllow", new object[] {
                        channelName,
                        strDealerCode});
            // Slot zero of results holds the operation's return value. A null there casts to a
            // null DataSet rather than throwing, so callers should check before reading tables.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState, so the completion event reports a null UserState and the caller
        /// cannot tell this call apart by state.
        /// </summary>
        public void SaleBasePickListPrintAllowAsync(string channelName, string strDealerCode) {
            this.SaleBasePickListPrintAllowAsync(channelName, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds the completion delegate lazily, then queues the two-string request together with
        /// the caller's userState.
        /// </summary>
        public void SaleBasePickListPrintAllowAsync(string channelName, string strDealerCode, object userState) {
            if ((this.SaleBasePickListPrintAllowOperationCompleted == null)) {
                this.SaleBasePickListPrintAllowOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleBasePickListPrintAllowOperationCompleted);
            }
            // channelName and strDealerCode must stay in this order to match the declared
            // parameters of the blocking method above.
            this.InvokeAsync("SaleBasePickListPrintAllow", new object[] {
                        channelName,
                        strDealerCode}, this.SaleBasePickListPrintAllowOperationCompleted, userState);
        }
        
        /// <summary>
        /// Translates the generic completion data into
        /// SaleBasePickListPrintAllowCompletedEventArgs. The constructor takes the results array,
        /// error, cancelled flag and user state in that order.
        /// </summary>
        private void OnSaleBasePickListPrintAllowOperationCompleted(object arg) {
            if ((this.SaleBasePickListPrintAllowCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleBasePickListPrintAllowCompleted(this, new SaleBasePickListPrintAllowCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The operation name appears in the action, in the Invoke call, in the async members and
        /// in the event args type. The server dispatches on the action and element names exactly as
        /// written, so renaming only one of them breaks the call.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDesPatchAndInvoiceUpdatet", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDesPatchAndInvoiceUpdatet(System.Data.DataSet ds, int SaleOrderID, string strDealerCode) {
            // The DataSet argument is written into the request body by the XML serializer. The
            // DataSet returned is a new object built from the reply, so changes made by the server
            // are not applied to ds.
            object[] results = this.Invoke("SaleOrderDesPatchAndInvoiceUpdatet", new object[] {
                        ds,
                        SaleOrderID,
                        strDealerCode});
            // The reply's first value is taken as the updated DataSet. A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, so the completed event cannot tell this call from others
        /// by state.
        /// </summary>
        public void SaleOrderDesPatchAndInvoiceUpdatetAsync(System.Data.DataSet ds, int SaleOrderID, string strDealerCode) {
            this.SaleOrderDesPatchAndInvoiceUpdatetAsync(ds, SaleOrderID, strDealerCode, null);
        }
        
        /// <summary>
        /// The object array keeps a reference to ds, not a copy, so the request may read it after
        /// this method returns; leave ds unchanged until the completed event fires.
        /// </summary>
        public void SaleOrderDesPatchAndInvoiceUpdatetAsync(System.Data.DataSet ds, int SaleOrderID, string strDealerCode, object userState) {
            if ((this.SaleOrderDesPatchAndInvoiceUpdatetOperationCompleted == null)) {
                this.SaleOrderDesPatchAndInvoiceUpdatetOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaleOrderDesPatchAndInvoiceUpdatetOperationCompleted);
            }
            // SaleOrderID is sent as an integer element between the DataSet and the dealer code,
            // matching the parameter order of the blocking method.
            this.InvokeAsync("SaleOrderDesPatchAndInvoiceUpdatet", new object[] {
                        ds,
                        SaleOrderID,
                        strDealerCode}, this.SaleOrderDesPatchAndInvoiceUpdatetOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SaleOrderDesPatchAndInvoiceUpdatetCompleted only when a handler is attached.
        /// Error and Cancelled are passed along unchanged, so the handler must check them before
        /// using the result.
        /// </summary>
        private void OnSaleOrderDesPatchAndInvoiceUpdatetOperationCompleted(object arg) {
            if ((this.SaleOrderDesPatchAndInvoiceUpdatetCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SaleOrderDesPatchAndInvoiceUpdatetCompleted(this, new SaleOrderDesPatchAndInvoiceUpdatetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches contra details for one customer over a date range. The dates are written as
        /// dateTime text, so each value's Kind decides whether a zone offset goes with it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetContraDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetContraDetails(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, string strDealerCode) {
            // bOnlyUnallocated goes over the wire as a boolean element. Any filtering it implies
            // happens on the server, not in this proxy.
            object[] results = this.Invoke("GetContraDetails", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        bOnlyUnallocated,
                        strDealerCode});
            // A null reply element casts to a null DataSet rather than throwing.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Same call with a null userState.
        /// </summary>
        public void GetContraDetailsAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, string strDealerCode) {
            this.GetContraDetailsAsync(CustomerID, FromDate, ToDate, bOnlyUnallocated, strDealerCode, null);
        }
        
        /// <summary>
        /// The completion delegate is shared by all GetContraDetails calls made through this
        /// instance, so one cached callback serves many outstanding requests.
        /// </summary>
        public void GetContraDetailsAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, string strDealerCode, object userState) {
            if ((this.GetContraDetailsOperationCompleted == null)) {
                this.GetContraDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetContraDetailsOperationCompleted);
            }
            // The five values keep the parameter order. FromDate and ToDate are easy to swap by
            // mistake because both are DateTime, and the compiler would not catch it.
            this.InvokeAsync("GetContraDetails", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        bOnlyUnallocated,
                        strDealerCode}, this.GetContraDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds GetContraDetailsCompletedEventArgs from the library's completion data and raises
        /// the event with this proxy as sender.
        /// </summary>
        private void OnGetContraDetailsOperationCompleted(object arg) {
            if ((this.GetContraDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetContraDetailsCompleted(this, new GetContraDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Requests commission name data for a supplier, country and product type as of
        /// EffectiveDate. bLatest is passed straight through as a boolean element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CommissionName", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CommissionName(int SupplierID, int CountryID, int ProductType, System.DateTime EffectiveDate, bool bLatest, string strDealerCode) {
            // Six values are sent in parameter order. ProductType and CountryID are plain ints, so
            // mixing them up compiles but sends wrong data.
            object[] results = this.Invoke("CommissionName", new object[] {
                        SupplierID,
                        CountryID,
                        ProductType,
                        EffectiveDate,
                        bLatest,
                        strDealerCode});
            // Slot zero is the DataSet reply; null stays null after the cast.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Overload that supplies a null userState.
        /// </summary>
        public void CommissionNameAsync(int SupplierID, int CountryID, int ProductType, System.DateTime EffectiveDate, bool bLatest, string strDealerCode) {
            this.CommissionNameAsync(SupplierID, CountryID, ProductType, EffectiveDate, bLatest, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the commission name request on a background operation. The result arrives only
        /// through CommissionNameCompleted.
        /// </summary>
        public void CommissionNameAsync(int SupplierID, int CountryID, int ProductType, System.DateTime EffectiveDate, bool bLatest, string strDealerCode, object userState) {
            if ((this.CommissionNameOperationCompleted == null)) {
                this.CommissionNameOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommissionNameOperationCompleted);
            }
            // The userState argument goes to InvokeAsync alongside the cached delegate, so it is
            // returned to the handler untouched.
            this.InvokeAsync("CommissionName", new object[] {
                        SupplierID,
                        CountryID,
                        ProductType,
                        EffectiveDate,
                        bLatest,
                        strDealerCode}, this.CommissionNameOperationCompleted, userState);
        }
        
        /// <summary>
        /// Skips all work when no handler is attached to CommissionNameCompleted.
        /// </summary>
        private void OnCommissionNameOperationCompleted(object arg) {
            if ((this.CommissionNameCompleted != null)) {
                // The cast matches the argument type InvokeAsync passes to completion callbacks.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommissionNameCompleted(this, new CommissionNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists element types for the given dealer code. The request carries only that one string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ElementTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ElementTypeList(string strDealerCode) {
            // A single-element object array still has to be passed, because Invoke takes its
            // parameters as an array.
            object[] results = this.Invoke("ElementTypeList", new object[] {
                        strDealerCode});
            // The reply is cast to DataSet; a null reply gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the userState overload with null.
        /// </summary>
        public void ElementTypeListAsync(string strDealerCode) {
            this.ElementTypeListAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily creates the delegate, then queues the one-string request.
        /// </summary>
        public void ElementTypeListAsync(string strDealerCode, object userState) {
            if ((this.ElementTypeListOperationCompleted == null)) {
                this.ElementTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnElementTypeListOperationCompleted);
            }
            this.InvokeAsync("ElementTypeList", new object[] {
                        strDealerCode}, this.ElementTypeListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Passes results, error, cancelled flag and user state to
        /// ElementTypeListCompletedEventArgs and raises the event.
        /// </summary>
        private void OnElementTypeListOperationCompleted(object arg) {
            if ((this.ElementTypeListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ElementTypeListCompleted(this, new ElementTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action string is split across two source lines and joined with +. The joined text
        /// must equal the full operation name with no added spaces, or the server will not
        /// recognise the action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryListForSupplier_NetworkCheckF" +
            "orTariff", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductCategoryListForSupplier_NetworkCheckForTariff(int SupplierID, int CountryID, int NetworkID, int ProductType, bool CheckForTariff, string strDealerCode) {
            // CheckForTariff is a boolean element sent after ProductType. NetworkID sits between
            // CountryID and ProductType, matching the method signature.
            object[] results = this.Invoke("ProductCategoryListForSupplier_NetworkCheckForTariff", new object[] {
                        SupplierID,
                        CountryID,
                        NetworkID,
                        ProductType,
                        CheckForTariff,
                        strDealerCode});
            // First result is taken as the category DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Uses a null userState for the async call.
        /// </summary>
        public void ProductCategoryListForSupplier_NetworkCheckForTariffAsync(int SupplierID, int CountryID, int NetworkID, int ProductType, bool CheckForTariff, string strDealerCode) {
            this.ProductCategoryListForSupplier_NetworkCheckForTariffAsync(SupplierID, CountryID, NetworkID, ProductType, CheckForTariff, strDealerCode, null);
        }
        
        /// <summary>
        /// Lazily builds the completion delegate for this long-named operation; the field, handler
        /// and event all share its name.
        /// </summary>
        public void ProductCategoryListForSupplier_NetworkCheckForTariffAsync(int SupplierID, int CountryID, int NetworkID, int ProductType, bool CheckForTariff, string strDealerCode, object userState) {
            if ((this.ProductCategoryListForSupplier_NetworkCheckForTariffOperationCompleted == null)) {
                this.ProductCategoryListForSupplier_NetworkCheckForTariffOperationCompleted = new System.Threading.SendOrPostCallback(this.OnProductCategoryListForSupplier_NetworkCheckForTariffOperationCompleted);
            }
            // The six arguments mirror the blocking call's order exactly.
            this.InvokeAsync("ProductCategoryListForSupplier_NetworkCheckForTariff", new object[] {
                        SupplierID,
                        CountryID,
                        NetworkID,
                        ProductType,
                        CheckForTariff,
                        strDealerCode}, this.ProductCategoryListForSupplier_NetworkCheckForTariffOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises ProductCategoryListForSupplier_NetworkCheckForTariffCompleted only if a handler
        /// exists.
        /// </summary>
        private void OnProductCategoryListForSupplier_NetworkCheckForTariffOperationCompleted(object arg) {
            if ((this.ProductCategoryListForSupplier_NetworkCheckForTariffCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ProductCategoryListForSupplier_NetworkCheckForTariffCompleted(this, new ProductCategoryListForSupplier_NetworkCheckForTariffCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This four-parameter form returns a DataSet. It shares its C# name with the six-parameter
        /// overload below, but it is sent under its own action and uses its own message name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillCommissionStatmentDetails(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList) {
            // strDealerList is sent as a single string. How its contents are split into dealers is
            // up to the server.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetails", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        strDealerList});
            // The reply's first value is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the four-parameter statement request with a null userState.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsAsync(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList) {
            this.SelfBillCommissionStatmentDetailsAsync(strDealerCode, CutOffDate, ignore, strDealerList, null);
        }
        
        /// <summary>
        /// Caches the delegate for the four-parameter operation, which is separate from the one
        /// used by the six-parameter overload.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsAsync(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList, object userState) {
            if ((this.SelfBillCommissionStatmentDetailsOperationCompleted == null)) {
                this.SelfBillCommissionStatmentDetailsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillCommissionStatmentDetailsOperationCompleted);
            }
            // Sends the four values in signature order along with the caller's userState.
            this.InvokeAsync("SelfBillCommissionStatmentDetails", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        strDealerList}, this.SelfBillCommissionStatmentDetailsOperationCompleted, userState);
        }
        
        /// <summary>
        /// Builds SelfBillCommissionStatmentDetailsCompletedEventArgs and raises the event for the
        /// four-parameter form.
        /// </summary>
        private void OnSelfBillCommissionStatmentDetailsOperationCompleted(object arg) {
            if ((this.SelfBillCommissionStatmentDetailsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillCommissionStatmentDetailsCompleted(this, new SelfBillCommissionStatmentDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Because this overload shares its C# name with the four-parameter one, the message name
        /// set on it gives it the distinct key SelfBillCommissionStatmentDetails1, which Invoke
        /// uses to find its metadata. RequestElementName and ResponseElementName set the XML
        /// element names actually sent and expected.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetailsFromSelfBill", RequestElementName="SelfBillCommissionStatmentDetailsFromSelfBill", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SelfBillCommissionStatmentDetailsFromSelfBillResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SelfBillCommissionStatmentDetailsFromSelfBillResult", DataType="base64Binary")]
        [WebMethod(MessageName="SelfBillCommissionStatmentDetails1")]
        public byte[] SelfBillCommissionStatmentDetails(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList, bool CalledFromSelfBill, bool bInvoiceAF) {
            // Invoke gets the message name ending in 1, not the C# method name; with the plain
            // name it would resolve to the four-parameter overload's metadata and serialize the
            // wrong message.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetails1", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        strDealerList,
                        CalledFromSelfBill,
                        bInvoiceAF});
            // The result element is declared base64Binary, so the serializer decodes its text into
            // raw bytes. The format of those bytes is decided by the service.
            return ((byte[])(results[0]));
        }
        
        /// <summary>
        /// The async members carry the 1 suffix so that their delegate field, handler and event
        /// stay separate from the four-parameter operation's.
        /// </summary>
        public void SelfBillCommissionStatmentDetails1Async(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList, bool CalledFromSelfBill, bool bInvoiceAF) {
            this.SelfBillCommissionStatmentDetails1Async(strDealerCode, CutOffDate, ignore, strDealerList, CalledFromSelfBill, bInvoiceAF, null);
        }
        
        /// <summary>
        /// Lazily creates the delegate for the message-name-1 operation, then queues the six
        /// arguments.
        /// </summary>
        public void SelfBillCommissionStatmentDetails1Async(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList, bool CalledFromSelfBill, bool bInvoiceAF, object userState) {
            if ((this.SelfBillCommissionStatmentDetails1OperationCompleted == null)) {
                this.SelfBillCommissionStatmentDetails1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillCommissionStatmentDetails1OperationCompleted);
            }
            // CalledFromSelfBill and bInvoiceAF follow strDealerList in the same order as the
            // blocking overload.
            this.InvokeAsync("SelfBillCommissionStatmentDetails1", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        strDealerList,
                        CalledFromSelfBill,
                        bInvoiceAF}, this.SelfBillCommissionStatmentDetails1OperationCompleted, userState);
        }
        
        /// <summary>
        /// The results array holds the decoded byte array in slot zero;
        /// SelfBillCommissionStatmentDetails1CompletedEventArgs receives the whole array.
        /// </summary>
        private void OnSelfBillCommissionStatmentDetails1OperationCompleted(object arg) {
            if ((this.SelfBillCommissionStatmentDetails1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillCommissionStatmentDetails1Completed(this, new SelfBillCommissionStatmentDetails1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Separate operation whose name ends in AF1. It takes the same four parameters as the
        /// four-parameter statement call but has its own action.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetailsAF1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillCommissionStatmentDetailsAF1(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList) {
            // Values are sent in signature order under the AF1 operation name.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetailsAF1", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        strDealerList});
            // First result is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload for the AF1 operation.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsAF1Async(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList) {
            this.SelfBillCommissionStatmentDetailsAF1Async(strDealerCode, CutOffDate, ignore, strDealerList, null);
        }
        
        /// <summary>
        /// Builds the AF1 completion delegate once per proxy instance.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsAF1Async(string strDealerCode, System.DateTime CutOffDate, bool ignore, string strDealerList, object userState) {
            if ((this.SelfBillCommissionStatmentDetailsAF1OperationCompleted == null)) {
                this.SelfBillCommissionStatmentDetailsAF1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillCommissionStatmentDetailsAF1OperationCompleted);
            }
            // Queues the AF1 request; the reply returns through
            // SelfBillCommissionStatmentDetailsAF1Completed.
            this.InvokeAsync("SelfBillCommissionStatmentDetailsAF1", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        strDealerList}, this.SelfBillCommissionStatmentDetailsAF1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Forwards completion data for AF1 only when a handler is attached.
        /// </summary>
        private void OnSelfBillCommissionStatmentDetailsAF1OperationCompleted(object arg) {
            if ((this.SelfBillCommissionStatmentDetailsAF1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillCommissionStatmentDetailsAF1Completed(this, new SelfBillCommissionStatmentDetailsAF1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Reprints a statement identified by SelfBillID and DealerID. The split action string must
        /// join into the full AF1 reprint name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetailsRePrintA" +
            "F1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelfBillCommissionStatmentDetailsRePrintAF1(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate) {
            // SelfBillID and DealerID are both ints in adjacent slots, so swapping them compiles
            // but targets a different record.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetailsRePrintAF1", new object[] {
                        strDealerCode,
                        SelfBillID,
                        DealerID,
                        CutOffDate});
            // Slot zero becomes the DataSet result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Null userState overload for the AF1 reprint.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsRePrintAF1Async(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate) {
            this.SelfBillCommissionStatmentDetailsRePrintAF1Async(strDealerCode, SelfBillID, DealerID, CutOffDate, null);
        }
        
        /// <summary>
        /// Lazily creates the reprint AF1 delegate.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsRePrintAF1Async(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate, object userState) {
            if ((this.SelfBillCommissionStatmentDetailsRePrintAF1OperationCompleted == null)) {
                this.SelfBillCommissionStatmentDetailsRePrintAF1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillCommissionStatmentDetailsRePrintAF1OperationCompleted);
            }
            // Sends the four reprint values in signature order.
            this.InvokeAsync("SelfBillCommissionStatmentDetailsRePrintAF1", new object[] {
                        strDealerCode,
                        SelfBillID,
                        DealerID,
                        CutOffDate}, this.SelfBillCommissionStatmentDetailsRePrintAF1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SelfBillCommissionStatmentDetailsRePrintAF1Completed with the repacked completion
        /// data.
        /// </summary>
        private void OnSelfBillCommissionStatmentDetailsRePrintAF1OperationCompleted(object arg) {
            if ((this.SelfBillCommissionStatmentDetailsRePrintAF1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillCommissionStatmentDetailsRePrintAF1Completed(this, new SelfBillCommissionStatmentDetailsRePrintAF1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The C# name is SelfBillCommissionStatmentDetailsRePrint, but the action and request
        /// element on the wire are the WithAF names, and the result is read from the element named
        /// on the return attribute.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetailsRePrintW" +
            "ithAF", RequestElementName="SelfBillCommissionStatmentDetailsRePrintWithAF", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SelfBillCommissionStatmentDetailsRePrintWithAFResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SelfBillCommissionStatmentDetailsRePrintWithAFResult")]
        public System.Data.DataSet SelfBillCommissionStatmentDetailsRePrint(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate, bool CalledFromSelfBill, bool bInvoiceAF) {
            // No message name is set on this overload, so Invoke finds its metadata under the
            // plain C# method name, while the server still receives the WithAF element set by the
            // attribute.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetailsRePrint", new object[] {
                        strDealerCode,
                        SelfBillID,
                        DealerID,
                        CutOffDate,
                        CalledFromSelfBill,
                        bInvoiceAF});
            // Returns the first result as a DataSet, or null if the reply had none.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Six-parameter reprint started with a null userState.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsRePrintAsync(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate, bool CalledFromSelfBill, bool bInvoiceAF) {
            this.SelfBillCommissionStatmentDetailsRePrintAsync(strDealerCode, SelfBillID, DealerID, CutOffDate, CalledFromSelfBill, bInvoiceAF, null);
        }
        
        /// <summary>
        /// This delegate field belongs to the six-parameter reprint; the four-parameter reprint
        /// below keeps its own field with a 1 suffix.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsRePrintAsync(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate, bool CalledFromSelfBill, bool bInvoiceAF, object userState) {
            if ((this.SelfBillCommissionStatmentDetailsRePrintOperationCompleted == null)) {
                this.SelfBillCommissionStatmentDetailsRePrintOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillCommissionStatmentDetailsRePrintOperationCompleted);
            }
            // The operation name here is the plain C# name, matching the key the blocking call
            // uses.
            this.InvokeAsync("SelfBillCommissionStatmentDetailsRePrint", new object[] {
                        strDealerCode,
                        SelfBillID,
                        DealerID,
                        CutOffDate,
                        CalledFromSelfBill,
                        bInvoiceAF}, this.SelfBillCommissionStatmentDetailsRePrintOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises SelfBillCommissionStatmentDetailsRePrintCompleted only when subscribed; error and
        /// cancel state pass through unchanged.
        /// </summary>
        private void OnSelfBillCommissionStatmentDetailsRePrintOperationCompleted(object arg) {
            if ((this.SelfBillCommissionStatmentDetailsRePrintCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SelfBillCommissionStatmentDetailsRePrintCompleted(this, new SelfBillCommissionStatmentDetailsRePrintCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action is built from two literals, the second empty, so it equals the plain reprint
        /// name. This overload gets the message name RePrint1 so it does not clash with the
        /// six-parameter method of the same C# name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetailsRePrint" +
            "", RequestElementName="SelfBillCommissionStatmentDetailsRePrint", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SelfBillCommissionStatmentDetailsRePrintResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("SelfBillCommissionStatmentDetailsRePrintResult")]
        [WebMethod(MessageName="SelfBillCommissionStatmentDetailsRePrint1")]
        public System.Data.DataSet SelfBillCommissionStatmentDetailsRePrint(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate) {
            // Invoke uses the message name ending in 1 so the four-parameter metadata and request
            // element are used.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetailsRePrint1", new object[] {
                        strDealerCode,
                        SelfBillID,
                        DealerID,
                        CutOffDate});
            // The first reply value is cast to DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the userState overload with null.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsRePrint1Async(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate) {
            this.SelfBillCommissionStatmentDetailsRePrint1Async(strDealerCode, SelfBillID, DealerID, CutOffDate, null);
        }
        
        /// <summary>
        /// The async members use the RePrint1 name so their state stays apart from the
        /// six-parameter reprint.
        /// </summary>
        public void SelfBillCommissionStatmentDetailsRePrint1Async(string strDealerCode, int SelfBillID, int DealerID, System.DateTime CutOffDate, object userState) {
            if ((this.SelfBillCommissionStatmentDetailsRePrint1OperationCompleted == null)) {
                this.SelfBillCommissionStatmentDetailsRePrint1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSelfBillCommissionStatmentDetailsRePrint1OperationCompleted);
            }
            // Queues the four reprint values under RePrint1 with the cached delegate and the
            // caller's userState.
            this.InvokeAsync("SelfBillCommissionStatmentDetailsRePrint1", new object[] {
                        strDealerCode,
                        SelfBillID,
                        DealerID,
                        CutOffDate}, this.SelfBillCommissionStatmentDetailsRePrint1OperationCompleted, userState);
        }
    }
}
