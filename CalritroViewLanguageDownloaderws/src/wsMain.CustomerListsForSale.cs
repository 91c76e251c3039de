/*
 * Holds the client side of remote customer and dealer search and lookup calls; each one sends its
 * arguments as a wrapped literal SOAP message and gets back a DataSet. Most operations come in
 * three parts. A blocking method calls Invoke and casts the first result to DataSet. A pair of
 * Async overloads calls InvokeAsync with a callback delegate that is created once and then reused.
 * A private completion handler unpacks the InvokeCompletedEventArgs and raises the matching event.
 * Methods marked with SoapHeaderAttribute also send the cCalritroAuthenticationValue member as a
 * SOAP header, so that member must be set before those calls are made.
 */
namespace Calritro.View.Common.ws {
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Passes null as the user state to the overload below, so the completion event's UserState
        /// is null and a handler cannot tell concurrent calls apart by that value. Use the overload
        /// with userState when several searches can be in flight at once.
        /// </summary>
        public void DealerSearchWithVatNumberForDistributionAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string VATNumber, int SaleEmployeeID, string DealerCode) {
            this.DealerSearchWithVatNumberForDistributionAsync(FirstName, LastName, Name, OrganisationName, CustomerCode, Reference, Active, PostCode, Street, City, CountryID, Mobile, Phone, bApproved, AlternativeRef, CustomerCategoryID, AccountManagerID, PhoneAll, NetworkDealerCode, LoggingEmpID, VATNumber, SaleEmployeeID, DealerCode, null);
        }
        
        /// <summary>
        /// Starts the distribution dealer search without blocking, with 23 arguments;
        /// SaleEmployeeID comes just before DealerCode. InvokeAsync returns at once, and the result
        /// arrives later through OnDealerSearchWithVatNumberForDistributionOperationCompleted. The
        /// userState object is handed back unchanged in the event arguments' UserState, so callers
        /// can use it to match a reply to its request.
        /// </summary>
        public void DealerSearchWithVatNumberForDistributionAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string VATNumber, int SaleEmployeeID, string DealerCode, object userState) {
            // Creates the SendOrPostCallback delegate only on the first asynchronous call and
            // stores it in the field, so later calls reuse the same delegate instead of allocating
            // a new one each time.
            if ((this.DealerSearchWithVatNumberForDistributionOperationCompleted == null)) {
                this.DealerSearchWithVatNumberForDistributionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerSearchWithVatNumberForDistributionOperationCompleted);
            }
            // The array order must match the parameter order of the method registered under this
            // name, because the values are mapped to message parts by position. For example,
            // moving VATNumber after SaleEmployeeID would send the VAT number in the employee slot
            // and make the int-to-string mapping fail or go wrong.
            this.InvokeAsync("DealerSearchWithVatNumberForDistribution", new object[] {
                        FirstName,
                        LastName,
                        Name,
                        OrganisationName,
                        CustomerCode,
                        Reference,
                        Active,
                        PostCode,
                        Street,
                        City,
                        CountryID,
                        Mobile,
                        Phone,
                        bApproved,
                        AlternativeRef,
                        CustomerCategoryID,
                        AccountManagerID,
                        PhoneAll,
                        NetworkDealerCode,
                        LoggingEmpID,
                        VATNumber,
                        SaleEmployeeID,
                        DealerCode}, this.DealerSearchWithVatNumberForDistributionOperationCompleted, userState);
        }
        
        /// <summary>
        /// Runs when InvokeAsync finishes, posted through the synchronization context that was
        /// current when the call started. If no handler is attached, the reply, including any
        /// error, is dropped without notice.
        /// </summary>
        private void OnDealerSearchWithVatNumberForDistributionOperationCompleted(object arg) {
            if ((this.DealerSearchWithVatNumberForDistributionCompletedEvent != null)) {
                // The library always passes an InvokeCompletedEventArgs here, so the cast holds;
                // Results carries the return values, Error carries any exception from the remote
                // call, and Cancelled is set if the call was cancelled.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Errors from the asynchronous call are not thrown here. They reach subscribers
                // through the Error property, and a handler should check Error and Cancelled
                // before reading the result, because reading the result of a failed call throws.
                this.DealerSearchWithVatNumberForDistributionCompletedEvent(this, new DealerSearchWithVatNumberForDistributionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking dealer search for display. It takes the same 22 values as the distribution
        /// search but has no SaleEmployeeID, so DealerCode follows VATNumber directly. Unlike most
        /// calls here, it carries no SoapHeaderAttribute, so no header is attached to this request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerSearchWithVatNumberForDisplay", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerSearchWithVatNumberForDisplay(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string VATNumber, string DealerCode) {
            // Invoke blocks until the reply is parsed. Server faults come back as exceptions
            // thrown from this call, and connection failures surface as web exceptions, so callers
            // must catch around it.
            object[] results = this.Invoke("DealerSearchWithVatNumberForDisplay", new object[] {
                        FirstName,
                        LastName,
                        Name,
                        OrganisationName,
                        CustomerCode,
                        Reference,
                        Active,
                        PostCode,
                        Street,
                        City,
                        CountryID,
                        Mobile,
                        Phone,
                        bApproved,
                        AlternativeRef,
                        CustomerCategoryID,
                        AccountManagerID,
                        PhoneAll,
                        NetworkDealerCode,
                        LoggingEmpID,
                        VATNumber,
                        DealerCode});
            // Element 0 of the results array is the return value, and any out parameters would
            // follow it. If the service returns no DataSet, the cast yields null rather than
            // throwing, so callers must allow for a null result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that forwards all 22 search values with a null userState.
        /// </summary>
        public void DealerSearchWithVatNumberForDisplayAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string VATNumber, string DealerCode) {
            this.DealerSearchWithVatNumberForDisplayAsync(FirstName, LastName, Name, OrganisationName, CustomerCode, Reference, Active, PostCode, Street, City, CountryID, Mobile, Phone, bApproved, AlternativeRef, CustomerCategoryID, AccountManagerID, PhoneAll, NetworkDealerCode, LoggingEmpID, VATNumber, DealerCode, null);
        }
        
        /// <summary>
        /// Starts the display search asynchronously. The result is delivered to
        /// OnDealerSearchWithVatNumberForDisplayOperationCompleted, which raises the display
        /// completion event carrying the DataSet, the error, the cancelled flag and the userState
        /// passed here.
        /// </summary>
        public void DealerSearchWithVatNumberForDisplayAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string VATNumber, string DealerCode, object userState) {
            if ((this.DealerSearchWithVatNumberForDisplayOperationCompleted == null)) {
                this.DealerSearchWithVatNumberForDisplayOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerSearchWithVatNumberForDisplayOperationCompleted);
            }
            // Argument order mirrors the blocking DealerSearchWithVatNumberForDisplay overload
            // exactly; both paths share the operation name, so a change to one parameter list must
            // be made in the other as well.
            this.InvokeAsync("DealerSearchWithVatNumberForDisplay", new object[] {
                        FirstName,
                        LastName,
                        Name,
                        OrganisationName,
                        CustomerCode,
                        Reference,
                        Active,
                        PostCode,
                        Street,
                        City,
                        CountryID,
                        Mobile,
                        Phone,
                        bApproved,
                        AlternativeRef,
                        CustomerCategoryID,
                        AccountManagerID,
                        PhoneAll,
                        NetworkDealerCode,
                        LoggingEmpID,
                        VATNumber,
                        DealerCode}, this.DealerSearchWithVatNumberForDisplayOperationCompleted, userState);
        }
        
        /// <summary>
        /// Wraps the raw completion data in DealerSearchWithVatNumberForDisplayCompletedEventArgs
        /// and raises the event, but only when at least one handler is subscribed.
        /// </summary>
        private void OnDealerSearchWithVatNumberForDisplayOperationCompleted(object arg) {
            if ((this.DealerSearchWithVatNumberForDisplayCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerSearchWithVatNumberForDisplayCompletedEvent(this, new DealerSearchWithVatNumberForDisplayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Blocking customer search with 19 criteria, including a Birthday date and a bDeleted
        /// flag. The header attribute makes the protocol read the cCalritroAuthenticationValue
        /// member and send it as a SOAP header on each request. Birthday is a non-nullable
        /// DateTime, so some date value is always sent for it.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchForDisplay", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerSearchForDisplay(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, System.DateTime Birthday, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, int CustomerTypeID, int LoggingEmpID, string DealerCode, string NetworkReference, bool bDeleted) {
            // Values are packed in declared parameter order: Birthday goes sixth, between
            // CustomerCode and Reference, and bDeleted goes last. Reordering the signature without
            // reordering this array would misalign every later value.
            object[] results = this.Invoke("CustomerSearchForDisplay", new object[] {
                        FirstName,
                        LastName,
                        Name,
                        OrganisationName,
                        CustomerCode,
                        Birthday,
                        Reference,
                        Active,
                        PostCode,
                        Street,
                        City,
                        CountryID,
                        Mobile,
                        Phone,
                        CustomerTypeID,
                        LoggingEmpID,
                        DealerCode,
                        NetworkReference,
                        bDeleted});
            // Returns the first result cast to DataSet; a null reply becomes a null return.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards the 19 search values with a null userState, so handlers of the completion event
        /// cannot use UserState to identify this call.
        /// </summary>
        public void CustomerSearchForDisplayAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, System.DateTime Birthday, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, int CustomerTypeID, int LoggingEmpID, string DealerCode, string NetworkReference, bool bDeleted) {
            this.CustomerSearchForDisplayAsync(FirstName, LastName, Name, OrganisationName, CustomerCode, Birthday, Reference, Active, PostCode, Street, City, CountryID, Mobile, Phone, CustomerTypeID, LoggingEmpID, DealerCode, NetworkReference, bDeleted, null);
        }
        
        /// <summary>
        /// Asynchronous form of the customer search. The callback field is filled lazily on first
        /// use, and the header attribute on the blocking method applies to this call too, because
        /// both name the same operation.
        /// </summary>
        public void CustomerSearchForDisplayAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, System.DateTime Birthday, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, int CustomerTypeID, int LoggingEmpID, string DealerCode, string NetworkReference, bool bDeleted, object userState) {
            if ((this.CustomerSearchForDisplayOperationCompleted == null)) {
                this.CustomerSearchForDisplayOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchForDisplayOperationCompleted);
            }
            // The operation name string must equal the name used by the blocking method so that
            // both resolve to the same SOAP action and parameter layout.
            this.InvokeAsync("CustomerSearchForDisplay", new object[] {
                        FirstName,
                        LastName,
                        Name,
                        OrganisationName,
                        CustomerCode,
                        Birthday,
                        Reference,
                        Active,
                        PostCode,
                        Street,
                        City,
                        CountryID,
                        Mobile,
                        Phone,
                        CustomerTypeID,
                        LoggingEmpID,
                        DealerCode,
                        NetworkReference,
                        bDeleted}, this.CustomerSearchForDisplayOperationCompleted, userState);
        }
        
        /// <summary>
        /// Converts the raw completion arguments into CustomerSearchForDisplayCompletedEventArgs
        /// and raises the event if anyone is listening; otherwise the result is discarded.
        /// </summary>
        private void OnCustomerSearchForDisplayOperationCompleted(object arg) {
            if ((this.CustomerSearchForDisplayCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerSearchForDisplayCompletedEvent(this, new CustomerSearchForDisplayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists a customer's data for a sale using only the customer ID and the dealer code. This
        /// is the two-argument overload; the three-argument CustomerListForSale below is told apart
        /// on the wire by its message name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListForSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet CustomerListForSale(int CustomerID, string DealerCode) {
            // Here the operation name matches the method name. The overload below must use its
            // distinct message name, CustomerListForSale1, because two methods with the same name
            // could not otherwise be told apart when Invoke looks up the method. Example:
            // CustomerListForSale(5, "D1") sends the array {5, "D1"}.
            object[] results = this.Invoke("CustomerListForSale", new object[] {
                        CustomerID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts CustomerListForSale asynchronously with a null user state; the result comes back
        /// through the completion handler further down.
        /// </summary>
        public void CustomerListForSaleAsync(int CustomerID, string DealerCode) {
            this.CustomerListForSaleAsync(CustomerID, DealerCode, null);
        }
        
        /// <summary>
        /// Reuses one lazily created callback. Completion is reported through
        /// CustomerListForSaleCompletedEvent, not through the CustomerListForSale1Completed event
        /// used by the credit-terms overload.
        /// </summary>
        public void CustomerListForSaleAsync(int CustomerID, string DealerCode, object userState) {
            if ((this.CustomerListForSaleOperationCompleted == null)) {
                this.CustomerListForSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListForSaleOperationCompleted);
            }
            this.InvokeAsync("CustomerListForSale", new object[] {
                        CustomerID,
                        DealerCode}, this.CustomerListForSaleOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerListForSaleCompletedEvent with the DataSet result, error, cancelled flag
        /// and user state, and only when a handler is attached.
        /// </summary>
        private void OnCustomerListForSaleOperationCompleted(object arg) {
            if ((this.CustomerListForSaleCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListForSaleCompletedEvent(this, new CustomerListForSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Overload that adds bCheckCreditTerms. MessageName CustomerListForSale1 names it within
        /// the client, while the SOAP action and request element use
        /// CustomerListForSaleWithCheckCreditTerms. The return attribute makes the reply element
        /// CustomerListForSaleWithCheckCreditTermsResult, which must match what the service sends,
        /// or the result will not deserialize.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerListForSale1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListForSaleWithCheckCreditTer" +
            "ms", RequestElementName="CustomerListForSaleWithCheckCreditTerms", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerListForSaleWithCheckCreditTermsResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerListForSaleWithCheckCreditTermsResult")]
        public System.Data.DataSet CustomerListForSale(int CustomerID, bool bCheckCreditTerms, string DealerCode) {
            // Invoke is given the message name CustomerListForSale1 rather than the method name,
            // because that is how this overload is registered. Passing "CustomerListForSale" here
            // would pick the two-argument layout and mismatch the three values in the array.
            object[] results = this.Invoke("CustomerListForSale1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the userState overload with null; the result arrives on the
        /// CustomerListForSale1Completed event declared in the event list for this class.
        /// </summary>
        public void CustomerListForSale1Async(int CustomerID, bool bCheckCreditTerms, string DealerCode) {
            this.CustomerListForSale1Async(CustomerID, bCheckCreditTerms, DealerCode, null);
        }
        
        /// <summary>
        /// Uses its own callback field and handler, separate from those of the two-argument
        /// overload, so both asynchronous variants can be in flight without their results being
        /// routed to the wrong event.
        /// </summary>
        public void CustomerListForSale1Async(int CustomerID, bool bCheckCreditTerms, string DealerCode, object userState) {
            if ((this.CustomerListForSale1OperationCompleted == null)) {
                this.CustomerListForSale1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListForSale1OperationCompleted);
            }
            this.InvokeAsync("CustomerListForSale1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        DealerCode}, this.CustomerListForSale1OperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerListForSale1Completed with the unpacked results. The event arguments type
        /// is specific to this overload, so its Result reads the same first element of the results
        /// array.
        /// </summary>
        private void OnCustomerListForSale1OperationCompleted(object arg) {
            if ((this.CustomerListForSale1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerListForSale1Completed(this, new CustomerListForSale1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Advanced sale search with 13 criteria. The SOAP element names drop the trailing "d"
        /// (CustomerSearchSaleAdvance), while the method, the operation name and the event keep
        /// CustomerSearchSaleAdvanced. Keep both spellings exactly as they are, because the element
        /// names must match the service contract and the operation name must match this method.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchSaleAdvance", RequestElementName="CustomerSearchSaleAdvance", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerSearchSaleAdvanceResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerSearchSaleAdvanceResult")]
        public System.Data.DataSet CustomerSearchSaleAdvanced(string Name, string Postcode, string Mobile, string CustomerCode, string Company, string Phone, string Street, System.DateTime Birthday, string City, int CountryID, bool Active, int CustomerTypeID, string strDealerCode) {
            // Packs the 13 values in signature order. Company sits between CustomerCode and Phone,
            // and Birthday comes after Street; the order differs from the other searches, so
            // copying another array here would misplace fields.
            object[] results = this.Invoke("CustomerSearchSaleAdvanced", new object[] {
                        Name,
                        Postcode,
                        Mobile,
                        CustomerCode,
                        Company,
                        Phone,
                        Street,
                        Birthday,
                        City,
                        CountryID,
                        Active,
                        CustomerTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards the 13 criteria with a null userState to the asynchronous overload.
        /// </summary>
        public void CustomerSearchSaleAdvancedAsync(string Name, string Postcode, string Mobile, string CustomerCode, string Company, string Phone, string Street, System.DateTime Birthday, string City, int CountryID, bool Active, int CustomerTypeID, string strDealerCode) {
            this.CustomerSearchSaleAdvancedAsync(Name, Postcode, Mobile, CustomerCode, Company, Phone, Street, Birthday, City, CountryID, Active, CustomerTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous advanced search. The lazily created callback routes completion to
        /// OnCustomerSearchSaleAdvancedOperationCompleted, which raises
        /// CustomerSearchSaleAdvancedCompleted.
        /// </summary>
        public void CustomerSearchSaleAdvancedAsync(string Name, string Postcode, string Mobile, string CustomerCode, string Company, string Phone, string Street, System.DateTime Birthday, string City, int CountryID, bool Active, int CustomerTypeID, string strDealerCode, object userState) {
            if ((this.CustomerSearchSaleAdvancedOperationCompleted == null)) {
                this.CustomerSearchSaleAdvancedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchSaleAdvancedOperationCompleted);
            }
            this.InvokeAsync("CustomerSearchSaleAdvanced", new object[] {
                        Name,
                        Postcode,
                        Mobile,
                        CustomerCode,
                        Company,
                        Phone,
                        Street,
                        Birthday,
                        City,
                        CountryID,
                        Active,
                        CustomerTypeID,
                        strDealerCode}, this.CustomerSearchSaleAdvancedOperationCompleted, userState);
        }
        
        private void OnCustomerSearchSaleAdvancedOperationCompleted(object arg) {
            if ((this.CustomerSearchSaleAdvancedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerSearchSaleAdvancedCompleted(this, new CustomerSearchSaleAdvancedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Looks up one customer by ID for a sale and sends the authentication header. The overload
        /// that takes bCheckCreditTerms is a separate operation with its own message name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchSaleForID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        public System.Data.DataSet CustomerSearchSaleForID(int CustomerID, string strDealerCode) {
            // Example: CustomerSearchSaleForID(42, "D7") sends {42, "D7"} under operation name
            // CustomerSearchSaleForID and returns the first result as a DataSet.
            object[] results = this.Invoke("CustomerSearchSaleForID", new object[] {
                        CustomerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerSearchSaleForIDAsync(int CustomerID, string strDealerCode) {
            this.CustomerSearchSaleForIDAsync(CustomerID, strDealerCode, null);
        }
        
        public void CustomerSearchSaleForIDAsync(int CustomerID, string strDealerCode, object userState) {
            if ((this.CustomerSearchSaleForIDOperationCompleted == null)) {
                this.CustomerSearchSaleForIDOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchSaleForIDOperationCompleted);
            }
            this.InvokeAsync("CustomerSearchSaleForID", new object[] {
                        CustomerID,
                        strDealerCode}, this.CustomerSearchSaleForIDOperationCompleted, userState);
        }
        
        private void OnCustomerSearchSaleForIDOperationCompleted(object arg) {
            if ((this.CustomerSearchSaleForIDCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerSearchSaleForIDCompleted(this, new CustomerSearchSaleForIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Credit-terms variant of the ID search. MessageName CustomerSearchSaleForID1 names it
        /// inside the client, and the wire action and elements use
        /// CustomerSearchSaleForIDWithCreditTerms. The result element name set by the return
        /// attribute must match the service reply.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerSearchSaleForID1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchSaleForIDWithCreditTerms" +
            "", RequestElementName="CustomerSearchSaleForIDWithCreditTerms", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerSearchSaleForIDWithCreditTermsResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerSearchSaleForIDWithCreditTermsResult")]
        public System.Data.DataSet CustomerSearchSaleForID(int CustomerID, bool bCheckCreditTerms, string strDealerCode) {
            // Must pass CustomerSearchSaleForID1, the MessageName, because the C# method name is
            // shared with the two-argument overload above.
            object[] results = this.Invoke("CustomerSearchSaleForID1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the credit-terms ID search with a null user state; the result is raised on
        /// CustomerSearchSaleForID1Completed.
        /// </summary>
        public void CustomerSearchSaleForID1Async(int CustomerID, bool bCheckCreditTerms, string strDealerCode) {
            this.CustomerSearchSaleForID1Async(CustomerID, bCheckCreditTerms, strDealerCode, null);
        }
        
        /// <summary>
        /// Keeps a separate callback field from CustomerSearchSaleForIDAsync, so results from the
        /// two ID searches are raised on their own events.
        /// </summary>
        public void CustomerSearchSaleForID1Async(int CustomerID, bool bCheckCreditTerms, string strDealerCode, object userState) {
            if ((this.CustomerSearchSaleForID1OperationCompleted == null)) {
                this.CustomerSearchSaleForID1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchSaleForID1OperationCompleted);
            }
            this.InvokeAsync("CustomerSearchSaleForID1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        strDealerCode}, this.CustomerSearchSaleForID1OperationCompleted, userState);
        }
        
        private void OnCustomerSearchSaleForID1OperationCompleted(object arg) {
            if ((this.CustomerSearchSaleForID1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerSearchSaleForID1Completed(this, new CustomerSearchSaleForID1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists customer types for a customer and dealer. The C# name CustomerTypeList is shared
        /// with another method, so MessageName CustomerTypeList1 names this one, while the SOAP
        /// action and elements use CustomerTypeListOverRide. Note the parameter is spelled
        /// CurtomerID and no authentication header attribute is attached.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerTypeListOverRide", RequestElementName="CustomerTypeListOverRide", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerTypeListOverRideResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerTypeList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerTypeListOverRideResult")]
        public System.Data.DataSet CustomerTypeList(int CurtomerID, string strDealerCode) {
            // Invoked by the message name CustomerTypeList1; the array order is the customer ID,
            // then the dealer code.
            object[] results = this.Invoke("CustomerTypeList1", new object[] {
                        CurtomerID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards to the userState overload with null; completion is raised on
        /// CustomerTypeList1Completed.
        /// </summary>
        public void CustomerTypeList1Async(int CurtomerID, string strDealerCode) {
            this.CustomerTypeList1Async(CurtomerID, strDealerCode, null);
        }
        
        /// <summary>
        /// Same lazy callback setup as the other operations. The operation name passed to
        /// InvokeAsync must stay CustomerTypeList1 so it matches the blocking method's
        /// registration.
        /// </summary>
        public void CustomerTypeList1Async(int CurtomerID, string strDealerCode, object userState) {
            if ((this.CustomerTypeList1OperationCompleted == null)) {
                this.CustomerTypeList1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerTypeList1OperationCompleted);
            }
            this.InvokeAsync("CustomerTypeList1", new object[] {
                        CurtomerID,
                        strDealerCode}, this.CustomerTypeList1OperationCompleted, userState);
        }
        
        private void OnCustomerTypeList1OperationCompleted(object arg) {
            if ((this.CustomerTypeList1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerTypeList1Completed(this, new CustomerTypeList1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Selects a customer's connections filtered by several flags (active, clawed back,
        /// expired, all, terminated), an IMEI and a phone number. How the flags combine is decided
        /// by the service, not here; this method only sends them in order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerConnectionSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerConnectionSelect(int CustomerID, bool bActive, bool bClawedBack, bool bExpired, bool bAll, string IMEI, string PhoneNumber, bool bTerminated, string strDealerCode) {
            // The four flags bActive, bClawedBack, bExpired and bAll come before IMEI and
            // PhoneNumber, and bTerminated comes after them. Passing the flags in a different
            // order would still compile, because they are all bool, but would silently change the
            // filter.
            object[] results = this.Invoke("CustomerConnectionSelect", new object[] {
                        CustomerID,
                        bActive,
                        bClawedBack,
                        bExpired,
                        bAll,
                        IMEI,
                        PhoneNumber,
                        bTerminated,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Forwards all nine filter values with a null userState.
        /// </summary>
        public void CustomerConnectionSelectAsync(int CustomerID, bool bActive, bool bClawedBack, bool bExpired, bool bAll, string IMEI, string PhoneNumber, bool bTerminated, string strDealerCode) {
            this.CustomerConnectionSelectAsync(CustomerID, bActive, bClawedBack, bExpired, bAll, IMEI, PhoneNumber, bTerminated, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous connection select. The result is raised on
        /// CustomerConnectionSelectCompleted through the handler below.
        /// </summary>
        public void CustomerConnectionSelectAsync(int CustomerID, bool bActive, bool bClawedBack, bool bExpired, bool bAll, string IMEI, string PhoneNumber, bool bTerminated, string strDealerCode, object userState) {
            if ((this.CustomerConnectionSelectOperationCompleted == null)) {
                this.CustomerConnectionSelectOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerConnectionSelectOperationCompleted);
            }
            this.InvokeAsync("CustomerConnectionSelect", new object[] {
                        CustomerID,
                        bActive,
                        bClawedBack,
                        bExpired,
                        bAll,
                        IMEI,
                        PhoneNumber,
                        bTerminated,
                        strDealerCode}, this.CustomerConnectionSelectOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raises CustomerConnectionSelectCompleted with the DataSet, error, cancelled flag and
        /// user state when a subscriber exists.
        /// </summary>
        private void OnCustomerConnectionSelectOperationCompleted(object arg) {
            if ((this.CustomerConnectionSelectCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerConnectionSelectCompleted(this, new CustomerConnectionSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Lists a customer's details for emailing, selected by an email type ID and the dealer
        /// code, with the authentication header attached.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerListForEmailing", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerListForEmailing(int CustomerID, int EmailTypeID, string strDealerCode) {
            // Sends the customer ID, email type ID and dealer code, in that order, and returns the
            // first result cast to DataSet, or null if none came back.
            object[] results = this.Invoke("CustomerListForEmailing", new object[] {
                        CustomerID,
                        EmailTypeID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Starts the emailing list call with a null user state.
        /// </summary>
        public void CustomerListForEmailingAsync(int CustomerID, int EmailTypeID, string strDealerCode) {
            this.CustomerListForEmailingAsync(CustomerID, EmailTypeID, strDealerCode, null);
        }
        
        /// <summary>
        /// Asynchronous emailing list. It registers OnCustomerListForEmailingOperationCompleted as
        /// the callback on first use and stores it for later calls.
        /// </summary>
        public void CustomerListForEmailingAsync(int CustomerID, int EmailTypeID, string strDealerCode, object userState) {
            if ((this.CustomerListForEmailingOperationCompleted == null)) {
                this.CustomerListForEmailingOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerListForEmailingOperationCompleted);
            }
            // Completion is raised on CustomerListForEmailingCompleted, and userState comes back
            // unchanged in the event arguments.
            this.InvokeAsync("CustomerListForEmailing", new object[] {
                        CustomerID,
                        EmailTypeID,
                        strDealerCode}, this.CustomerListForEmailingOperationCompleted, userState);
        }
    }
}
