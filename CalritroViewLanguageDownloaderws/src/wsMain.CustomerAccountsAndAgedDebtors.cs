#pragma warning disable 1591
namespace Calritro.View.Common.ws {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Runs as the SendOrPostCallback for CustomerListForEmailing calls, with arg being what
        /// InvokeAsync hands back. When no handler is attached it does nothing, so a result that
        /// arrives with no subscriber is simply dropped.
        /// </summary>
        private void OnCustomerListForEmailingOperationCompleted(object arg) {
            // The event field stays null until a handler is added, so invoking it without this
            // check would throw NullReferenceException.
            if ((this.CustomerListForEmailingCompleted != null)) {
                // InvokeAsync passes an InvokeCompletedEventArgs to the callback it was given,
                // which is why this cast holds. Results carries the response objects, while Error,
                // Cancelled and UserState say how the call ended.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // All four values are forwarded unchanged, so a handler must look at Error and
                // Cancelled before trusting any result. It tells overlapping calls apart only by
                // UserState.
                this.CustomerListForEmailingCompleted(this, new CustomerListForEmailingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The SoapHeader attribute makes the proxy send the value of the member named
        /// cCalritroAuthenticationValue as a SOAP header with this request. In this file only the
        /// three CustomerListAll-style methods carry it. The account, debtor, connection, band,
        /// status and lookup calls below declare no header.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListAll", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerListAll(int CustomerID, string strDealerCode) {
            // Invoke blocks until the response arrives. It writes the arguments in array order as
            // children of the wrapped CustomerListAll request element, and the values are matched
            // to parameters by position, so the array must follow the parameter list. An error
            // response or a transport failure surfaces here as an exception, not as a return
            // value.
            object[] results = this.Invoke("CustomerListAll", new object[] {
                        CustomerID,
                        strDealerCode});
            // Invoke deserializes the wrapped response into the declared DataSet return type. That
            // makes results[0] either that DataSet or null, and the cast only restores the static
            // type.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState, so handlers see UserState as null and cannot tell two
        /// such pending calls apart by it.
        /// </summary>
        public void CustomerListAllAsync(int CustomerID, string strDealerCode) {
            this.CustomerListAllAsync(CustomerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Starts the call and returns at once; the DataSet arrives later through
        /// CustomerListAllCompleted. A non-null userState comes back in the event args, and the
        /// base class rejects one that is already in use by a call still pending on this instance.
        /// </summary>
        public void CustomerListAllAsync(int CustomerID, string strDealerCode, object userState) {
            // The delegate is created on the first async call and cached, so later calls reuse one
            // delegate instead of allocating a new one. Every call of this operation shares it and
            // is told apart only by its userState.
            if ((this.CustomerListAllOperationCompleted == null)) {
                this.CustomerListAllOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListAllOperationCompleted);
            }
            // InvokeAsync posts the callback through the synchronization context captured when the
            // call starts. In a UI application, the Completed event therefore runs on the thread
            // that began the call.
            this.InvokeAsync("CustomerListAll", new object[] {
                        CustomerID,
                        strDealerCode}, this.CustomerListAllOperationCompleted, userState);
        }
        
        /// <summary>
        /// Completion callback for the two-argument CustomerListAll. It raises only
        /// CustomerListAllCompleted, so handlers on the credit-check overload's
        /// CustomerListAll1Completed never see these results.
        /// </summary>
        private void OnCustomerListAllOperationCompleted(object arg) {
            if ((this.CustomerListAllCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListAllCompleted(this, new CustomerListAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This overload shares the C# name CustomerListAll, so the WebMethod MessageName
        /// CustomerListAll1 gives it its own key for Invoke. What travels on the wire is the SOAP
        /// action, the request element CustomerListAllWithCreditCheck and the response element
        /// CustomerListAllWithCreditCheckResponse, with the result read from
        /// CustomerListAllWithCreditCheckResult.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerListAll1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListAllWithCreditCheck", RequestElementName="CustomerListAllWithCreditCheck", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerListAllWithCreditCheckResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerListAllWithCreditCheckResult")]
        public System.Data.DataSet CustomerListAll(int CustomerID, bool bCheckCreditTerms, string strDealerCode) {
            // Invoke looks the operation up by this name, which is the MessageName rather than the
            // C# method name. The three values go out as CustomerID, bCheckCreditTerms,
            // strDealerCode.
            object[] results = this.Invoke("CustomerListAll1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        strDealerCode});
            // The DataSet is taken from the element named by the return XmlElement attribute, not
            // from a default element named after the method.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState. The 1 suffix ties this pair, its callback field and
        /// CustomerListAll1Completed to the credit-check overload.
        /// </summary>
        public void CustomerListAll1Async(int CustomerID, bool bCheckCreditTerms, string strDealerCode) {
            this.CustomerListAll1Async(CustomerID, bCheckCreditTerms, strDealerCode, null);
        }
        
        /// <summary>
        /// Follows the same lazy-callback steps as CustomerListAllAsync but with its own cached
        /// delegate and event, so completions of the two overloads never mix.
        /// </summary>
        public void CustomerListAll1Async(int CustomerID, bool bCheckCreditTerms, string strDealerCode, object userState) {
            if ((this.CustomerListAll1OperationCompleted == null)) {
                this.CustomerListAll1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListAll1OperationCompleted);
            }
            // Uses the MessageName here too, matching the blocking call, so both paths resolve to
            // the same credit-check operation.
            this.InvokeAsync("CustomerListAll1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        strDealerCode}, this.CustomerListAll1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerListAll1Completed with CustomerListAll1CompletedEventArgs built from the
        /// credit-check response.
        /// </summary>
        private void OnCustomerListAll1OperationCompleted(object arg) {
            if ((this.CustomerListAll1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListAll1Completed(this, new CustomerListAll1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Carries the same header as the CustomerListAll calls and takes the same CustomerID and
        /// dealer code, but maps to its own SOAP action and response.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListAllWithoutAddresses", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerListAllWithoutAddresses(int CustomerID, string strDealerCode) {
            // Sends CustomerID and then strDealerCode, the same shape as the two-argument
            // CustomerListAll.
            object[] results = this.Invoke("CustomerListAllWithoutAddresses", new object[] {
                        CustomerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerListAllWithoutAddressesAsync(int CustomerID, string strDealerCode) {
            this.CustomerListAllWithoutAddressesAsync(CustomerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Caches its own callback on first use, separate from the CustomerListAll callbacks, so
        /// completions are routed only to CustomerListAllWithoutAddressesCompleted.
        /// </summary>
        public void CustomerListAllWithoutAddressesAsync(int CustomerID, string strDealerCode, object userState) {
            if ((this.CustomerListAllWithoutAddressesOperationCompleted == null)) {
                this.CustomerListAllWithoutAddressesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListAllWithoutAddressesOperationCompleted);
            }
            this.InvokeAsync("CustomerListAllWithoutAddresses", new object[] {
                        CustomerID,
                        strDealerCode}, this.CustomerListAllWithoutAddressesOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerListAllWithoutAddressesCompleted only when a handler is present at the
        /// moment the call completes.
        /// </summary>
        private void OnCustomerListAllWithoutAddressesOperationCompleted(object arg) {
            if ((this.CustomerListAllWithoutAddressesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListAllWithoutAddressesCompleted(this, new CustomerListAllWithoutAddressesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Document/literal wrapped style: each parameter becomes a child element named after it
        /// inside a CustomerAccountDetailSelect request element in the wsMain namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAccountDetailSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerAccountDetailSelect(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, bool bOnlyPurchaseLedger, bool bOnlySalesLedger, string strDealerCode) {
            // Seven values go out in signature order. For example, CustomerID 42, a FromDate and
            // ToDate, bOnlyUnallocated true and both ledger flags false become seven child
            // elements in exactly that order, with the dates written as xsd:dateTime.
            object[] results = this.Invoke("CustomerAccountDetailSelect", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        bOnlyUnallocated,
                        bOnlyPurchaseLedger,
                        bOnlySalesLedger,
                        strDealerCode});
            // A DataSet sent this way carries its schema inline in the response. Its tables are
            // therefore rebuilt on the client without a shared typed DataSet class.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the eight-argument overload with a null userState, keeping all seven data
        /// arguments in their positions.
        /// </summary>
        public void CustomerAccountDetailSelectAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, bool bOnlyPurchaseLedger, bool bOnlySalesLedger, string strDealerCode) {
            this.CustomerAccountDetailSelectAsync(CustomerID, FromDate, ToDate, bOnlyUnallocated, bOnlyPurchaseLedger, bOnlySalesLedger, strDealerCode, null);
        }
        
        /// <summary>
        /// Like the other long async overloads, it may be called many times while earlier calls are
        /// pending, as long as each non-null userState is distinct.
        /// </summary>
        public void CustomerAccountDetailSelectAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, bool bOnlyPurchaseLedger, bool bOnlySalesLedger, string strDealerCode, object userState) {
            if ((this.CustomerAccountDetailSelectOperationCompleted == null)) {
                this.CustomerAccountDetailSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAccountDetailSelectOperationCompleted);
            }
            // The array must list the same seven values in the same order as the blocking call.
            // Swapping FromDate and ToDate here would compile and send the dates reversed.
            this.InvokeAsync("CustomerAccountDetailSelect", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        bOnlyUnallocated,
                        bOnlyPurchaseLedger,
                        bOnlySalesLedger,
                        strDealerCode}, this.CustomerAccountDetailSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerAccountDetailSelectCompleted, handing the account-detail DataSet to
        /// subscribers through the typed event args.
        /// </summary>
        private void OnCustomerAccountDetailSelectOperationCompleted(object arg) {
            if ((this.CustomerAccountDetailSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAccountDetailSelectCompleted(this, new CustomerAccountDetailSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The action is split over two literals that the compiler joins into one constant. The
        /// joined text must match the service's SOAPAction exactly.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAccountDetailSelectForFoerignCustome" +
            "rs", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerAccountDetailSelectForFoerignCustomers(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, bool bOnlyPurchaseLedger, bool bOnlySalesLedger, bool bUseCustomersCurrency, string strDealerCode) {
            // Eight values in signature order: the seven of CustomerAccountDetailSelect, with
            // bUseCustomersCurrency inserted just before strDealerCode.
            object[] results = this.Invoke("CustomerAccountDetailSelectForFoerignCustomers", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        bOnlyUnallocated,
                        bOnlyPurchaseLedger,
                        bOnlySalesLedger,
                        bUseCustomersCurrency,
                        strDealerCode});
            // The cast restores the DataSet type of the single wrapped return value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState; bUseCustomersCurrency stays seventh, before the dealer
        /// code.
        /// </summary>
        public void CustomerAccountDetailSelectForFoerignCustomersAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, bool bOnlyPurchaseLedger, bool bOnlySalesLedger, bool bUseCustomersCurrency, string strDealerCode) {
            this.CustomerAccountDetailSelectForFoerignCustomersAsync(CustomerID, FromDate, ToDate, bOnlyUnallocated, bOnlyPurchaseLedger, bOnlySalesLedger, bUseCustomersCurrency, strDealerCode, null);
        }
        
        public void CustomerAccountDetailSelectForFoerignCustomersAsync(int CustomerID, System.DateTime FromDate, System.DateTime ToDate, bool bOnlyUnallocated, bool bOnlyPurchaseLedger, bool bOnlySalesLedger, bool bUseCustomersCurrency, string strDealerCode, object userState) {
            if ((this.CustomerAccountDetailSelectForFoerignCustomersOperationCompleted == null)) {
                this.CustomerAccountDetailSelectForFoerignCustomersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAccountDetailSelectForFoerignCustomersOperationCompleted);
            }
            // The array repeats the blocking call's eight values in the same order, as required
            // for InvokeAsync to match them to parameters.
            this.InvokeAsync("CustomerAccountDetailSelectForFoerignCustomers", new object[] {
                        CustomerID,
                        FromDate,
                        ToDate,
                        bOnlyUnallocated,
                        bOnlyPurchaseLedger,
                        bOnlySalesLedger,
                        bUseCustomersCurrency,
                        strDealerCode}, this.CustomerAccountDetailSelectForFoerignCustomersOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerAccountDetailSelectForFoerignCustomersCompleted only when a handler is
        /// attached.
        /// </summary>
        private void OnCustomerAccountDetailSelectForFoerignCustomersOperationCompleted(object arg) {
            if ((this.CustomerAccountDetailSelectForFoerignCustomersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAccountDetailSelectForFoerignCustomersCompleted(this, new CustomerAccountDetailSelectForFoerignCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Parameters mix int, decimal, short and bool, and each is written with its matching XML
        /// Schema type. ExceedingDebt is sent as xsd:decimal, so an amount like 500.00 is not
        /// rounded through floating point.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AgedDebtorReportSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AgedDebtorReportSelect(int CustomerID, int AgeExceedingDays, decimal ExceedingDebt, short ReportOptionID, short GroupByOptionID, int ChannelID, bool bExcludeOutstandingSales, string strDealerCode) {
            // Example: CustomerID 0, AgeExceedingDays 90, ExceedingDebt 500.00m, ReportOptionID 1,
            // GroupByOptionID 2, ChannelID 0, bExcludeOutstandingSales false and a dealer code
            // become eight elements in exactly this order.
            object[] results = this.Invoke("AgedDebtorReportSelect", new object[] {
                        CustomerID,
                        AgeExceedingDays,
                        ExceedingDebt,
                        ReportOptionID,
                        GroupByOptionID,
                        ChannelID,
                        bExcludeOutstandingSales,
                        strDealerCode});
            // Returns the report DataSet, or null if the response element was empty.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState; the two short option ids must already fit in
        /// -32768..32767, as the compiler requires at the call site.
        /// </summary>
        public void AgedDebtorReportSelectAsync(int CustomerID, int AgeExceedingDays, decimal ExceedingDebt, short ReportOptionID, short GroupByOptionID, int ChannelID, bool bExcludeOutstandingSales, string strDealerCode) {
            this.AgedDebtorReportSelectAsync(CustomerID, AgeExceedingDays, ExceedingDebt, ReportOptionID, GroupByOptionID, ChannelID, bExcludeOutstandingSales, strDealerCode, null);
        }
        
        public void AgedDebtorReportSelectAsync(int CustomerID, int AgeExceedingDays, decimal ExceedingDebt, short ReportOptionID, short GroupByOptionID, int ChannelID, bool bExcludeOutstandingSales, string strDealerCode, object userState) {
            if ((this.AgedDebtorReportSelectOperationCompleted == null)) {
                this.AgedDebtorReportSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgedDebtorReportSelectOperationCompleted);
            }
            // Repeats the eight report arguments in the blocking call's order.
            this.InvokeAsync("AgedDebtorReportSelect", new object[] {
                        CustomerID,
                        AgeExceedingDays,
                        ExceedingDebt,
                        ReportOptionID,
                        GroupByOptionID,
                        ChannelID,
                        bExcludeOutstandingSales,
                        strDealerCode}, this.AgedDebtorReportSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AgedDebtorReportSelectCompleted with the response, error, cancel flag and user
        /// state of one finished call.
        /// </summary>
        private void OnAgedDebtorReportSelectOperationCompleted(object arg) {
            if ((this.AgedDebtorReportSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AgedDebtorReportSelectCompleted(this, new AgedDebtorReportSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes its customers as one string, CustomerIDs, rather than an int, so several customers
        /// can travel in a single text element. The client does no parsing or checking of that
        /// text.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AgedDebtorReportPrint", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AgedDebtorReportPrint(string CustomerIDs, string strDealerCode) {
            // Sends the CustomerIDs text unchanged, followed by the dealer code.
            object[] results = this.Invoke("AgedDebtorReportPrint", new object[] {
                        CustomerIDs,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AgedDebtorReportPrintAsync(string CustomerIDs, string strDealerCode) {
            this.AgedDebtorReportPrintAsync(CustomerIDs, strDealerCode, null);
        }
        
        /// <summary>
        /// Caches its callback on first use, like the other operations, and shares it across all
        /// pending print calls.
        /// </summary>
        public void AgedDebtorReportPrintAsync(string CustomerIDs, string strDealerCode, object userState) {
            if ((this.AgedDebtorReportPrintOperationCompleted == null)) {
                this.AgedDebtorReportPrintOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgedDebtorReportPrintOperationCompleted);
            }
            this.InvokeAsync("AgedDebtorReportPrint", new object[] {
                        CustomerIDs,
                        strDealerCode}, this.AgedDebtorReportPrintOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AgedDebtorReportPrintCompleted; a handler should check Error before using the
        /// DataSet.
        /// </summary>
        private void OnAgedDebtorReportPrintOperationCompleted(object arg) {
            if ((this.AgedDebtorReportPrintCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AgedDebtorReportPrintCompleted(this, new AgedDebtorReportPrintCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a decimal CreditAmount and a single FromDate together with the customer and the
        /// dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AgedDebtorGridSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AgedDebtorGridSelect(int CustomerID, decimal CreditAmount, System.DateTime FromDate, string strDealerCode) {
            // Order on the wire: CustomerID, CreditAmount, FromDate, strDealerCode.
            object[] results = this.Invoke("AgedDebtorGridSelect", new object[] {
                        CustomerID,
                        CreditAmount,
                        FromDate,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void AgedDebtorGridSelectAsync(int CustomerID, decimal CreditAmount, System.DateTime FromDate, string strDealerCode) {
            this.AgedDebtorGridSelectAsync(CustomerID, CreditAmount, FromDate, strDealerCode, null);
        }
        
        /// <summary>
        /// The async path sends the same four values in the same order, through its own cached
        /// callback.
        /// </summary>
        public void AgedDebtorGridSelectAsync(int CustomerID, decimal CreditAmount, System.DateTime FromDate, string strDealerCode, object userState) {
            if ((this.AgedDebtorGridSelectOperationCompleted == null)) {
                this.AgedDebtorGridSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgedDebtorGridSelectOperationCompleted);
            }
            this.InvokeAsync("AgedDebtorGridSelect", new object[] {
                        CustomerID,
                        CreditAmount,
                        FromDate,
                        strDealerCode}, this.AgedDebtorGridSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises AgedDebtorGridSelectCompleted when a subscriber exists; otherwise the grid result
        /// is dropped.
        /// </summary>
        private void OnAgedDebtorGridSelectOperationCompleted(object arg) {
            if ((this.AgedDebtorGridSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AgedDebtorGridSelectCompleted(this, new AgedDebtorGridSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Another two-argument call shaped like CustomerListAll: an int CustomerID and a dealer
        /// code, returning a DataSet.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerExternalConnectionList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerExternalConnectionList(int CustomerID, string strDealerCode) {
            // Sends CustomerID and then strDealerCode as the two children of the request element.
            object[] results = this.Invoke("CustomerExternalConnectionList", new object[] {
                        CustomerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerExternalConnectionListAsync(int CustomerID, string strDealerCode) {
            this.CustomerExternalConnectionListAsync(CustomerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Builds and caches its own callback, so completions go only to
        /// CustomerExternalConnectionListCompleted.
        /// </summary>
        public void CustomerExternalConnectionListAsync(int CustomerID, string strDealerCode, object userState) {
            if ((this.CustomerExternalConnectionListOperationCompleted == null)) {
                this.CustomerExternalConnectionListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerExternalConnectionListOperationCompleted);
            }
            this.InvokeAsync("CustomerExternalConnectionList", new object[] {
                        CustomerID,
                        strDealerCode}, this.CustomerExternalConnectionListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerExternalConnectionListCompleted with typed event args wrapping the four
        /// completion values.
        /// </summary>
        private void OnCustomerExternalConnectionListOperationCompleted(object arg) {
            if ((this.CustomerExternalConnectionListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerExternalConnectionListCompleted(this, new CustomerExternalConnectionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The widest call here, with eleven parameters: two date ranges, a fee range, three ids, a
        /// dealer manager number and the dealer code.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerExternalConnectionsReport", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerExternalConnectionsReport(int NetworkID, System.DateTime RenewalFromDate, System.DateTime RenewalTodate, System.DateTime CallBackDateFrom, System.DateTime CallBackDateTo, decimal FeeFrom, decimal FeeTo, int BandID, int StatusID, int iDealerManager, string strDealerCode) {
            // Order in the array: NetworkID, the two renewal dates, the two call-back dates,
            // FeeFrom, FeeTo, BandID, StatusID, iDealerManager, strDealerCode.
            object[] results = this.Invoke("CustomerExternalConnectionsReport", new object[] {
                        NetworkID,
                        RenewalFromDate,
                        RenewalTodate,
                        CallBackDateFrom,
                        CallBackDateTo,
                        FeeFrom,
                        FeeTo,
                        BandID,
                        StatusID,
                        iDealerManager,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all eleven values with a null userState.
        /// </summary>
        public void CustomerExternalConnectionsReportAsync(int NetworkID, System.DateTime RenewalFromDate, System.DateTime RenewalTodate, System.DateTime CallBackDateFrom, System.DateTime CallBackDateTo, decimal FeeFrom, decimal FeeTo, int BandID, int StatusID, int iDealerManager, string strDealerCode) {
            this.CustomerExternalConnectionsReportAsync(NetworkID, RenewalFromDate, RenewalTodate, CallBackDateFrom, CallBackDateTo, FeeFrom, FeeTo, BandID, StatusID, iDealerManager, strDealerCode, null);
        }
        
        public void CustomerExternalConnectionsReportAsync(int NetworkID, System.DateTime RenewalFromDate, System.DateTime RenewalTodate, System.DateTime CallBackDateFrom, System.DateTime CallBackDateTo, decimal FeeFrom, decimal FeeTo, int BandID, int StatusID, int iDealerManager, string strDealerCode, object userState) {
            if ((this.CustomerExternalConnectionsReportOperationCompleted == null)) {
                this.CustomerExternalConnectionsReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerExternalConnectionsReportOperationCompleted);
            }
            // With four DateTime and two decimal arguments side by side, a swapped pair here would
            // compile without warning. The order must stay identical to the blocking call.
            this.InvokeAsync("CustomerExternalConnectionsReport", new object[] {
                        NetworkID,
                        RenewalFromDate,
                        RenewalTodate,
                        CallBackDateFrom,
                        CallBackDateTo,
                        FeeFrom,
                        FeeTo,
                        BandID,
                        StatusID,
                        iDealerManager,
                        strDealerCode}, this.CustomerExternalConnectionsReportOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerExternalConnectionsReportCompleted when a handler is present at
        /// completion.
        /// </summary>
        private void OnCustomerExternalConnectionsReportOperationCompleted(object arg) {
            if ((this.CustomerExternalConnectionsReportCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerExternalConnectionsReportCompleted(this, new CustomerExternalConnectionsReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes a BandID and a dealer code and returns a DataSet, following the same two-argument
        /// pattern as StatusList below.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BandList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BandList(int BandID, string strDealerCode) {
            // Sends BandID first, then strDealerCode.
            object[] results = this.Invoke("BandList", new object[] {
                        BandID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void BandListAsync(int BandID, string strDealerCode) {
            this.BandListAsync(BandID, strDealerCode, null);
        }
        
        /// <summary>
        /// Caches its callback on first use and passes userState through to BandListCompleted.
        /// </summary>
        public void BandListAsync(int BandID, string strDealerCode, object userState) {
            if ((this.BandListOperationCompleted == null)) {
                this.BandListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBandListOperationCompleted);
            }
            this.InvokeAsync("BandList", new object[] {
                        BandID,
                        strDealerCode}, this.BandListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises BandListCompleted with the BandList response.
        /// </summary>
        private void OnBandListOperationCompleted(object arg) {
            if ((this.BandListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BandListCompleted(this, new BandListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same two-argument shape as BandList, keyed by StatusID.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StatusList(int StatusID, string strDealerCode) {
            // Sends StatusID first, then strDealerCode.
            object[] results = this.Invoke("StatusList", new object[] {
                        StatusID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void StatusListAsync(int StatusID, string strDealerCode) {
            this.StatusListAsync(StatusID, strDealerCode, null);
        }
        
        /// <summary>
        /// Uses its own cached callback, so status results never reach BandList handlers.
        /// </summary>
        public void StatusListAsync(int StatusID, string strDealerCode, object userState) {
            if ((this.StatusListOperationCompleted == null)) {
                this.StatusListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnStatusListOperationCompleted);
            }
            this.InvokeAsync("StatusList", new object[] {
                        StatusID,
                        strDealerCode}, this.StatusListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises StatusListCompleted with the StatusList response.
        /// </summary>
        private void OnStatusListOperationCompleted(object arg) {
            if ((this.StatusListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.StatusListCompleted(this, new StatusListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The only call in this file that takes just the dealer code, so its request element holds
        /// a single child.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAllLookupDataDataLoad", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerAllLookupDataDataLoad(string strDealerCode) {
            // A one-element array still goes through Invoke, which wraps the dealer code in the
            // CustomerAllLookupDataDataLoad request element.
            object[] results = this.Invoke("CustomerAllLookupDataDataLoad", new object[] {
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void CustomerAllLookupDataDataLoadAsync(string strDealerCode) {
            this.CustomerAllLookupDataDataLoadAsync(strDealerCode, null);
        }
        
        /// <summary>
        /// Caches the callback on first use and starts the lookup load without blocking.
        /// </summary>
        public void CustomerAllLookupDataDataLoadAsync(string strDealerCode, object userState) {
            if ((this.CustomerAllLookupDataDataLoadOperationCompleted == null)) {
                this.CustomerAllLookupDataDataLoadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAllLookupDataDataLoadOperationCompleted);
            }
            this.InvokeAsync("CustomerAllLookupDataDataLoad", new object[] {
                        strDealerCode}, this.CustomerAllLookupDataDataLoadOperationCompleted, userState);
        }
        
        /// <summary>
        /// Like every completion callback here, it builds new event args for each completion and
        /// passes this as the sender, so one handler can serve several proxy instances.
        /// </summary>
        private void OnCustomerAllLookupDataDataLoadOperationCompleted(object arg) {
            if ((this.CustomerAllLookupDataDataLoadCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAllLookupDataDataLoadCompleted(this, new CustomerAllLookupDataDataLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}

#pragma warning restore 1591
